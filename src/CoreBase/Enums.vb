Namespace Global.CoreBase
    Public Enum TipoDePeriodo
        Abonos
    End Enum

    Public Enum prestertiva
        Estandar
    End Enum

End Namespace
