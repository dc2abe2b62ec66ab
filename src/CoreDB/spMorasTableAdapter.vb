Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spMorasTableAdapter
    End Class

End Namespace
