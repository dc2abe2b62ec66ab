Namespace Global.CoreDB.ClientesDSTableAdapters
    Partial Public Class spEmailTableAdapter
    End Class

End Namespace
