Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spImpuestoPrestamosTableAdapter
    End Class

End Namespace
