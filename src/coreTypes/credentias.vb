Namespace Global.coreTypes
    ''' <summary>A user name and password, and once checked, the role and employee they belong to.</summary>
    Partial Public Class credentias
        Public usuario As String
        Public clave As String
        Public mRecursoRol As RecursoRol = RecursoRol.fail
        Public EmpleadoID As Integer
    End Class
End Namespace
