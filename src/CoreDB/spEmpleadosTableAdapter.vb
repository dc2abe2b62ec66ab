Namespace Global.CoreDB.RecursosHDSTableAdapters
    Partial Public Class spEmpleadosTableAdapter
        Public Function spRecursosSucursalIDCargo(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L13")
        End Function
    End Class

End Namespace
