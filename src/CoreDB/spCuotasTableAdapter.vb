Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spCuotasTableAdapter
        Public Function spCuota(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B7")
        End Function
        Public Function spCuotaID(ParamArray args() As Object) As Object
            Throw New NotImplementedException("P3")
        End Function
        Public Property spCuotas As Object
        Public Function spCuotasMontoPrestamoIDEstado(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B7")
        End Function
        Public Function spCuotasPrestamoIDEstadoCount(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B7")
        End Function
        Public Function spUpdateCuotaRecibo(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B7")
        End Function
        Public Function Update(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
    End Class

End Namespace
