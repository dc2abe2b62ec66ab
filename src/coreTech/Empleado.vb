Namespace Global.coreTech
    Partial Public Class Empleado
        Public Function destroy(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
    End Class

End Namespace
