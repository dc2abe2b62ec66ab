Namespace Global.CoreDB.cobrosDSTableAdapters
    Partial Public Class spRecibosTableAdapter
    End Class

End Namespace
