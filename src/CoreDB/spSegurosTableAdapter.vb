Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spSegurosTableAdapter
    End Class

End Namespace
