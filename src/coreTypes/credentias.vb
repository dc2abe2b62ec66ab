Namespace Global.coreTypes
    Partial Public Class credentias
        Public Property clave As Object
        Public Property EmpleadoID As Object
        Public Property mRecursoRol As Object
        Public Property usuario As Object
    End Class

End Namespace
