Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spGarantiasTipoTableAdapter
    End Class

End Namespace
