Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spGarantiasTableAdapter
        Public Function spGarantiasClienteID(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L2")
        End Function
        Public Function spGarantiaUpdateEstado(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L15")
        End Function
        Public Function Update(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
    End Class

End Namespace
