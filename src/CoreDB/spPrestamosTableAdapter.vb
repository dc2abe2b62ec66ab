Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spPrestamosTableAdapter
        Public Function spPrestamosCountClienteIDEtapas(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
        Public Function spPrestamosCountGaranteIDEtapas(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
        Public Function spUpdatePrestamoTipo(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L24")
        End Function
        Public Function Update(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
    End Class

End Namespace
