Namespace Global.CoreDB.RecursosHDSTableAdapters
    Partial Public Class spEmpleadosTableAdapter
    End Class

End Namespace
