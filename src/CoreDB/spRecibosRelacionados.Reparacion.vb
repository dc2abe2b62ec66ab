Namespace Global.CoreDB.cobrosDSTableAdapters
    Partial Public Class spAbonosTableAdapter
        ''' <summary>Deletes the payments on account that the receipt number made to the installment.</summary>
        Public Function spDeleteAbonosCuotaID(ByVal cuotaID As Integer, ByVal recibo As String, ByVal grupo As Integer, ByVal concepto As Integer, ByVal estadoPago As Integer) As Integer
            ' Rows are matched by installment and receipt number alone, so grupo, concepto and
            ' estadoPago do not narrow the delete.
            Return accesoDatos.ejecutar("DELETE FROM abonos WHERE CuotaID = @p0 AND Recibo = @p1", cuotaID, recibo)
        End Function

        ''' <summary>
        ''' The match is on the old number alone, across every loan. If the new number is already in
        ''' use, both sets of rows share it afterwards.
        ''' </summary>
        Public Function spUpdateAbonosRecibo(ByVal reciboNuevo As String, ByVal reciboViejo As String) As Integer
            Return accesoDatos.ejecutar("UPDATE abonos SET Recibo = @p0 WHERE Recibo = @p1", reciboNuevo, reciboViejo)
        End Function
    End Class
End Namespace

Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spCostosLegalesTableAdapter
        ''' <summary>
        ''' This is the same renumbering as in abonos, applied to legal costs.
        ''' </summary>
        Public Function spUpdateCargosRecibos(ByVal reciboNuevo As String, ByVal reciboViejo As String) As Integer
            Return accesoDatos.ejecutar("UPDATE costos_legales SET Recibo = @p0 WHERE Recibo = @p1", reciboNuevo, reciboViejo)
        End Function
    End Class

    Partial Public Class spMorasTableAdapter
        ''' <summary>
        ''' The same renumbering is applied to late fees.
        ''' </summary>
        Public Function spUpdateMorasRecibos(ByVal reciboNuevo As String, ByVal reciboViejo As String) As Integer
            Return accesoDatos.ejecutar("UPDATE moras SET Recibo = @p0 WHERE Recibo = @p1", reciboNuevo, reciboViejo)
        End Function
    End Class

    Partial Public Class spSegurosPagosTableAdapter
        ''' <summary>
        ''' The same renumbering is applied to insurance payments.
        ''' </summary>
        Public Function spUpdateSegurosRecibos(ByVal reciboNuevo As String, ByVal reciboViejo As String) As Integer
            Return accesoDatos.ejecutar("UPDATE seguros_pagos SET Recibo = @p0 WHERE Recibo = @p1", reciboNuevo, reciboViejo)
        End Function
    End Class

    Partial Public Class spCuotasAlteradasTableAdapter
        ''' <summary>
        ''' Every altered-installment row recorded under the receipt number is removed, whatever its
        ''' loan.
        ''' </summary>
        Public Function spDeleteWithReciboNumero(ByVal recibo As String) As Integer
            Return accesoDatos.ejecutar("DELETE FROM cuotas_alteradas WHERE Recibo = @p0", recibo)
        End Function
    End Class
End Namespace
