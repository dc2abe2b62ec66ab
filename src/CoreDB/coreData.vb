Namespace Global.CoreDB
    Partial Public Class coreData
        Public Property spClientesTA As Global.CoreDB.ClientesDSTableAdapters.spClientesTableAdapter
    End Class

End Namespace
