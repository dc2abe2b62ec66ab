Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spPrestamosTableAdapter
    End Class

End Namespace
