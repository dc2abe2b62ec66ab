Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spCuotasTableAdapter
    End Class

End Namespace
