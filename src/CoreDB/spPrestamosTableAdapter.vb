Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spPrestamosTableAdapter
        Public Function spPrestamosEtapasEmpleadoIDMoneda(ParamArray args() As Object) As Object
            Throw New NotImplementedException("M1")
        End Function
    End Class

End Namespace
