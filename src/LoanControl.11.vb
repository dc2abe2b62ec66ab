' Event handlers and helpers for a loan-entry screen: they format the amount and interest boxes as
' focus moves, start the term calculation, change the state or condition of collateral items in
' the client and guarantor lists, open the collateral dialog, and suspend or reset the loan being
' entered. The context-menu handlers share one flow: they check that a loan is started, pick
' whichever collateral list has focus, pass the focused item's text as the collateral ID to
' cambiarEstado or cambiarCondicion, and then call fillGarantia with that owner's ID and list. The
' cached tables curClienteGarantiasTable and curGaranteGarantiasTable are replaced after the
' collateral dialog closes. The state helpers look rows up in these tables. clearFields sets the
' thread culture that later FormatCurrency calls use.
Imports ProBase
Imports Microsoft.VisualBasic.FileIO
Imports coreTypes
Imports Debug
Imports CoreDB
Imports CoreBase
Imports Config
Imports PresTion
Imports DocPortes
Imports System.Globalization
Partial Public Class LoanControl
    Inherits coreCredits


    ''' <summary>
    ''' Reformats the total as currency only when oConfig.toDecimal's output parses to a positive
    ''' Decimal. Empty, zero, negative or unparseable text is left exactly as typed. For example,
    ''' "1500" with two decimal places under an en-US culture becomes "$1,500.00".
    ''' </summary>
    Private Sub txtMontoTotal_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMontoTotal.LostFocus
        Dim curMontoTotal As Decimal = 0
        Try

            ' In VB, comparing a String with Nothing treats Nothing as the empty string, so this
            ' first test rejects an empty box.
            If txtMontoTotal.Text <> Nothing AndAlso Decimal.TryParse(oConfig.toDecimal(txtMontoTotal.Text, False, False), curMontoTotal) AndAlso curMontoTotal > 0 Then
                txtMontoTotal.Text = FormatCurrency(curMontoTotal, oConfig.decimalPlaces)
            End If

        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the completedTermsCalculation event fires and enables saving. The insurance cost
    ''' is written only if lnkSeguros was already enabled before this call, so the first completion
    ''' after clearFields only turns the link on. Any exception is caught and dropped without
    ''' logging.
    ''' </summary>
    Private Sub completedTermCalculations() Handles Me.completedTermsCalculation
        Try
            SaveToolStripButton.Enabled = True
            If lnkSeguros.Enabled AndAlso PTent.aContract.curSeguroRow IsNot Nothing Then
                txtSeguros.Text = FormatCurrency(PTent.aContract.curSeguroRow.MontoCosto, oConfig.decimalPlaces)
            End If
            lnkSeguros.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Under Mono a list refilled with fewer rows keeps the row it last hot-tracked and reads it when
    ''' the pointer then moves where there is no row (after raising MouseMove), so hot tracking is on
    ''' only while the pointer is over a row.
    ''' </summary>
    Private Sub listas_MouseMove(sender As Object, e As MouseEventArgs) Handles ListCuotas.MouseMove, ListPrestamos.MouseMove, garantiaListGarante.MouseMove, listCuotasNuevas.MouseMove, garantiaList.MouseMove
        ' One handler serves all five lists, so the sender is converted to ListView implicitly
        ' rather than tied to a single control.
        Dim lista As ListView = sender
        lista.HotTracking = lista.GetItemAt(e.X, e.Y) IsNot Nothing
    End Sub

    Private Sub lnkCalcular_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkCalcular.LinkClicked
        Try
            ' The colon puts both calls on one statement line. If calculateTerms throws,
            ' distributeCuotasNuevas is skipped and the exception is logged.
            calculateTerms(PTent.oLoans.oLoans, txtMontoAprobado.Text, txtCostoDeCierre.Text, txtIntereses.Text, True, txtTermino.Text, txtCuotas.Text, txtGraciaMoratoriaCuota.Text, txtMontoPrestamo.Text, txtPagos.Text, txtMontoTotal.Text, txtGraciaMoratoria.Text, txtMontoMesMoratorio.Text, txtPorcentageMoratorio.Text, txtMontoCuotaMoratoria.Text) : distributeCuotasNuevas()
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the new state through the stored procedure first, then mirrors it on the cached row.
    ''' AcceptChanges marks that row unchanged, since the database already holds the value. A
    ''' non-numeric ID makes CType throw before anything is written. An ID missing from the table
    ''' leaves the database updated but makes the row assignment throw, and both cases are logged.
    ''' </summary>
    Private Sub cambiarEstado(ByVal estado As EstadoDeGarantia, ByVal garantiaID As String, ByRef curGarantiasTable As prestamosDS.spGarantiasDataTable)
        Try

            PTent.oLoans.spGarantiasTA.spGarantiaUpdateEstado(estado, CType(garantiaID, Int64))
            PTent.oLoans.spGarantiasRow = curGarantiasTable.FindByGarantiaID(CType(garantiaID, Int64))
            PTent.oLoans.spGarantiasRow.Estado = estado
            curGarantiasTable.AcceptChanges()

        Catch ex As Exception
            debugLog(ex, Config.curConf.displayMessages)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the condition on the cached row, calls AcceptChanges, and only then passes that row to
    ''' the adapter's Update. The ID arrives already converted to Int64 by the caller.
    ''' </summary>
    Private Sub cambiarCondicion(ByVal condicion As GarantiaCondicion, ByVal garantiaID As Int64, ByRef curGarantiasTable As prestamosDS.spGarantiasDataTable)
        Try

            PTent.oLoans.spGarantiasRow = curGarantiasTable.FindByGarantiaID(garantiaID)
            PTent.oLoans.spGarantiasRow.Condicion = condicion
            curGarantiasTable.AcceptChanges()
            PTent.oLoans.spGarantiasTA.Update(PTent.oLoans.spGarantiasRow)

        Catch ex As Exception
            debugLog(ex, Config.curConf.displayMessages)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only once a loan is started. The client list is tested first, so if it has focus and
    ''' items the guarantor branch is never reached. Each list also needs its owner active: an
    ''' activated client, or a selected guarantor. And evaluates both operands here, unlike AndAlso.
    ''' </summary>
    Private Sub ActivaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActivaToolStripMenuItem.Click
        Try
            If prestamoComenzado Then
                If garantiaList.Focused And garantiaList.Items.Count > 0 Then
                    If PTent.aContract.isClienteActivated Then
                        ' The focused item's first-column text is taken as the collateral ID.
                        ' After the update, fillGarantia is called with the same owner and list so
                        ' the change shows.
                        cambiarEstado(EstadoDeGarantia.Activa, garantiaList.FocusedItem.Text, curClienteGarantiasTable)
                        fillGarantia(PTent.aContract.PrestamoRow.ClienteID, garantiaList, False, False)
                    End If
                ElseIf garantiaListGarante.Focused And garantiaListGarante.Items.Count > 0 Then
                    If isGaranteSelected Then
                        cambiarEstado(EstadoDeGarantia.Activa, garantiaListGarante.FocusedItem.Text, curGaranteGarantiasTable)
                        fillGarantia(PTent.aContract.PrestamoRow.GaranteID, garantiaListGarante, True, False)
                    End If
                End If
            End If
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as ActivaToolStripMenuItem_Click, but it writes EstadoDeGarantia.Inactiva.
    ''' </summary>
    Private Sub InactivaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InactivaToolStripMenuItem.Click
        Try
            If prestamoComenzado Then
                If garantiaList.Focused And garantiaList.Items.Count > 0 Then
                    If PTent.aContract.isClienteActivated Then
                        cambiarEstado(EstadoDeGarantia.Inactiva, garantiaList.FocusedItem.Text, curClienteGarantiasTable)
                        fillGarantia(PTent.aContract.PrestamoRow.ClienteID, garantiaList, False, False)
                    End If
                ElseIf garantiaListGarante.Focused And garantiaListGarante.Items.Count > 0 Then
                    If isGaranteSelected Then
                        cambiarEstado(EstadoDeGarantia.Inactiva, garantiaListGarante.FocusedItem.Text, curGaranteGarantiasTable)
                        fillGarantia(PTent.aContract.PrestamoRow.GaranteID, garantiaListGarante, True, False)
                    End If
                End If
            End If
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as ActivaToolStripMenuItem_Click, but it writes EstadoDeGarantia.en_Garantia.
    ''' </summary>
    Private Sub EnGarantíaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnGarantíaToolStripMenuItem.Click
        Try
            If prestamoComenzado Then
                If garantiaList.Focused And garantiaList.Items.Count > 0 Then
                    If PTent.aContract.isClienteActivated Then
                        cambiarEstado(EstadoDeGarantia.en_Garantia, garantiaList.FocusedItem.Text, curClienteGarantiasTable)
                        fillGarantia(PTent.aContract.PrestamoRow.ClienteID, garantiaList, False, False)
                    End If
                ElseIf garantiaListGarante.Focused And garantiaListGarante.Items.Count > 0 Then
                    If isGaranteSelected Then
                        cambiarEstado(EstadoDeGarantia.en_Garantia, garantiaListGarante.FocusedItem.Text, curGaranteGarantiasTable)
                        fillGarantia(PTent.aContract.PrestamoRow.GaranteID, garantiaListGarante, True, False)
                    End If
                End If
            End If
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as ActivaToolStripMenuItem_Click, but it writes EstadoDeGarantia.Embargada.
    ''' </summary>
    Private Sub EmbargadaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmbargadaToolStripMenuItem.Click
        Try
            If prestamoComenzado Then
                If garantiaList.Focused And garantiaList.Items.Count > 0 Then
                    If PTent.aContract.isClienteActivated Then
                        cambiarEstado(EstadoDeGarantia.Embargada, garantiaList.FocusedItem.Text, curClienteGarantiasTable)
                        fillGarantia(PTent.aContract.PrestamoRow.ClienteID, garantiaList, False, False)
                    End If
                ElseIf garantiaListGarante.Focused And garantiaListGarante.Items.Count > 0 Then
                    If isGaranteSelected Then
                        cambiarEstado(EstadoDeGarantia.Embargada, garantiaListGarante.FocusedItem.Text, curGaranteGarantiasTable)
                        fillGarantia(PTent.aContract.PrestamoRow.GaranteID, garantiaListGarante, True, False)
                    End If
                End If
            End If
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as ActivaToolStripMenuItem_Click, but it writes EstadoDeGarantia.Subastada.
    ''' </summary>
    Private Sub SubastadaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SubastadaToolStripMenuItem.Click
        Try
            If prestamoComenzado Then
                If garantiaList.Focused And garantiaList.Items.Count > 0 Then
                    If PTent.aContract.isClienteActivated Then
                        cambiarEstado(EstadoDeGarantia.Subastada, garantiaList.FocusedItem.Text, curClienteGarantiasTable)
                        fillGarantia(PTent.aContract.PrestamoRow.ClienteID, garantiaList, False, False)
                    End If
                ElseIf garantiaListGarante.Focused And garantiaListGarante.Items.Count > 0 Then
                    If isGaranteSelected Then
                        cambiarEstado(EstadoDeGarantia.Subastada, garantiaListGarante.FocusedItem.Text, curGaranteGarantiasTable)
                        fillGarantia(PTent.aContract.PrestamoRow.GaranteID, garantiaListGarante, True, False)
                    End If
                End If
            End If
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same gating as the state handlers, but it changes the condition through cambiarCondicion
    ''' instead of the state.
    ''' </summary>
    Private Sub ExcelenteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExcelenteToolStripMenuItem.Click
        Try
            If prestamoComenzado Then
                If garantiaList.Focused And garantiaList.Items.Count > 0 Then
                    If PTent.aContract.isClienteActivated Then
                        ' The item text is passed to an Int64 parameter, so VB converts it
                        ' implicitly. Non-numeric text throws here and is logged by the Catch
                        ' below.
                        cambiarCondicion(GarantiaCondicion.Excelente, garantiaList.FocusedItem.Text, curClienteGarantiasTable)
                        fillGarantia(PTent.aContract.PrestamoRow.ClienteID, garantiaList, False, False)
                    End If
                ElseIf garantiaListGarante.Focused And garantiaListGarante.Items.Count > 0 Then
                    If isGaranteSelected Then
                        cambiarCondicion(GarantiaCondicion.Excelente, garantiaListGarante.FocusedItem.Text, curGaranteGarantiasTable)
                        fillGarantia(PTent.aContract.PrestamoRow.GaranteID, garantiaListGarante, True, False)
                    End If
                End If
            End If
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the collateral dialog modally for the client profile. After it closes, the dialog's
    ''' table becomes the client's cached table, so later state and condition changes look rows up
    ''' in the data the dialog left.
    ''' </summary>
    Private Sub lnkGarantiasDeCliente_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkGarantiasDeCliente.LinkClicked
        Dim garForm As ProBase.frmGarantiaPro = Nothing
        Try
            If prestamoComenzado AndAlso PTent.aContract.isClienteActivated Then
                garForm = New ProBase.frmGarantiaPro(PTent.aContract.PrestamoRow, PTent, tipoDePerfil.Cliente)
                garForm.Owner = PTent
                garForm.ShowDialog()
                ' Must run before fillGarantia and before any later cambiarEstado call that
                ' searches curClienteGarantiasTable.
                curClienteGarantiasTable = garForm.curGarantiasTable
                fillGarantia(PTent.aContract.PrestamoRow.ClienteID, garantiaList, False, False)

            End If
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        Finally
            ' The cleanup condition is evaluated again instead of testing garForm. The inner Try
            ' keeps an exception from destroy, such as one on a form that was never created, from
            ' leaving the Finally block.
            Try
                If prestamoComenzado And PTent.aContract.isClienteActivated Then
                    garForm.destroy()
                End If
            Catch ex As Exception
                debugLog(ex, True, Nothing)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Guarantor counterpart of lnkGarantiasDeCliente_LinkClicked. It uses the Garante profile,
    ''' GaranteID and curGaranteGarantiasTable, and requires isGaranteSelected instead of an
    ''' activated client.
    ''' </summary>
    Private Sub lnkGaratiasDeGarante_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkGaratiasDeGarante.LinkClicked
        Dim garForm As ProBase.frmGarantiaPro = Nothing
        Try
            If prestamoComenzado AndAlso isGaranteSelected Then
                garForm = New ProBase.frmGarantiaPro(PTent.aContract.PrestamoRow, PTent, tipoDePerfil.Garante)
                garForm.Owner = PTent
                garForm.ShowDialog()
                curGaranteGarantiasTable = garForm.curGarantiasTable
                fillGarantia(PTent.aContract.PrestamoRow.GaranteID, garantiaListGarante, True, False)
            End If
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        Finally

            Try
                If prestamoComenzado And isGaranteSelected Then
                    garForm.destroy()
                End If
            Catch ex As Exception
                ' Unlike the client handler, this cleanup failure is shown only when the
                ' configuration's displayMessages allows it.
                debugLog(ex, Config.curConf.displayMessages, Nothing)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The box shows a "%" suffix only while unfocused. It is removed here so the user edits the
    ''' bare number, and txtIntereses_LostFocus adds it back.
    ''' </summary>
    Private Sub txtIntereses_GotFocus(sender As Object, e As EventArgs) Handles txtIntereses.GotFocus
        Try
            txtIntereses.Text = txtIntereses.Text.Replace("%", "")
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Once progLoaded is set, Enter or Tab in the interest box moves focus to the closing-cost
    ''' box.
    ''' </summary>
    Private Sub txtIntereses_KeyDown(sender As Object, e As KeyEventArgs) Handles txtIntereses.KeyDown
        Try
            If progLoaded AndAlso (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab) Then
                Me.txtCostoDeCierre.Focus()
            End If
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' For example, "12.5" becomes "12.5%", stores 12.5 as the default interest and recalculates
    ''' the payments. Text that does not parse stays as typed, and TryParse leaves curInterés at 0,
    ''' so the default interest is then set to 0.
    ''' </summary>
    Private Sub txtIntereses_LostFocus(sender As Object, e As EventArgs) Handles txtIntereses.LostFocus
        Dim curInterés As Decimal = 0
        Try

            If Decimal.TryParse(txtIntereses.Text, curInterés) Then
                txtIntereses.Text &= "%"
            End If

            ' Runs whether or not parsing succeeded, so the stored default always follows the last
            ' value left in the box.
            oConfig.InteresPredeterminado = curInterés

            Me.recalcularLosPagos(True)

        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Only acts on a started loan. For a credit application, it first marks the application
    ''' Suspendido in the database, keeping its existing date and ID. It then turns the started flag
    ''' off, disables the client and guarantor buttons and clears the form.
    ''' </summary>
    Public Sub suspenderPrestamo()
        Try
            If prestamoComenzado Then
                If curTipoDeGestion = tipoDeGestion.SolicitudACrédito AndAlso Not PTent.aContract Is Nothing Then
                    PTent.aContract.oCoreData.spSolicitudesTA.spSolicitudUpdateStatus(SolicitudStatus.Suspendido, PTent.aContract.SolicitudRow.Fecha, PTent.aContract.SolicitudRow.SolicitudID)
                End If
                prestamoComenzado = False
                ClienteToolStripButton.Enabled = False
                GaranteToolStripButton.Enabled = False
                Me.clearFields()

                ' The message reads PrestamoID from the contract after clearFields. In the code
                ' shown, clearFields resets controls and flags but does not touch PTent.aContract,
                ' so the ID is still available.
                PTent.statusText.Text = "El Préstamo " & PTent.aContract.PrestamoRow.PrestamoID & " ha sido suspendido y este código de Préstamo va a estar disponible para ser gestionado luego."

            End If
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the screen to its empty state. Manual code entry is off and the loan-type, branch
    ''' and currency selectors are enabled. Save, notary, witnesses, suspend, the guarantor box and
    ''' client collateral are disabled, and the collateral and installment lists are emptied.
    ''' </summary>
    Private Sub clearFields()
        Try
            isCodigoManual = False
            lnkCodigoDePrestamo.Enabled = True
            prestamoBox.Text = "Préstamo"
            TerminosBox.Text = "Términos"
            GarantiaClienteBox.Text = "Bienes en Garantías del " & curConf.curConsumidor
            GarantiaGaranteBox.Text = "Bienes en Garantía del garante"

            SaveToolStripButton.Enabled = False
            cbxNotario.Enabled = False

            cbxTestigoPrimero.Enabled = False
            cbxTestigoSegundo.Enabled = False

            SuspenderToolStripButton.Enabled = False

            garantiaList.Items.Clear()
            garantiaListGarante.Items.Clear()

            GarantiaGaranteBox.Enabled = False
            lnkGarantiasDeCliente.Enabled = False
            isGaranteSelected = False

            listCuotasNuevas.Items.Clear()
            cuotasNuevasBox.Text = "Cuotas"

            txtSeguros.Text = Nothing

            ' Unlike the other boxes, the grace-period field is reset to 0 rather than emptied,
            ' and the integer becomes the text "0".
            txtGraciaMoratoria.Text = 0
            Me.txtCostoDeCierre.Text = Nothing
            txtIntereses.Text = Nothing
            txtCuotas.Text = Nothing
            txtMontoAprobado.Text = Nothing
            txtMontoPrestamo.Text = Nothing
            txtMontoTotal.Text = Nothing
            txtPagos.Text = Nothing
            txtTermino.Text = Nothing
            Me.txtMontoMesMoratorio.Text = Nothing
            cbxTipoDePrestamo.Enabled = True
            cbxSucursal.Enabled = True
            Me.txtDesembolsoTrans.Text = Nothing
            Me.lnkMoneda.Enabled = True
            ' The thread culture is built from the configured currency, so every later
            ' FormatCurrency on this thread, including the total and insurance fields, uses its
            ' symbol and separators. It must be set before the next line.
            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(oConfig.curMoneda)
            ' FormatCurrency(0, 0) gives the symbol with a bare zero. Removing the "0" leaves only
            ' the symbol and its spacing, for example "$" under en-US, which is appended after the
            ' currency name from getMonedaFromCultureInfo.
            lnkMoneda.Text = Config.curConf.getMonedaFromCultureInfo(oConfig.curMoneda, 2D) & " " & FormatCurrency(0, 0).Replace("0", "")

        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

End Class
