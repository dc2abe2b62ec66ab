Namespace Global.CoreDB.cobrosDSTableAdapters
    Partial Public Class spAbonosTableAdapter
        Public Function spDeleteAbonosCuotaID(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B7")
        End Function
        Public Function spUpdateAbonosRecibo(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B7")
        End Function
    End Class

End Namespace
