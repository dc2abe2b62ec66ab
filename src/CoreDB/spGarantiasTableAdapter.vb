Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spGarantiasTableAdapter
    End Class

End Namespace
