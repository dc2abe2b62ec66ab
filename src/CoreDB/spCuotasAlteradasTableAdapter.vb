Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spCuotasAlteradasTableAdapter
        Public Function spDeleteWithReciboNumero(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B7")
        End Function
    End Class

End Namespace
