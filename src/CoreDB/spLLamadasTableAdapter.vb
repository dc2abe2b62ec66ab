Namespace Global.CoreDB.ClientesDSTableAdapters
    Partial Public Class spLLamadasTableAdapter
    End Class

End Namespace
