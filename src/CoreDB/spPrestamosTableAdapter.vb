Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spPrestamosTableAdapter
        Public Function spOficinaIDPrestamoID(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B7")
        End Function
        Public Function spPrestamoClienteID(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B7")
        End Function
        Public Function spPrestamosAgrupados(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R14")
        End Function
        Public Property spPrestamosCount As Object
        Public Function spPrestamosEnLegalAbogadoIDMoneda(ParamArray args() As Object) As Object
            Throw New NotImplementedException("M1")
        End Function
        Public Function spPrestamosEtapas(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B7")
        End Function
        Public Function spPrestamosEtapasDirectorIDMoneda(ParamArray args() As Object) As Object
            Throw New NotImplementedException("M1")
        End Function
        Public Function spPrestamosEtapasEjecutivoIDMoneda(ParamArray args() As Object) As Object
            Throw New NotImplementedException("M1")
        End Function
        Public Function spPrestamosEtapasEmpleadoIDMoneda(ParamArray args() As Object) As Object
            Throw New NotImplementedException("M1")
        End Function
        Public Function spPrestamosEtapasMoneda(ParamArray args() As Object) As Object
            Throw New NotImplementedException("M1")
        End Function
    End Class

End Namespace
