Namespace Global.CoreDB.cobrosDSTableAdapters
    ''' <summary>Receipts: the lines of each receipt number, one per installment and type of charge.</summary>
    Partial Public Class spRecibosTableAdapter
        Public Function spRecibos() As cobrosDS.spRecibosDataTable
            Return accesoDatos.llenar(New cobrosDS.spRecibosDataTable, "SELECT * FROM recibos ORDER BY Fecha, Recibo")
        End Function

        ''' <summary>What the receipt number recorded for one installment of a loan (company group, count and payment state as the callers pass them).</summary>
        Public Function spRecibosCuotaIDMonto(ByVal cuotaID As Integer, ByVal recibo As String, ByVal grupo As Integer, ByVal prestamoID As String,
                                              ByVal cantidad As Integer, ByVal concepto As Integer, ByVal estadoPago As Integer) As Decimal
            Return CDec(accesoDatos.escalar("SELECT COALESCE(SUM(Monto), 0) FROM recibos WHERE CuotaID = @p0 AND Recibo = @p1 AND PrestamoID = @p2 AND TipoDeCobro = @p3",
                                            cuotaID, recibo, prestamoID, concepto))
        End Function

        ''' <summary>How many lines carry the receipt number.</summary>
        Public Function spReciboCount(ByVal recibo As String) As Integer
            Return CInt(accesoDatos.escalar("SELECT COUNT(*) FROM recibos WHERE Recibo = @p0", recibo))
        End Function

        ''' <summary>Deletes every line of the receipt number for the installment.</summary>
        Public Function spDeleteRecibosCuotaIDTiposDeCobros(ByVal cuotaID As Integer, ByVal recibo As String, ByVal grupo As Integer, ByVal concepto As Integer, ByVal estadoPago As Integer) As Integer
            Return accesoDatos.ejecutar("DELETE FROM recibos WHERE CuotaID = @p0 AND Recibo = @p1", cuotaID, recibo)
        End Function

        ''' <summary>What the loan's receipts in the state took in for the type of charge.</summary>
        Public Function spRecibosPrestamoIDEstadoTipoDeCobroTotalCobrado(ByVal prestamoID As String, ByVal grupo As Integer, ByVal estadoPago As Integer,
                                                                         ByVal estado As Integer, ByVal tipoDePrestamo As Integer, ByVal tipoDeCobro As Integer) As Decimal
            Return CDec(accesoDatos.escalar("SELECT COALESCE(SUM(Monto), 0) FROM recibos WHERE PrestamoID = @p0 AND Estado = @p1 AND TipoDeCobro = @p2",
                                            prestamoID, estado, tipoDeCobro))
        End Function

        ''' <summary>The loan's receipt lines in the state, oldest first.</summary>
        Public Function spRecibosListPrestamoIDEstado(ByVal prestamoID As String, ByVal grupo As Integer, ByVal estadoPago As Integer,
                                                      ByVal tipoDePrestamo As Integer, ByVal tipoDeCobro As Integer, ByVal estado As Integer) As cobrosDS.spRecibosDataTable
            Return accesoDatos.llenar(New cobrosDS.spRecibosDataTable, "SELECT * FROM recibos WHERE PrestamoID = @p0 AND Estado = @p1 ORDER BY Fecha, Recibo",
                                      prestamoID, estado)
        End Function

        ''' <summary>Gives every line of the old receipt number the new one.</summary>
        Public Function spUpdateRecibos(ByVal reciboNuevo As String, ByVal reciboViejo As String) As Integer
            Return accesoDatos.ejecutar("UPDATE recibos SET Recibo = @p0 WHERE Recibo = @p1", reciboNuevo, reciboViejo)
        End Function

        ''' <summary>Puts the loan's receipts in the branch.</summary>
        Public Function spRecibosUpdateSucursalID(ByVal oficinaID As Integer, ByVal prestamoID As String) As Integer
            Return accesoDatos.ejecutar("UPDATE recibos SET OficinaID = @p0 WHERE PrestamoID = @p1", oficinaID, prestamoID)
        End Function

        Public Function Update(ByVal tabla As cobrosDS.spRecibosDataTable) As Integer
            Return accesoDatos.guardarFilas(tabla.Rows.Cast(Of DataRow), "recibos", "Recibo", "CuotaID", "TipoDeCobro")
        End Function
    End Class
End Namespace
