Imports CoreDB
Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>
    ''' The late fees of a loan (of one installment when a number is given): installment, due date,
    ''' amount, discount, state and receipt. They can be worked out again; an authorized user may void
    ''' the pending fees of the chosen installment.
    ''' </summary>
    Partial Public Class frmDesgloseMoratorio
        Private ReadOnly PTent As TalteNo.frmPresTent
        Private ReadOnly prestamo As prestamosDS.spPrestamosRow
        ''' <summary>
        ''' 0 means every installment of the loan; any other value limits the list to that
        ''' installment.
        ''' </summary>
        Private ReadOnly numero As Short
        Friend WithEvents lstMoras As New ListView With {.View = View.Details, .FullRowSelect = True, .GridLines = True, .MultiSelect = False}
        Friend WithEvents lblTotal As New Label
        Friend WithEvents btnRecalcular As New Button With {.Text = "Recalcular"}
        Friend WithEvents btnAnular As New Button With {.Text = "Anular Mora"}
        Friend WithEvents btnCerrar As New Button With {.Text = "Cerrar"}

        ''' <summary>
        ''' autorizado only decides whether btnAnular is enabled.
        ''' </summary>
        Public Sub New(ByVal presTent As TalteNo.frmPresTent, ByVal autorizado As Boolean, ByVal prestamoRow As prestamosDS.spPrestamosRow, ByVal empleadoID As Integer,
                       Optional ByVal cuotaNumero As Short = 0)
            PTent = presTent
            prestamo = prestamoRow
            numero = cuotaNumero
            ' Loan 1234 with cuotaNumero 3 gives the title "Moras del Préstamo 1234, cuota 3";
            ' with 0 the installment part is left out.
            Text = "Moras del Préstamo " & CStr(prestamo.PrestamoID) & If(numero > 0, ", cuota " & numero, "")
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(600, 340)
            lstMoras.SetBounds(12, 12, 576, 260)
            For Each columna In {"Cuota", "Vence el", "Mora", "Descuento", "Estado", "Recibo"}
                lstMoras.Columns.Add(columna, If(columna = "Vence el", 100, 90))
            Next
            lblTotal.SetBounds(12, 278, 576, 20)
            btnRecalcular.SetBounds(12, 302, 100, 28)
            btnAnular.SetBounds(120, 302, 100, 28)
            btnCerrar.SetBounds(508, 302, 80, 28)
            btnAnular.Enabled = autorizado
            Controls.AddRange(New Control() {lstMoras, lblTotal, btnRecalcular, btnAnular, btnCerrar})
            CancelButton = btnCerrar
            ' The list is filled here and filled again after each change, through cambiado.
            cargarMoras()
        End Sub

        Private Sub cargarMoras()
            ' With numero 0, "@p1 = 0" returns every fee of the loan; with 3, only installment 3.
            ' A missing discount reads as 0, and rows are ordered by installment, then MoraID.
            Dim moras As DataTable = accesoDatos.llenar(New DataTable, "SELECT MoraID, CuotaID, Numero, Fecha, Monto, COALESCE(Descuento, 0) AS Descuento, Estado, Recibo FROM moras " &
                                                        "WHERE PrestamoID = @p0 AND (@p1 = 0 OR Numero = @p1) ORDER BY Numero, MoraID", CStr(prestamo.PrestamoID), CInt(numero))
            ' What is left of each pending fee, as the payment form owes it: less its discount and its abonos.
            Dim restos = PTent.oLoans.morasPendientes(CStr(prestamo.PrestamoID)).Rows.Cast(Of DataRow).ToDictionary(Function(f) CLng(f("MoraID")), Function(f) Convert.ToDecimal(f("resto")))
            ' The pending total adds the remaining amount from restos for the listed fees in state
            ' Adelantada only; the shown Monto and Descuento are not used for it.
            Dim pendiente As Decimal = 0
            lstMoras.Items.Clear()
            For Each mora As DataRow In moras.Rows
                Dim item As ListViewItem = lstMoras.Items.Add(CStr(mora("Numero")))
                ' The Tag keeps the installment's CuotaID, which btnAnular_Click passes to
                ' anularMora.
                item.Tag = mora("CuotaID")
                item.SubItems.Add(CDate(mora("Fecha")).ToShortDateString)
                item.SubItems.Add(FormatCurrency(mora("Monto"), PTent.oConfig.decimalPlaces))
                item.SubItems.Add(FormatCurrency(mora("Descuento"), PTent.oConfig.decimalPlaces))
                Dim estado As estados = CType(CInt(mora("Estado")), estados)
                ' Cancelado shows as "Saldada", Adelantada as "Pendiente", and any other state as
                ' "Anulada".
                item.SubItems.Add(If(estado = estados.Cancelado, "Saldada", If(estado = estados.Adelantada, "Pendiente", "Anulada")))
                item.SubItems.Add(If(IsDBNull(mora("Recibo")), "Ninguno", CStr(mora("Recibo"))))
                ' Every listed fee in state Adelantada must have a key in restos, or the lookup
                ' throws KeyNotFoundException. Two pending fees with rests of 50 and 30 give 80.
                If estado = estados.Adelantada Then pendiente += restos(CLng(mora("MoraID")))
            Next
            lblTotal.Text = "Moras pendientes: " & FormatCurrency(pendiente, PTent.oConfig.decimalPlaces)
        End Sub

        ''' <summary>
        ''' The installments are redistributed before the list is reloaded, so the amounts shown
        ''' come from the updated loan.
        ''' </summary>
        Private Sub cambiado()
            PTent.ManageLoan.distributeCuotas(prestamo)
            cargarMoras()
        End Sub

        Private Sub btnRecalcular_Click(sender As Object, e As EventArgs) Handles btnRecalcular.Click
            Try
                ' The order is: fees are worked out again, the installments are brought up to the
                ' module's current date, then they are redistributed and the list is reloaded. A
                ' failure at any step is logged, and the list is left as it was.
                PTent.oLoans.recalcularMora(prestamo)
                PTent.oLoans.actualizarCuota(prestamo, PTent.oLoans.currentDate)
                cambiado()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub btnAnular_Click(sender As Object, e As EventArgs) Handles btnAnular.Click
            Try
                If lstMoras.SelectedItems.Count = 0 Then
                    Debug.debugg.handleMessage("Debe elegir una mora.")
                    Exit Sub
                End If
                ' The Tag holds CuotaID, not MoraID, so the fees are voided for the whole
                ' installment; the text that anularMora returns is shown in the status line.
                PTent.statusText.Text = PTent.oLoans.anularMora(CLng(lstMoras.SelectedItems(0).Tag), CStr(prestamo.PrestamoID))
                cambiado()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
            Close()
        End Sub
    End Class
End Namespace
