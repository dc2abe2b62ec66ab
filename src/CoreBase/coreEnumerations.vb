Namespace Global.CoreBase
    Public Module coreEnumerations
        ''' <summary>
        ''' Values run from 0 to 6 in the order the names are listed, so any stored or compared
        ''' numbers depend on this order.
        ''' </summary>
        Public Enum TipoDeCobro
            cuota = 0
            Cuotas = 1
            GastosDeCobranza = 2
            Mora = 3
            Moras = 4
            Ninguna = 5
            Seguros = 6
        End Enum
    End Module

End Namespace
