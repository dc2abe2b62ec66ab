Namespace Global.CoreDB.RecursosHDSTableAdapters
    Partial Public Class spEmpleadosTableAdapter
        Public Function spEmpleadoNombre(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L31")
        End Function
    End Class

End Namespace
