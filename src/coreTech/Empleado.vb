Namespace Global.coreTech
    Partial Public Class Empleado
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("L14")
        End Sub
        Public Property cargo As Object
        Public Function destroy(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
        Public Property EmpleadoID As Object
        Public Property empleadoRow As Global.CoreDB.RecursosHDS.spEmpleadosRow
    End Class

End Namespace
