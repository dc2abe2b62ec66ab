Namespace Global.CoreBase
    Public Module coreEnumerations
        Public Enum TipoDeCobro
            cuota
            Cuotas
            GastosDeCobranza
            Mora
            Moras
            Ninguna
            Seguros
        End Enum
    End Module

End Namespace
