Namespace Global.CoreDB.prestamosDSTableAdapters
    ''' <summary>The installments of the loans.</summary>
    Partial Public Class spCuotasTableAdapter
        Public Function spCuotas() As prestamosDS.spCuotasDataTable
            ' Every installment of every loan, sorted by loan and then by number, so each loan's
            ' installments come together in order.
            Return accesoDatos.llenar(New prestamosDS.spCuotasDataTable, "SELECT * FROM cuotas ORDER BY PrestamoID, Numero")
        End Function

        ''' <summary>The loan's installment with the number.</summary>
        Public Function spCuota(ByVal prestamoID As String, ByVal numero As Integer) As prestamosDS.spCuotasDataTable
            ' The table is empty when the loan has no installment with that number.
            Return accesoDatos.llenar(New prestamosDS.spCuotasDataTable, "SELECT * FROM cuotas WHERE PrestamoID = @p0 AND Numero = @p1", prestamoID, numero)
        End Function

        ''' <summary>The sum of the loan's installments in the state.</summary>
        Public Function spCuotasMontoPrestamoIDEstado(ByVal prestamoID As String, ByVal estado As Integer) As Decimal
            ' COALESCE turns the NULL sum over no matching rows into 0, so CDec receives a number.
            Return CDec(accesoDatos.escalar("SELECT COALESCE(SUM(Monto), 0) FROM cuotas WHERE PrestamoID = @p0 AND Estado = @p1", prestamoID, estado))
        End Function

        Public Function spCuotasPrestamoIDEstadoCount(ByVal prestamoID As String, ByVal estado As Integer) As Integer
            ' COUNT(*) gives 0, not NULL, when nothing matches, so CInt always receives a number.
            Return CInt(accesoDatos.escalar("SELECT COUNT(*) FROM cuotas WHERE PrestamoID = @p0 AND Estado = @p1", prestamoID, estado))
        End Function

        ''' <summary>Marks the loan's installment with the number as paid in the state on the date with the receipt.</summary>
        Public Function spUpdateCuotaRecibo(ByVal fecha As Object, ByVal estado As Integer, ByVal recibo As String, ByVal prestamoID As String, ByVal numero As Integer) As Integer
            ' One statement changes every row that matches both the loan and the number.
            Return accesoDatos.ejecutar("UPDATE cuotas SET FechaSaldada = @p0, Estado = @p1, Recibo = @p2 WHERE PrestamoID = @p3 AND Numero = @p4",
                                        fecha, estado, recibo, prestamoID, numero)
        End Function

        Public Function Update(ByVal tabla As prestamosDS.spCuotasDataTable) As Integer
            ' Sends all rows of the table to guardarFilas, which is told the cuotas table and its
            ' key column CuotaID.
            Return accesoDatos.guardarFilas(tabla.Rows.Cast(Of DataRow), "cuotas", "CuotaID")
        End Function

        Public Function Update(ByVal fila As prestamosDS.spCuotasRow) As Integer
            ' Wraps the row in a one-element array so it goes through the same guardarFilas path
            ' as the table overload.
            Return accesoDatos.guardarFilas({fila}, "cuotas", "CuotaID")
        End Function
    End Class
End Namespace
