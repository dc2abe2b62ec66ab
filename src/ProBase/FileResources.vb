Namespace Global.ProBase
    Partial Public Class FileResources
        Public Shared Property Clientes As Byte()
        Public Shared Property Costos As Byte()
        Public Shared Property Cuotas As Byte()
        Public Shared Property Empleados As Byte()
        Public Shared Property Garantias As Byte()
        Public Shared Property Moras As Byte()
        Public Shared Property Nominas As Byte()
        Public Shared Property Pagos As Byte()
        Public Shared Property PagosEnDesglose As Byte()
        Public Shared Property prestamos As Byte()
        Public Shared Property procesarPrestamos As Byte()
        Public Shared Property Seguros As Byte()
    End Class

End Namespace
