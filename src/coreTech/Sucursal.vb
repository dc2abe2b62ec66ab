Namespace Global.coreTech
    Public Class Sucursal
        Public Property SucursalID As Object
    End Class

End Namespace
