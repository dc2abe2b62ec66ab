Namespace Global.CoreDB.prestamosDSTableAdapters
    ''' <summary>The tax a loan was given when it was recorded (impuestos_prestamos).</summary>
    Partial Public Class spImpuestoPrestamosTableAdapter
        ''' <summary>
        ''' Only these three columns are read for the loan.
        ''' </summary>
        Public Function spImpuestoPID(ByVal prestamoID As String) As prestamosDS.spImpuestoPrestamosDataTable
            Return accesoDatos.llenar(New prestamosDS.spImpuestoPrestamosDataTable, "SELECT TipoDeImpuesto, ImpuestoPorcentaje, MontoMinimo FROM impuestos_prestamos WHERE PrestamoID = @p0", prestamoID)
        End Function

        ''' <summary>
        ''' The DELETE runs first, so repeated calls replace the loan's tax instead of adding a
        ''' second row.
        ''' </summary>
        Public Function Insert(ByVal prestamoID As String, ByVal tipoDeImpuesto As Object, ByVal porcentaje As Decimal, ByVal montoMinimo As Decimal) As Integer
            accesoDatos.ejecutar("DELETE FROM impuestos_prestamos WHERE PrestamoID = @p0", prestamoID)
            ' Only the INSERT's result is returned. If it throws, the DELETE has already run and
            ' the loan is left with no tax row.
            Return accesoDatos.ejecutar("INSERT INTO impuestos_prestamos (PrestamoID, TipoDeImpuesto, ImpuestoPorcentaje, MontoMinimo) VALUES (@p0, @p1, @p2, @p3)",
                                        prestamoID, CInt(tipoDeImpuesto), porcentaje, montoMinimo)
        End Function
    End Class
End Namespace
