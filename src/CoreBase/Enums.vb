Namespace Global.CoreBase
    ''' <summary>
    ''' Abonos is 0, so an unassigned TipoDePeriodo holds it.
    ''' </summary>
    Public Enum TipoDePeriodo
        Abonos = 0
    End Enum

    Public Enum prestertiva
        Estandar = 0
    End Enum

End Namespace
