Namespace Global.CoreBase
    Public Enum TipoDePeriodo
        Abonos
    End Enum

End Namespace
