Namespace Global.coreTypes
    Partial Public Class Garantia
        Public Enum Estado
            Disponible
        End Enum
    End Class

End Namespace
