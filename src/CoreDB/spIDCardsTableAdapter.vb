Namespace Global.CoreDB.ClientesDSTableAdapters
    Partial Public Class spIDCardsTableAdapter
    End Class

End Namespace
