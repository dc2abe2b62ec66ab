Namespace Global.CoreDB.PresTentDSTableAdapters
    Partial Public Class spParametrosTableAdapter
    End Class

End Namespace
