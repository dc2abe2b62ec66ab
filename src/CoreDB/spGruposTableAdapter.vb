Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spGruposTableAdapter
    End Class

End Namespace
