Imports CoreDB
Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>
    ''' Takes a payment on a loan: lists what the loan owes in the order a payment settles it, takes
    ''' the amount and date, applies it (loanBase.Cobros), brings the loan's balances up to date,
    ''' prints the receipt and keeps a copy of it, and repaints the loan's installments.
    ''' </summary>
    Partial Public Class frmCobros
        ''' <summary>Ask before each payment is applied (the AskForEachPayment parameter).</summary>
        Public Property confirmarCobros As Boolean
        ''' <summary>The user may forgive the pending late fees of the loan (PERDONAR_MORA_NORMALES).</summary>
        Public Property enableDescuentos As Boolean
            Get
                ' The checkbox's Enabled state is the property's storage; cobrar forgives fees
                ' only when the box is both enabled and ticked.
                Return chkDescontarMoras.Enabled
            End Get
            Set(value As Boolean)
                ' Set this after construction, because the constructor disables the checkbox.
                chkDescontarMoras.Enabled = value
            End Set
        End Property
        ''' <summary>The receipt of the last payment applied; Nothing until one is.</summary>
        Public ReadOnly Property reciboAplicado As String

        Private ReadOnly PTent As TalteNo.frmPresTent
        Private ReadOnly prestamo As prestamosDS.spPrestamosRow
        ''' <summary>
        ''' The payment engine, built on the manager's inner oLoans; it lists the charges and
        ''' applies payments.
        ''' </summary>
        Private ReadOnly oCobros As loanBase.Cobros
        ''' <summary>The receipt number the user typed (lnkReciboTipo); Nothing takes the next number.</summary>
        Private reciboManual As String

        Friend WithEvents lblPrestamo As New Label
        Friend WithEvents lstCargos As New ListView With {.View = View.Details, .FullRowSelect = True, .GridLines = True}
        Friend WithEvents lblTotales As New Label
        Friend WithEvents lblMonto As New Label With {.Text = "Monto a cobrar:"}
        Friend WithEvents txtMonto As New TextBox
        Friend WithEvents lblFecha As New Label With {.Text = "Fecha:"}
        Friend WithEvents dtpFecha As New DateTimePicker With {.Format = DateTimePickerFormat.Short}
        Friend WithEvents chkDescontarMoras As New CheckBox With {.Text = "Descontar las moras pendientes"}
        Friend WithEvents btnCobrar As New Button With {.Text = "Cobrar"}
        Friend WithEvents btnCancelar As New Button With {.Text = "Cancelar"}

        ''' <summary>
        ''' soloConsulta only disables Cobrar; the pending charges are still listed.
        ''' </summary>
        Public Sub New(ByVal presTent As TalteNo.frmPresTent, ByVal prestamoRow As prestamosDS.spPrestamosRow, ByVal soloConsulta As Boolean)
            PTent = presTent
            prestamo = prestamoRow
            oCobros = New loanBase.Cobros(PTent.oLoans.oLoans)
            Text = "Cobro del Préstamo " & CStr(prestamo.PrestamoID)
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(560, 420)
            lblPrestamo.SetBounds(12, 10, 536, 20)
            lstCargos.SetBounds(12, 34, 536, 220)
            lstCargos.Columns.Add("Concepto", 170)
            lstCargos.Columns.Add("Cuota", 60, HorizontalAlignment.Right)
            lstCargos.Columns.Add("Vence el", 120)
            lstCargos.Columns.Add("Pendiente", 160, HorizontalAlignment.Right)
            lblTotales.SetBounds(12, 260, 536, 20)
            lblMonto.SetBounds(12, 292, 120, 20)
            txtMonto.SetBounds(140, 289, 140, 22)
            lblFecha.SetBounds(300, 292, 50, 20)
            dtpFecha.SetBounds(352, 289, 120, 22)
            chkDescontarMoras.SetBounds(12, 322, 300, 22)
            lnkReciboTipo.SetBounds(320, 325, 228, 20)
            lnkReciboTipo.Text = "Recibo: número automático"
            btnCobrar.SetBounds(380, 380, 80, 28)
            btnCancelar.SetBounds(468, 380, 80, 28)
            btnCobrar.Enabled = Not soloConsulta
            chkDescontarMoras.Enabled = False
            Controls.AddRange(New Control() {lblPrestamo, lstCargos, lblTotales, lblMonto, txtMonto, lblFecha, dtpFecha, chkDescontarMoras, lnkReciboTipo, btnCobrar, btnCancelar})
            AcceptButton = btnCobrar
            CancelButton = btnCancelar
            ' The default date is the loan manager's current date, not the PC clock.
            dtpFecha.Value = PTent.oLoans.currentDate
            Dim cliente = PTent.oLoans.retrieveCliente(CInt(prestamo.ClienteID))
            ' When retrieveCliente returns Nothing, the heading shows only the loan number.
            lblPrestamo.Text = "Préstamo " & CStr(prestamo.PrestamoID) & If(cliente Is Nothing, "", " de " & CStr(cliente.Nombres) & " " & CStr(cliente.Apellidos))
            cargarPendientes()
        End Sub

        ''' <summary>Lists what the loan owes (overdue in red) and proposes the overdue total, or the next charge when nothing is overdue.</summary>
        Private Sub cargarPendientes()
            Dim decimales As Integer = PTent.oConfig.decimalPlaces
            Dim vencido As Decimal = 0, total As Decimal = 0, siguiente As Decimal = 0
            lstCargos.Items.Clear()
            ' Rows come in the order pendientes returns them, and that order drives both the list
            ' and which charge counts as the next one.
            For Each cargo As DataRow In oCobros.pendientes(CStr(prestamo.PrestamoID)).Rows
                Dim resto As Decimal = Convert.ToDecimal(cargo("resto"))
                ' Settled charges are neither listed nor counted.
                If resto <= 0 Then Continue For
                ' The row's TipoDeCuota number is read as a TipoDeCobro to name the charge.
                Dim item As ListViewItem = lstCargos.Items.Add(loanBase.Cobros.concepto(CType(CInt(cargo("TipoDeCuota")), coreTypes.TipoDeCobro)))
                item.SubItems.Add(CStr(cargo("Numero")))
                item.SubItems.Add(CDate(cargo("Fecha")).ToShortDateString)
                item.SubItems.Add(FormatCurrency(resto, decimales))
                ' A charge due before the current date counts as overdue. Otherwise, the first
                ' not-yet-due charge in list order becomes the next charge, since each counted
                ' resto is above 0.
                If CDate(cargo("Fecha")) < PTent.oLoans.currentDate Then
                    item.ForeColor = Color.Red
                    vencido += resto
                ElseIf siguiente = 0 Then
                    siguiente = resto
                End If
                total += resto
            Next
            lblTotales.Text = "Vencido: " & FormatCurrency(vencido, decimales) & "    Total pendiente: " & FormatCurrency(total, decimales)
            ' Example: overdue charges of 100 and 50, followed by 200 and 200 not yet due, show
            ' Vencido 150 and Total 550 and propose 150. With nothing overdue, 200 is proposed;
            ' with nothing pending, 0 is proposed, which Cobrar refuses.
            txtMonto.Text = FormatNumber(If(vencido > 0, vencido, siguiente), decimales, TriState.True, TriState.False, TriState.False)
        End Sub

        Private Sub lnkReciboTipo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkReciboTipo.LinkClicked
            Using entrada As New frmInput
                entrada.lblMonto.Text = "Número del recibo (vacío para el automático):"
                entrada.ShowDialog(Me)
                ' A cancelled prompt keeps the current choice.
                If entrada.operacioCancelada Then Exit Sub
                ' A blank entry goes back to automatic numbering.
                reciboManual = If(String.IsNullOrWhiteSpace(entrada.txtMonto.Text), Nothing, entrada.txtMonto.Text.Trim)
                lnkReciboTipo.Text = If(reciboManual Is Nothing, "Recibo: número automático", "Recibo: " & reciboManual)
            End Using
        End Sub

        Private Sub btnCobrar_Click(sender As Object, e As EventArgs) Handles btnCobrar.Click
            Try
                Dim monto As Decimal
                ' Blank, unreadable, zero or negative amounts stop with a message before anything
                ' is changed.
                If Not Decimal.TryParse(txtMonto.Text, monto) OrElse monto <= 0 Then
                    Debug.debugg.handleMessage("Debe indicar el monto a cobrar.")
                    Exit Sub
                End If
                ' With confirmarCobros on, any answer but Yes stops with nothing applied.
                If confirmarCobros AndAlso MsgBox("¿Desea cobrar " & FormatCurrency(monto, PTent.oConfig.decimalPlaces) & " al préstamo " & CStr(prestamo.PrestamoID) & "?",
                                                  MsgBoxStyle.YesNo, Text) <> MsgBoxResult.Yes Then Exit Sub
                cobrar(monto, dtpFecha.Value.Date)
                ' OK is set only after cobrar has returned; an exception leaves the dialog open
                ' and the error logged.
                DialogResult = DialogResult.OK
                Close()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        ''' <summary>
        ''' Applies the payment and does what follows it: balances, receipt file and its stored copy,
        ''' the installments repainted and the status sentence. Returns the receipt's number.
        ''' </summary>
        Public Function cobrar(ByVal monto As Decimal, ByVal fecha As Date) As String
            Dim empleadoID As Integer = CInt(PTent.oConfig.curEmpleadoID)
            ' Forgiving the fees runs before the receipt is numbered and the payment is applied.
            If chkDescontarMoras.Enabled AndAlso chkDescontarMoras.Checked Then
                PTent.oLoans.descontarMoras(prestamo, 0, fecha, PTent.oConfig.curEmpleadoCargo)
            End If
            ' The binary If calls nuevoRecibo only when no number was typed, so a typed number
            ' uses up no automatic one.
            Dim recibo As String = If(reciboManual, PTent.oLoans.nuevoRecibo(empleadoID))
            ' sobrante is the part of monto left unapplied: for example, if 420 of 500 is applied,
            ' sobrante is 80, and the status reports 420 applied and 80 left over.
            Dim sobrante As Decimal = oCobros.aplicarPago(prestamo, monto, fecha, recibo, empleadoID)
            ' A payment of which nothing was applied is reported as a loan with nothing pending.
            ' The throw comes before reciboAplicado is set or any receipt is printed, and
            ' btnCobrar_Click's handler logs it.
            If sobrante = monto Then Throw New Exception("El préstamo " & CStr(prestamo.PrestamoID) & " no tiene cuotas ni cargos pendientes.")
            _reciboAplicado = recibo
            ' Balances are brought up to the manager's current date, not to the payment's fecha.
            PTent.oLoans.actualizarCuota(prestamo, PTent.oLoans.currentDate)
            ' printRecibo returns archivo, which is then stored as the receipt's copy under the
            ' loan entity and the employee.
            Dim archivo As String = oCobros.printRecibo(recibo, claseDeRecibo.nuevoRecibo, claseDeRecibo.cuotasCobradas)
            PTent.oLoans.guardarCopia(recibo, DigitalFilesTypes.spCobrosBlob, Entidades.Prestamos, empleadoID, archivo)
            ' Redrawn last, after the balances and the receipt are saved.
            PTent.ManageLoan.distributeCuotas(prestamo)
            PTent.statusText.Text = "Recibo " & recibo & " por " & FormatCurrency(monto - sobrante, PTent.oConfig.decimalPlaces) & " aplicado al préstamo " & CStr(prestamo.PrestamoID) & "." &
                If(sobrante > 0, " Sobran " & FormatCurrency(sobrante, PTent.oConfig.decimalPlaces) & ": el préstamo no debe más.", "")
            ' Public so that a caller can apply a payment without the dialog. It still uses the
            ' checkbox and any typed receipt number, and it skips the amount check and the
            ' confirmation in btnCobrar_Click.
            Return recibo
        End Function

        Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
            ' Lets ShowDialog callers tell a cancel from a completed payment.
            DialogResult = DialogResult.Cancel
            Close()
        End Sub

        Public Sub destroy()
            ' Releases the form and its controls.
            Dispose()
        End Sub
    End Class
End Namespace
