Namespace Global.CoreDB.ClientesDSTableAdapters
    Partial Public Class spClientesTableAdapter
        Public Function spClienteNombreCompletoPrestamoID(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L10")
        End Function
    End Class

End Namespace
