Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spSolicitudesTableAdapter
    End Class

End Namespace
