Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spPrestamosTableAdapter
        ''' <summary>The loans in any of the stages (the loan type as the callers pass it).</summary>
        Public Function spPrestamosEtapas(ByVal tipoDePrestamo As Integer, ByVal ParamArray etapas() As Integer) As prestamosDS.spPrestamosDataTable
            Return accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos WHERE Etapa = ANY(@p0) ORDER BY PrestamoID", etapas)
        End Function

        ''' <summary>The branch of the loan.</summary>
        Public Function spOficinaIDPrestamoID(ByVal prestamoID As String) As Integer
            Return CInt(If(accesoDatos.escalar("SELECT OficinaID FROM prestamos WHERE PrestamoID = @p0", prestamoID), 0))
        End Function
    End Class
End Namespace
