Namespace Global.CoreDB.ClientesDSTableAdapters
    Partial Public Class spClientesTableAdapter
    End Class

End Namespace
