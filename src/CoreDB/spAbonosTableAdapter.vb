Namespace Global.CoreDB.cobrosDSTableAdapters
    Partial Public Class spAbonosTableAdapter
    End Class

End Namespace
