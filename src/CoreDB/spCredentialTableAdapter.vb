Namespace Global.CoreDB.RecursosHDSTableAdapters
    Partial Public Class spCredentialTableAdapter
    End Class

End Namespace
