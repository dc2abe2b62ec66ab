Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spCuotasAlteradasTableAdapter
    End Class

End Namespace
