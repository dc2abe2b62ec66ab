Namespace Global.CoreDB.RecursosHDSTableAdapters
    Partial Public Class spCredentialTableAdapter
        Public Function spCredentialIDDelete(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S16")
        End Function
        Public Function spDeleteEmpleadoID(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S16")
        End Function
    End Class

End Namespace
