Namespace Global.coreTech
    Partial Public Class Empleado
    End Class

End Namespace
