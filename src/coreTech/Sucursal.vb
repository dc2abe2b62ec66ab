Namespace Global.coreTech
    Partial Public Class Sucursal
    End Class

End Namespace
