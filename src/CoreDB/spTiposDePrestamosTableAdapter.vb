Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spTiposDePrestamosTableAdapter
    End Class

End Namespace
