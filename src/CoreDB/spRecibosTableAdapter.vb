Namespace Global.CoreDB.cobrosDSTableAdapters
    Partial Public Class spRecibosTableAdapter
        Public Function spRecibosDesdeEstado(ParamArray args() As Object) As Object
            Throw New NotImplementedException("P11")
        End Function
    End Class

End Namespace
