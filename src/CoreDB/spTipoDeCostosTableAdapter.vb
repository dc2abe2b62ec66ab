Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spTipoDeCostosTableAdapter
    End Class

End Namespace
