Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spCostosLegalesTableAdapter
    End Class

End Namespace
