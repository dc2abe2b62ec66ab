Namespace Global.CoreDB.cobrosDSTableAdapters
    Partial Public Class spRecibosTableAdapter
        Public Function spDeleteRecibosCuotaIDTiposDeCobros(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B7")
        End Function
        Public Function spReciboCount(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B7")
        End Function
        Public Property spRecibos As Object
        Public Function spRecibosCuotaIDMonto(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B7")
        End Function
        Public Function spRecibosListPrestamoIDEstado(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B7")
        End Function
        Public Function spRecibosPrestamoIDEstadoTipoDeCobroTotalCobrado(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B7")
        End Function
        Public Function spRecibosUpdateSucursalID(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B7")
        End Function
        Public Function spUpdateRecibos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B7")
        End Function
        Public Function Update(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
    End Class

End Namespace
