Namespace Global.CoreBase
    ''' <summary>Records an income outside the loans ("Registrar Otros Ingresos") with its own receipt, printed on recording.</summary>
    Partial Public Class frmOtrosIngresos
        ''' <summary>
        ''' The main window is the source of the loan manager, the configuration and the status bar.
        ''' </summary>
        Private ReadOnly PTent As TalteNo.frmPresTent
        Friend WithEvents lblConcepto As New Label With {.Text = "Concepto:"}
        Friend WithEvents txtConcepto As New TextBox
        Friend WithEvents lblMonto As New Label With {.Text = "Monto:"}
        Friend WithEvents txtMonto As New TextBox
        Friend WithEvents lblFecha As New Label With {.Text = "Fecha:"}
        Friend WithEvents dtpFecha As New DateTimePicker With {.Format = DateTimePickerFormat.Short}
        Friend WithEvents btnRegistrar As New Button With {.Text = "Registrar"}
        Friend WithEvents btnCancelar As New Button With {.Text = "Cancelar"}

        Public Sub New(ByVal presTent As TalteNo.frmPresTent)
            PTent = presTent
            Text = "Registrar Otros Ingresos"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ClientSize = New Size(400, 150)
            lblConcepto.SetBounds(12, 15, 80, 20) : txtConcepto.SetBounds(100, 12, 288, 22)
            lblMonto.SetBounds(12, 45, 80, 20) : txtMonto.SetBounds(100, 42, 120, 22)
            lblFecha.SetBounds(12, 75, 80, 20) : dtpFecha.SetBounds(100, 72, 120, 22)
            btnRegistrar.SetBounds(222, 110, 80, 28) : btnCancelar.SetBounds(308, 110, 80, 28)
            ' The date defaults to the loan manager's current date, not to the machine clock.
            dtpFecha.Value = PTent.oLoans.currentDate
            Controls.AddRange(New Control() {lblConcepto, txtConcepto, lblMonto, txtMonto, lblFecha, dtpFecha, btnRegistrar, btnCancelar})
            AcceptButton = btnRegistrar
            CancelButton = btnCancelar
        End Sub

        Private Sub btnRegistrar_Click(sender As Object, e As EventArgs) Handles btnRegistrar.Click
            Try
                Dim monto As Decimal
                ' The concept must not be blank and the amount must be a positive number, so "0"
                ' or "abc" stops here with a message.
                If txtConcepto.Text.Trim = "" OrElse Not Decimal.TryParse(txtMonto.Text, monto) OrElse monto <= 0 Then
                    Debug.debugg.handleMessage("Debe indicar el concepto y el monto del ingreso.")
                    Exit Sub
                End If
                ' A new receipt number is drawn for the current employee before anything is
                ' recorded, and every later step uses it.
                Dim recibo As String = PTent.oLoans.nuevoRecibo(PTent.oConfig.curEmpleadoID)
                Dim cobros As New loanBase.Cobros(PTent.oLoans.oLoans)
                ' The concept is stored trimmed and the date without its time. The employee and
                ' office come from the current configuration.
                cobros.registrarOtroIngreso(txtConcepto.Text.Trim, monto, dtpFecha.Value.Date, recibo, PTent.oConfig.curEmpleadoID, PTent.oConfig.curEmpleadoOficinaID)
                ' Printing follows recording, so a printing error leaves the income recorded while
                ' the dialog stays open.
                cobros.printRecibo(recibo, coreTypes.claseDeRecibo.nuevoRecibo, coreTypes.claseDeRecibo.cuotasCobradas)
                ' FormatCurrency uses the configured decimal places; 1500 with 2 places shows in
                ' the local form of 1,500.00.
                PTent.statusText.Text = "Ingreso de " & FormatCurrency(monto, PTent.oConfig.decimalPlaces) & " registrado con el recibo " & recibo & "."
                Close()
            Catch ex As Exception
                ' Errors are logged and the dialog stays open for another try.
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
            Close()
        End Sub
    End Class
End Namespace
