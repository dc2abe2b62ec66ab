Imports CoreDB
Imports coreTypes

Namespace Global.ProBase
    Partial Public Class loanDocuments
        ''' <summary>The number the next receipt takes.</summary>
        Public Function nuevoRecibo(ByVal empleadoID As Integer) As String
            Return CStr(processIndex(IndexesID.ReciboEmpresa, empleadoID))
        End Function

        ''' <summary>The loan with this code; Nothing when there is none.</summary>
        Public Function retrievePrestamoRow(ByVal prestamoID As String) As prestamosDS.spPrestamosRow
            Return accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos WHERE PrestamoID = @p0", prestamoID).FindByPrestamoID(prestamoID)
        End Function

        ''' <summary>The loan of a charge of pagos_view (installment, late fee…).</summary>
        Private Function prestamoDeCargo(ByVal pagoID As Long, ByVal tipo As TipoDeCobro) As prestamosDS.spPrestamosRow
            Dim prestamoID As Object = accesoDatos.escalar("SELECT PrestamoID FROM pagos_view WHERE PagoID = @p0 AND TipoDeCuota = @p1", pagoID, tipo)
            Return retrievePrestamoRow(CStr(prestamoID))
        End Function

        ''' <summary>
        ''' Annuls the payment of an installment ("Anular Cuota de Pago"): the last valid receipt that
        ''' paid it is annulled whole, so its installments and charges are pending again, and the loan's
        ''' balances are brought up to date.
        ''' </summary>
        Public Function eliminarPago(ByVal cuotaID As Long, ByVal empleadoID As Integer) As String
            Dim recibo As Object = accesoDatos.escalar("SELECT Recibo FROM recibos WHERE CuotaID = @p0 AND TipoDeCobro = @p1 AND Estado = @p2 ORDER BY FechaRegistrado DESC LIMIT 1",
                                                       cuotaID, TipoDeCobro.pagoACuota, estados.Cancelado)
            If recibo Is Nothing Then Throw New Exception("La cuota no tiene recibo asignado.")
            Dim prestamo = prestamoDeCargo(cuotaID, TipoDeCobro.pagoACuota)
            Dim cobros As New loanBase.Cobros(oLoans)
            cobros.anularRecibo(CStr(recibo))
            actualizarCuota(prestamo, currentDate)
            Return "El recibo " & CStr(recibo) & " ha sido anulado."
        End Function

        ''' <summary>
        ''' Credits an installment again ("Reacreditar Cuota"): the last annulled receipt that paid it is
        ''' applied again as recorded. mensaje tells what was done.
        ''' </summary>
        Public Sub reacreditarCuota(ByVal cuotaID As Long, ByVal prestamo As prestamosDS.spPrestamosRow, ByVal empleadoID As Integer, ByRef mensaje As String)
            Dim recibo As Object = accesoDatos.escalar("SELECT Recibo FROM recibos WHERE CuotaID = @p0 AND TipoDeCobro = @p1 AND Estado = @p2 ORDER BY FechaRegistrado DESC LIMIT 1",
                                                       cuotaID, TipoDeCobro.pagoACuota, estados.Inhabilitado)
            If recibo Is Nothing Then
                mensaje = "La cuota no tiene un recibo anulado que reacreditar."
                Exit Sub
            End If
            oLoans.restablecerPago(CStr(recibo), estados.Cancelado)
            actualizarCuota(prestamo, currentDate)
            mensaje = "La cuota ha sido reacreditada con el recibo " & CStr(recibo) & "."
        End Sub

        ''' <summary>
        ''' Sets an installment's state right from what was collected on it ("Rectificar Pago"): paid
        ''' when its valid receipt lines cover its amount, pending otherwise.
        ''' </summary>
        Public Sub RectificarPago(ByVal cuotaID As Long)
            Dim cobrado As Decimal = Convert.ToDecimal(accesoDatos.escalar("SELECT COALESCE(SUM(Monto), 0) FROM recibos WHERE CuotaID = @p0 AND TipoDeCobro = @p1 AND Estado = @p2",
                                                                           cuotaID, TipoDeCobro.pagoACuota, estados.Cancelado))
            Dim ultimo As DataTable = accesoDatos.llenar(New DataTable, "SELECT Recibo, Fecha FROM recibos WHERE CuotaID = @p0 AND TipoDeCobro = @p1 AND Estado = @p2 ORDER BY FechaRegistrado DESC LIMIT 1",
                                                         cuotaID, TipoDeCobro.pagoACuota, estados.Cancelado)
            If ultimo.Rows.Count > 0 AndAlso cobrado >= Convert.ToDecimal(accesoDatos.escalar("SELECT Monto - COALESCE(Descuento, 0) FROM cuotas WHERE CuotaID = @p0", cuotaID)) Then
                accesoDatos.ejecutar("UPDATE cuotas SET Estado = @p1, Recibo = @p2, FechaSaldada = @p3 WHERE CuotaID = @p0", cuotaID, estados.Cancelado, ultimo.Rows(0)("Recibo"), ultimo.Rows(0)("Fecha"))
            Else
                accesoDatos.ejecutar("UPDATE cuotas SET Estado = @p1, Recibo = NULL, FechaSaldada = NULL WHERE CuotaID = @p0", cuotaID, estados.Adelantada)
            End If
            actualizarCuota(prestamoDeCargo(cuotaID, TipoDeCobro.pagoACuota), currentDate)
        End Sub

        ''' <summary>
        ''' The late fee of an installment at a date: for each day past its due date and the loan's grace
        ''' days per installment (FrecuenciaMoratoria), the loan's late-fee percentage (PorcentajeMoratorio, per 30
        ''' days) of what is left of the installment.
        ''' </summary>
        Public Shared Function calcularMora(ByVal pendiente As Decimal, ByVal vence As Date, ByVal fecha As Date, ByVal porcentaje As Decimal, ByVal gracia As Integer) As Decimal
            Dim dias As Integer = (fecha.Date - vence.Date).Days - gracia
            If dias <= 0 OrElse pendiente <= 0 Then Return 0
            Return Math.Round(pendiente * porcentaje / 100D * dias / 30D, 2)
        End Function

        ''' <summary>
        ''' Works out again the late fees of a loan's overdue installments at today's date: each pending
        ''' fee takes its new amount, an installment without one gets one; fees already paid or voided
        ''' stay as they are. Returns how many fees were written.
        ''' </summary>
        Public Function recalcularMora(ByVal prestamo As prestamosDS.spPrestamosRow) As Integer
            Dim porcentaje As Decimal = If(prestamo.IsNull("PorcentajeMoratorio"), 0D, Convert.ToDecimal(prestamo.PorcentajeMoratorio))
            Dim gracia As Integer = If(prestamo.IsNull("FrecuenciaMoratoria"), 0, CInt(prestamo.FrecuenciaMoratoria))
            Dim cuotas As DataTable = accesoDatos.llenar(New DataTable,
                "SELECT c.CuotaID, c.Numero, c.Fecha, c.Monto - COALESCE(c.Descuento, 0) - COALESCE((SELECT SUM(a.Abono) FROM abonos a WHERE a.CuotaID = c.CuotaID AND a.TipoDeAbono = @p3 AND a.Estado = @p4), 0) AS pendiente, " &
                "(SELECT m.MoraID FROM moras m WHERE m.CuotaID = c.CuotaID ORDER BY m.MoraID DESC LIMIT 1) AS MoraID, " &
                "(SELECT m.Estado FROM moras m WHERE m.CuotaID = c.CuotaID ORDER BY m.MoraID DESC LIMIT 1) AS MoraEstado " &
                "FROM cuotas c WHERE c.PrestamoID = @p0 AND c.Estado NOT IN (@p1, @p5) AND c.Fecha < @p2 ORDER BY c.Numero",
                CStr(prestamo.PrestamoID), estados.Cancelado, currentDate, tipoDeCuotas.PagoACuota, estados.Adelantada, estados.Inhabilitado)
            Dim escritas As Integer = 0
            For Each cuota As DataRow In cuotas.Rows
                Dim mora As Decimal = calcularMora(Convert.ToDecimal(cuota("pendiente")), CDate(cuota("Fecha")), currentDate, porcentaje, gracia)
                If IsDBNull(cuota("MoraID")) Then
                    If mora <= 0 Then Continue For
                    accesoDatos.ejecutar("INSERT INTO moras (PrestamoID, CuotaID, Numero, Fecha, Monto, Estado) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                         CStr(prestamo.PrestamoID), cuota("CuotaID"), cuota("Numero"), cuota("Fecha"), mora, estados.Adelantada)
                ElseIf CInt(cuota("MoraEstado")) = estados.Adelantada Then
                    accesoDatos.ejecutar("UPDATE moras SET Monto = @p1 WHERE MoraID = @p0", cuota("MoraID"), mora)
                Else
                    Continue For
                End If
                escritas += 1
            Next
            Return escritas
        End Function

        ''' <summary>
        ''' Recalculates the late fees of every active loan ("Recalcular Moras"), on its own thread, and
        ''' brings its stored balances up to date: progress goes to updateProgress and the count of fees to the log.
        ''' </summary>
        Public Sub recalcularMoras()
            Try
                Dim prestamos As prestamosDS.spPrestamosDataTable = accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos WHERE Etapa IN (@p0, @p1) ORDER BY PrestamoID",
                                                                                        etapaDePrestamo.Activo, etapaDePrestamo.Legal)
                Dim escritas As Integer = 0, hechos As Integer = 0
                For Each prestamo As prestamosDS.spPrestamosRow In prestamos
                    escritas += recalcularMora(prestamo)
                    actualizarCuota(prestamo, currentDate)
                    hechos += 1
                    RaiseEvent updateProgress(hechos, "Recalculando moras del préstamo " & CStr(prestamo.PrestamoID))
                Next
                Debug.debugg.handleMessage(escritas & " moras recalculadas en " & hechos & " préstamos activos.", "recalcularMoras", False, True)
            Catch ex As Exception
                Debug.debugg.debugLog(ex, False, "recalcularMoras")
            End Try
        End Sub

        ''' <summary>Voids the pending late fees of an installment of a loan; returns the status-bar sentence.</summary>
        Public Function anularMora(ByVal cuotaID As Long, ByVal prestamoID As String) As String
            Dim anuladas As Integer = accesoDatos.ejecutar("UPDATE moras SET Estado = @p2 WHERE CuotaID = @p0 AND PrestamoID = @p1 AND Estado = @p3",
                                                           cuotaID, prestamoID, estados.Anulado, estados.Adelantada)
            actualizarCuota(retrievePrestamoRow(prestamoID), currentDate)
            Return If(anuladas = 0, "La cuota no tiene moras pendientes.", anuladas & " mora(s) del préstamo " & prestamoID & " anulada(s).")
        End Function
    End Class
End Namespace
