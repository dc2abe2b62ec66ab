Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spSegurosPagosTableAdapter
    End Class

End Namespace
