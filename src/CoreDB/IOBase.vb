Namespace Global.CoreDB
    Public Module IOBase
        Public Property templateDir As Object
    End Module

End Namespace
