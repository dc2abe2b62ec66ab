Namespace Global.CoreDB
    Public Enum coreData
        Ninguno
    End Enum

End Namespace
