Namespace Global.CoreDB.ClientesDSTableAdapters
    Partial Public Class spClientesTableAdapter
        Public Function spClienteID(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L12")
        End Function
        Public Function spClienteNombreCompletoPrestamoID(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L10")
        End Function
        Public Function spClienteRetrieveNombre(ParamArray args() As Object) As Object
            Throw New NotImplementedException("P2")
        End Function
        Public Property spClientesCount As Object
    End Class

End Namespace
