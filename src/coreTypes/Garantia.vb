Namespace Global.coreTypes
    Partial Public Class Garantia
        ''' <summary>
        ''' Separate from EstadoDeGarantia; Disponible is 0, the value of an unset field.
        ''' </summary>
        Public Enum Estado
            Disponible = 0
        End Enum
    End Class

End Namespace
