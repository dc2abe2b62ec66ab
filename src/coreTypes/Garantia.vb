Namespace Global.coreTypes
    Public Class Garantia
        Public Enum Estado
            Disponible
        End Enum
    End Class

End Namespace
