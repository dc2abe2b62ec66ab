Namespace Global.CoreDB.PresTentDSTableAdapters
    Partial Public Class spImpuestosTableAdapter
    End Class

End Namespace
