Namespace Global.coreTypes
    Public Module coreEnumerations
        Public Enum Cargo
            Ninguno
        End Enum
        Public Enum entidadStatus
            activo
        End Enum
        Public Enum entidadTipo
            empleado
        End Enum
    End Module

End Namespace
