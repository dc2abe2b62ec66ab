Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spCuotasTableAdapter
        Public Function spCuota(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B7")
        End Function
        Public Function spCuotaFecha(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L28")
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
