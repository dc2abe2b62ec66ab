Imports coreTypes

''' <summary>The loan editor's links and menu items that had no handler: payment frequency, manual loan code, insurance and the collateral's condition.</summary>
Partial Public Class LoanControl
    Inherits CoreBase.coreCredits

    ''' <summary>
    ''' Shows the payment-frequency menu just under the link, at its bottom-left corner.
    ''' </summary>
    Private Sub lnkFormaDePago_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkFormaDePago.LinkClicked
        Try
            FormaDePagoContextMenu.Show(lnkFormaDePago, New Point(0, lnkFormaDePago.Height))
        Catch ex As Exception
            debugg.debugLog(ex)
        End Try
    End Sub

    Private Sub FormaDePago_Click(sender As Object, e As EventArgs) Handles DiarioToolStripMenuItem1.Click, SemanalToolStripMenuItem1.Click, DecenalToolStripMenuItem1.Click,
            BiSemanalToolStripMenuItem.Click, QuincenalToolStripMenuItem1.Click, MensualToolStripMenuItem1.Click, BimestralToolStripMenuItem.Click,
            TrimestralToolStripMenuItem.Click, SemestralToolStripMenuItem.Click, AnualToolStripMenuItem.Click
        ' Ten items, ten entries: the sender object picks the frequency, so one handler serves
        ' them all. BiSemanal maps to Catorcenal and Bimestral to Bimensual.
        Dim frecuencias As New Dictionary(Of Object, FrecuenciaDePagos) From {
            {DiarioToolStripMenuItem1, FrecuenciaDePagos.Diariamente}, {SemanalToolStripMenuItem1, FrecuenciaDePagos.Semanalmente},
            {DecenalToolStripMenuItem1, FrecuenciaDePagos.Decenal}, {BiSemanalToolStripMenuItem, FrecuenciaDePagos.Catorcenal},
            {QuincenalToolStripMenuItem1, FrecuenciaDePagos.Quincenal}, {MensualToolStripMenuItem1, FrecuenciaDePagos.Mensual},
            {BimestralToolStripMenuItem, FrecuenciaDePagos.Bimensual}, {TrimestralToolStripMenuItem, FrecuenciaDePagos.Trimestrales},
            {SemestralToolStripMenuItem, FrecuenciaDePagos.Semestrales}, {AnualToolStripMenuItem, FrecuenciaDePagos.Anual}}
        Try
            ' A frequency can be marked only once a loan has been started; otherwise the user is
            ' told to start one.
            If prestamoComenzado Then
                marcarFormasDePagos(frecuencias(sender), True)
            Else
                debugg.handleMessage("Debe comenzar un nuevo Préstamo.")
            End If
        Catch ex As Exception
            debugg.debugLog(ex)
        End Try
    End Sub

    ''' <summary>"CP": a code typed by the user replaces the generated loan code.</summary>
    Private Sub lnkCodigoDePrestamo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkCodigoDePrestamo.LinkClicked
        ' Created before the Try so the Finally destroys it on every path, the early Exit Sub
        ' lines included.
        Dim codigo As New CoreBase.frmInput
        Try
            If Not prestamoComenzado Then
                debugg.handleMessage("Debe comenzar un nuevo Préstamo.")
                Exit Sub
            End If
            codigo.lblMonto.Text = "Código"
            ' The typed code is limited to 20 characters.
            codigo.txtMonto.MaxLength = 20
            codigo.Owner = PTent
            codigo.ShowDialog()
            If codigo.operacioCancelada OrElse codigo.txtMonto.Text.Trim = "" Then
                debugg.handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If
            ' The trimmed code is counted against existing PrestamoID values; any match stops
            ' here, before the code is taken.
            If CLng(CoreDB.accesoDatos.escalar("SELECT count(*) FROM prestamos WHERE PrestamoID = @p0", codigo.txtMonto.Text.Trim)) > 0 Then
                debugg.handleMessage("Ya existe un préstamo con el código " & codigo.txtMonto.Text.Trim & ".")
                Exit Sub
            End If
            ' The typed code replaces the contract's loan ID and isCodigoManual records that it
            ' was typed, before the display is refreshed with the current terms text and loan
            ' mode.
            curContract.curPrestamoID = codigo.txtMonto.Text.Trim
            isCodigoManual = True
            updatePrestamoIDDisplay(PTent, TerminosBox.Text, cbxModoDePrestamo.SelectedIndex)
        Catch ex As Exception
            debugg.debugLog(ex)
        Finally
            codigo.destroy()
        End Try
    End Sub

    Private Sub Condicion_Click(sender As Object, e As EventArgs) Handles MuyBuenaToolStripMenuItem.Click, BuenaToolStripMenuItem.Click, MediaBuenaToolStripMenuItem.Click, AcabadaToolStripMenuItem.Click
        ' The sender object picks one of the four conditions, so the four items share this
        ' handler.
        Dim condiciones As New Dictionary(Of Object, GarantiaCondicion) From {
            {MuyBuenaToolStripMenuItem, GarantiaCondicion.MuyBuena}, {BuenaToolStripMenuItem, GarantiaCondicion.Buena},
            {MediaBuenaToolStripMenuItem, GarantiaCondicion.MediaBuena}, {AcabadaToolStripMenuItem, GarantiaCondicion.Acabada}}
        Try
            If prestamoComenzado Then
                ' Focus decides whose collateral changes: the client's list while its client is
                ' active, else the guarantor's list while a guarantor is selected. A list that is
                ' empty or has no focus changes nothing.
                If garantiaList.Focused And garantiaList.Items.Count > 0 Then
                    If PTent.aContract.isClienteActivated Then
                        cambiarCondicion(condiciones(sender), garantiaList.FocusedItem.Text, curClienteGarantiasTable)
                        ' After the change the list is refilled for the same owner, the client's
                        ' ID here and GaranteID for the guarantor's list.
                        fillGarantia(PTent.aContract.PrestamoRow.ClienteID, garantiaList, False, False)
                    End If
                ElseIf garantiaListGarante.Focused And garantiaListGarante.Items.Count > 0 Then
                    If isGaranteSelected Then
                        cambiarCondicion(condiciones(sender), garantiaListGarante.FocusedItem.Text, curGaranteGarantiasTable)
                        fillGarantia(PTent.aContract.PrestamoRow.GaranteID, garantiaListGarante, True, False)
                    End If
                End If
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub
    ''' <summary>"Seguros": the insurance of the loan being built; its cost goes to txtSeguros.</summary>
    Private Sub lnkSeguros_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSeguros.LinkClicked
        Try
            If Not prestamoComenzado Then
                debugg.handleMessage("Debe comenzar un nuevo Préstamo.")
                Exit Sub
            End If
            ' A new insurance dialog is built for the current contract on each click; only OK
            ' copies its cost into txtSeguros, as currency with the configured decimal places.
            oSeguros = New CoreBase.frmSeguro(PTent.aContract) With {.Owner = PTent}
            If oSeguros.ShowDialog() = DialogResult.OK Then txtSeguros.Text = FormatCurrency(PTent.aContract.curSeguroRow.MontoCosto, oConfig.decimalPlaces)
        Catch ex As Exception
            debugg.debugLog(ex)
        End Try
    End Sub
End Class
