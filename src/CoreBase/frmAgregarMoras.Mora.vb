Imports CoreDB
Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>
    ''' Adds a late fee to one of the loan's overdue installments; the amount proposed is the fee the
    ''' loan's terms give for the days it is late on what is still owed of it, less the fees already
    ''' charged on it (voided ones aside).
    ''' </summary>
    Partial Public Class frmAgregarMoras
        ''' <summary>
        ''' Source of the loan manager (current date, fee and installment updates), of the decimal
        ''' places, and of the installment view that is refreshed after saving.
        ''' </summary>
        Private ReadOnly PTent As TalteNo.frmPresTent
        Private ReadOnly prestamo As prestamosDS.spPrestamosRow
        ''' <summary>
        ''' Overdue installments, in the same order as the items of cmbCuotas, so a combo index is
        ''' also a row index here.
        ''' </summary>
        Private cuotas As DataTable
        Friend WithEvents lblCuota As New Label With {.Text = "Cuota:"}
        Friend WithEvents cmbCuotas As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Friend WithEvents lblMonto As New Label With {.Text = "Mora:"}
        Friend WithEvents txtMonto As New TextBox
        Friend WithEvents btnAgregar As New Button With {.Text = "Agregar"}
        Friend WithEvents btnCancelar As New Button With {.Text = "Cancelar"}

        Public Sub New(ByVal presTent As TalteNo.frmPresTent, ByVal prestamoRow As prestamosDS.spPrestamosRow)
            PTent = presTent
            prestamo = prestamoRow
            Text = "Agregar Moras al Préstamo " & CStr(prestamo.PrestamoID)
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(420, 120)
            lblCuota.SetBounds(12, 15, 60, 20) : cmbCuotas.SetBounds(80, 12, 328, 22)
            lblMonto.SetBounds(12, 47, 60, 20) : txtMonto.SetBounds(80, 44, 120, 22)
            btnAgregar.SetBounds(242, 82, 80, 28) : btnCancelar.SetBounds(328, 82, 80, 28)
            Controls.AddRange(New Control() {lblCuota, cmbCuotas, lblMonto, txtMonto, btnAgregar, btnCancelar})
            AcceptButton = btnAgregar
            CancelButton = btnCancelar
            ' Installments of the loan dated before the manager's current date, neither Cancelado
            ' nor Inhabilitado, ordered by number. Monto is what is still owed: for example, 1000
            ' less a 50 discount less 200 in Adelantada PagoACuota payments gives 750. cargado
            ' sums the fees that are neither Inhabilitado nor Anulado, and @p2 serves both
            ' exclusion lists.
            cuotas = accesoDatos.llenar(New DataTable, "SELECT CuotaID, Numero, Fecha, Monto - COALESCE(Descuento, 0) - COALESCE((SELECT SUM(a.Abono) FROM abonos a WHERE a.CuotaID = c.CuotaID AND a.TipoDeAbono = @p4 AND a.Estado = @p5), 0) AS Monto, " &
                                        "COALESCE((SELECT SUM(m.Monto) FROM moras m WHERE m.CuotaID = c.CuotaID AND m.Estado NOT IN (@p2, @p6)), 0) AS cargado " &
                                        "FROM cuotas c WHERE PrestamoID = @p0 AND Estado NOT IN (@p1, @p2) AND Fecha < @p3 ORDER BY Numero",
                                        CStr(prestamo.PrestamoID), estados.Cancelado, estados.Inhabilitado, PTent.oLoans.currentDate, tipoDeCuotas.PagoACuota, estados.Adelantada, estados.Anulado)
            For Each cuota As DataRow In cuotas.Rows
                ' Added in row order, which keeps combo index and row index aligned.
                cmbCuotas.Items.Add("Cuota " & CStr(cuota("Numero")) & " vencida el " & CDate(cuota("Fecha")).ToShortDateString)
            Next
            ' Selecting the first item fires SelectedIndexChanged, which proposes its fee; with no
            ' overdue installment Agregar is disabled, so the handlers never index an empty table.
            If cmbCuotas.Items.Count > 0 Then cmbCuotas.SelectedIndex = 0 Else btnAgregar.Enabled = False
        End Sub

        Private Sub cmbCuotas_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCuotas.SelectedIndexChanged
            Dim cuota As DataRow = cuotas.Rows(cmbCuotas.SelectedIndex)
            ' The proposed fee is calcularMora on the owed amount, due date, current date and the
            ' loan's rate and frequency (0 when null), minus what is already charged, never below
            ' 0. For example, 120 computed with 80 charged proposes 40, and with 150 charged it
            ' proposes 0. The value is shown with a leading digit and no grouping separators.
            txtMonto.Text = FormatNumber(Math.Max(0D, ProBase.loanDocuments.calcularMora(Convert.ToDecimal(cuota("Monto")), CDate(cuota("Fecha")), PTent.oLoans.currentDate,
                                                                             If(prestamo.IsNull("PorcentajeMoratorio"), 0D, CDec(prestamo.PorcentajeMoratorio)),
                                                                             If(prestamo.IsNull("FrecuenciaMoratoria"), 0, CInt(prestamo.FrecuenciaMoratoria))) - Convert.ToDecimal(cuota("cargado"))),
                                         PTent.oConfig.decimalPlaces, TriState.True, TriState.False, TriState.False)
        End Sub

        Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
            Try
                Dim monto As Decimal
                ' Blank, unreadable, zero or negative amounts stop here with a message, and the
                ' dialog stays open.
                If Not Decimal.TryParse(txtMonto.Text, monto) OrElse monto <= 0 Then
                    Debug.debugg.handleMessage("Debe indicar el monto de la mora.")
                    Exit Sub
                End If
                ' Stores the fee on the chosen installment; the installments are then updated as
                ' of the current date and redrawn.
                PTent.oLoans.agregarMora(CStr(prestamo.PrestamoID), CLng(cuotas.Rows(cmbCuotas.SelectedIndex)("CuotaID")), monto)
                PTent.oLoans.actualizarCuota(prestamo, PTent.oLoans.currentDate)
                PTent.ManageLoan.distributeCuotas(prestamo)
                Close()
            Catch ex As Exception
                ' Any failure is logged and the dialog stays open.
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
            Close()
        End Sub
    End Class
End Namespace
