Namespace Global.CoreDB.cobrosDSTableAdapters
    Partial Public Class spAbonosTableAdapter
        Public Function spAbonadoCuotaID(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L9")
        End Function
        Public Function spAbonosCuotaIDMonto(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L9")
        End Function
        Public Function spAbonosCuotaIDTiposNotEstado(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L9")
        End Function
        Public Function spAbonosPrestamoIDEstadoRows(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L20")
        End Function
    End Class

End Namespace
