Namespace Global.coreTech
    Partial Public Class Sucursal
        Public Property SucursalID As Object
    End Class

End Namespace
