Namespace Global.coreTypes
    Public Module coreEnumerations
        ''' <summary>
        ''' Ninguno takes the implicit value 0; module members are reachable without the module's
        ''' name.
        ''' </summary>
        Public Enum Cargo
            Ninguno
        End Enum
        Public Enum entidadStatus
            activo = 0
        End Enum
        Public Enum entidadTipo
            empleado = 0
        End Enum
    End Module

End Namespace
