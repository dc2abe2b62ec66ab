' Menu and control event handlers for the loan screen of LoanControl. Most handlers read a loan ID
' from the Text of a ListPrestamos item, look that row up in curPrestamosTable and store it in the
' shared curPrestamoRow field. They then pass the row to PTent.oLoans routines or open a CoreBase
' dialog owned by PTent. Report handlers first copy the selected rows into a fresh table, while
' contact handlers act on the focused item for the loan's client, GaranteID or PrestamoGID.
' Contract handlers write values into curContract only once progLoaded is True, and print handlers
' pass a TipoDeActo value to imprimirContrato. Every handler catches its own exceptions, so a
' failure is logged or reported and the form stays open.
Imports CoreDB
Imports Config
Imports coreTypes
Imports CoreBase
Imports loanBase
Imports Debug



Partial Public Class LoanControl
    Inherits coreCredits

#Region "Control Prestamo"

    ''' <summary>
    ''' Builds the balance-breakdown report for every selected loan in one call, using the
    ''' rptDesglosedeSaldos template and the date from PTent.oLoans.currentDate.
    ''' </summary>
    Private Sub DetallesDeSaldosMenuItem_Click(sender As Object, e As EventArgs) Handles DetallesDeSaldosMenuItem.Click
        ' A new, empty typed table that holds only this report's rows, so the rows loaded in
        ' curPrestamosTable are not touched.
        Dim curPrestamo As New prestamosDS.spPrestamosDataTable
        Dim curPrestamoX As ListViewItem = Nothing
        Try
            For Each curPrestamoX In ListPrestamos.SelectedItems

                ' The list item Text is the loan ID and is used as the lookup key. ImportRow
                ' copies the found row into curPrestamo, leaving the row in curPrestamosTable in
                ' place, so with three loans selected the report table gets three rows.
                curPrestamo.ImportRow(curPrestamosTable.FindByPrestamoID(curPrestamoX.Text))

            Next

            PTent.oLoans.procesarDesgloseSaldosEnPrestamos(curPrestamo, PTent, True, templateFiles.rptDesglosedeSaldos, PTent.oLoans.currentDate, True)

        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Sends a WhatsApp collection message for each selected loan. The balance used in each message
    ''' is worked out fresh for that loan first.
    ''' </summary>
    Private Sub PagoAtrasadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PagoAtrasadoToolStripMenuItem.Click
        Dim str As String


        Try
            If ListPrestamos.SelectedItems.Count = 1 Then

                ' With exactly one item selected, that item is the loan to message.
                str = ListPrestamos.SelectedItems(0).Text

                ' This overwrites the class-level curPrestamoRow. After this handler runs, that
                ' field points to the last loan processed.
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(str)

                ' Each loan gets a new Saldos object, so balances worked out for one loan cannot
                ' carry into another loan's message. calcularSaldo fills this object, and
                ' mensajeDeCobroPorWhatsApp reads it.
                PTent.oSaldos = New Saldos

                ' The balance is worked out at PTent.oLoans.oLoans.currentDate. The report
                ' handlers instead read currentDate from PTent.oLoans.
                PTent.oLoans.oLoans.calcularSaldo(curPrestamoRow, PTent.oLoans.oLoans.currentDate, False, True, PTent.oSaldos, True)

                PTent.oLoans.mensajeDeCobroPorWhatsApp(PTent.oSaldos, Me)

            ElseIf ListPrestamos.SelectedItems.Count > 1 Then

                ' With more than one loan selected, the user must confirm a warning first. It says
                ' WhatsApp has to be installed on this PC and that the PC is busy until all
                ' messages are sent. Answering No returns before the progress bar or any loan is
                ' touched.
                If MsgBox("Si desea enviar múltiples mensajes de WhatsApp desde esta PC debe tener WhatsApp instalado en la PC y no va a poder utilizar la PC hasta que todos los mensajes sean eviados si no desea interrumpir el proceso.  Le recomendamos usar las opciones debajo de Sistema Dedicado si ya ha preparado una PC para este propósito.  ¿Desea proseguir?", MsgBoxStyle.YesNo, "Mensajes por WhatsApp") = MsgBoxResult.No Then
                    Exit Sub
                End If

                ' The bar's maximum equals the number of selected loans, and the value starts at
                ' 0. Each loan adds 1, so with 4 loans the bar reads 4 of 4 after the last
                ' message.
                PTent.statusProgressBar.Maximum = ListPrestamos.SelectedItems.Count

                PTent.statusProgressBar.Value = 0

                Dim curPrestamoX As ListViewItem

                ' Does the same steps as the single-loan case for each selected loan, in the
                ' list's selection order. An exception on one loan jumps to the Catch below, so
                ' later loans get no message and the bar stays where it stopped.
                For Each curPrestamoX In ListPrestamos.SelectedItems

                    str = curPrestamoX.Text

                    curPrestamoRow = curPrestamosTable.FindByPrestamoID(str)

                    PTent.oSaldos = New Saldos

                    PTent.oLoans.oLoans.calcularSaldo(curPrestamoRow, PTent.oLoans.oLoans.currentDate, False, True, PTent.oSaldos, True)

                    PTent.oLoans.mensajeDeCobroPorWhatsApp(PTent.oSaldos, Me)

                    PTent.statusProgressBar.Value += 1
                    ' The loop runs on the UI thread, so Refresh is needed to repaint the progress
                    ' bar between messages.
                    Refresh()

                    ' Waits 1.5 seconds after each message, which also blocks the UI thread. With
                    ' 10 loans the waiting alone adds about 15 seconds.
                    Threading.Thread.Sleep(1500)

                Next

            Else

                ' Reached only when no loan is selected. The user gets a message and nothing is
                ' sent.
                debugg.handleMessage("Debe seleccionar por lo menos un préstamo.")

            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the job dialog for the client of the focused loan, with a new detached spEmpleoRow as
    ''' the record to fill in. This and the following contact handlers use FocusedItem, not the
    ''' selection, so only one loan is affected.
    ''' </summary>
    Private Sub FormaDeIngresoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FormaDeIngresoToolStripMenuItem.Click
        Try
            ' If no list item has focus, reading FocusedItem.Text throws. The Catch below logs it
            ' and no dialog opens.
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            Dim oNewForm As Form

            oNewForm = New CoreBase.frmAddJob(PTent.oConfig, curPrestamoRow.ClienteID, PTent.oLoans.spEmpleoTable.NewspEmpleoRow, False, PTent.oLoans.spParametrosTA.spParametroID(13), PTent.oLoans.oLoans)
            oNewForm.Owner = PTent
            ' ShowDialog is modal, so this handler does not return until the user closes the
            ' dialog.
            oNewForm.ShowDialog()
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the job handler, but opens the address dialog for the loan's client, with a
    ''' new spDireccionesRow and the Entidades.Clientes kind.
    ''' </summary>
    Private Sub DirecciónToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DirecciónToolStripMenuItem.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            Dim oNewForm As Form
            oNewForm = New CoreBase.frmAddAddress(PTent.oConfig, curPrestamoRow.ClienteID, Entidades.Clientes, PTent.oLoans.spDireccionesTable.NewspDireccionesRow, False, PTent.oLoans.oLoans, False)
            oNewForm.Owner = PTent
            oNewForm.ShowDialog()
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the phone contact dialog for the loan's client, with a new spTelefoniaRow.
    ''' </summary>
    Private Sub TeléfonoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TeléfonoToolStripMenuItem.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            Dim oNewForm As Form
            oNewForm = New CoreBase.frmAddContacto(PTent.oConfig, curPrestamoRow.ClienteID, Entidades.Clientes, PTent.oLoans.spTelefoniaTable.NewspTelefoniaRow, False, PTent.oLoans.oLoans)
            oNewForm.Owner = PTent
            oNewForm.ShowDialog()
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the email or social account dialog for the loan's client, with a new spEmailRow.
    ''' </summary>
    Private Sub EmailCuentaSocialToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmailCuentaSocialToolStripMenuItem.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            Dim oNewForm As Form
            oNewForm = New CoreBase.frmAddEmail(PTent.oConfig, curPrestamoRow.ClienteID, Entidades.Clientes, PTent.oLoans.spEmailTable.NewspEmailRow, False, PTent.oLoans.oLoans)
            oNewForm.Owner = PTent
            oNewForm.ShowDialog()
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the references dialog for the loan's client, with a new spReferenciasRow.
    ''' </summary>
    Private Sub ReferenciaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReferenciaToolStripMenuItem.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            Dim oNewForm As Form
            oNewForm = New CoreBase.frmReferencias(PTent.oConfig, curPrestamoRow.ClienteID(), Entidades.Clientes, PTent.oLoans.spReferenciaTable.NewspReferenciasRow, False, PTent.oLoans.oLoans)
            oNewForm.Owner = PTent
            oNewForm.ShowDialog()
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Handlers 53 to 57 repeat the client dialogs for the loan's GaranteID, still passing
    ''' Entidades.Clientes as the entity kind. This one opens the address dialog.
    ''' </summary>
    Private Sub ToolStripMenuItem53_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem53.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            ' A loan with no guarantor does nothing at all and shows no message to the user.
            If curPrestamoRow.IsGaranteIDNull = False Then
                Dim oNewForm As Form
                oNewForm = New CoreBase.frmAddAddress(PTent.oConfig, curPrestamoRow.GaranteID, Entidades.Clientes, PTent.oLoans.spDireccionesTable.NewspDireccionesRow, False, PTent.oLoans.oLoans, False)
                oNewForm.Owner = PTent
                oNewForm.ShowDialog()
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Guarantor phone contact dialog. It is skipped when GaranteID is null.
    ''' </summary>
    Private Sub ToolStripMenuItem54_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem54.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If curPrestamoRow.IsGaranteIDNull = False Then
                Dim oNewForm As Form
                oNewForm = New CoreBase.frmAddContacto(PTent.oConfig, curPrestamoRow.GaranteID, Entidades.Clientes, PTent.oLoans.spTelefoniaTable.NewspTelefoniaRow, False, PTent.oLoans.oLoans)
                oNewForm.Owner = PTent
                oNewForm.ShowDialog()
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Guarantor email dialog. It is skipped when GaranteID is null.
    ''' </summary>
    Private Sub ToolStripMenuItem55_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem55.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If curPrestamoRow.IsGaranteIDNull = False Then
                Dim oNewForm As Form
                oNewForm = New CoreBase.frmAddEmail(PTent.oConfig, curPrestamoRow.GaranteID, Entidades.Clientes, PTent.oLoans.spEmailTable.NewspEmailRow, False, PTent.oLoans.oLoans)
                oNewForm.Owner = PTent
                oNewForm.ShowDialog()
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Guarantor job dialog, with the same extra arguments as the client job dialog.
    ''' </summary>
    Private Sub ToolStripMenuItem56_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem56.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If curPrestamoRow.IsGaranteIDNull = False Then
                Dim oNewForm As Form
                oNewForm = New CoreBase.frmAddJob(PTent.oConfig, curPrestamoRow.GaranteID, PTent.oLoans.spEmpleoTable.NewspEmpleoRow, False, PTent.oLoans.spParametrosTA.spParametroID(13), PTent.oLoans.oLoans)
                oNewForm.Owner = PTent
                oNewForm.ShowDialog()
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub ToolStripMenuItem57_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem57.Click
        ' garante - Referencias
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If curPrestamoRow.IsGaranteIDNull = False Then
                Dim oNewForm As Form
                oNewForm = New CoreBase.frmReferencias(PTent.oConfig, curPrestamoRow.GaranteID, Entidades.Clientes, PTent.oLoans.spReferenciaTable.NewspReferenciasRow, False, PTent.oLoans.oLoans)
                oNewForm.Owner = PTent
                oNewForm.ShowDialog()
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Handlers 65 to 69 repeat the same five dialogs keyed by the loan's PrestamoGID instead. They
    ''' do nothing when that column is null. This one opens the address dialog.
    ''' </summary>
    Private Sub ToolStripMenuItem65_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem65.Click

        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If curPrestamoRow.IsPrestamoGIDNull = False Then
                Dim oNewForm As Form
                oNewForm = New CoreBase.frmAddAddress(PTent.oConfig, curPrestamoRow.PrestamoGID, Entidades.Clientes, PTent.oLoans.spDireccionesTable.NewspDireccionesRow, False, PTent.oLoans.oLoans, False)
                oNewForm.Owner = PTent
                oNewForm.ShowDialog()
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' PrestamoGID phone contact dialog.
    ''' </summary>
    Private Sub ToolStripMenuItem66_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem66.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If curPrestamoRow.IsPrestamoGIDNull = False Then
                Dim oNewForm As Form
                oNewForm = New CoreBase.frmAddContacto(PTent.oConfig, curPrestamoRow.PrestamoGID, Entidades.Clientes, PTent.oLoans.spTelefoniaTable.NewspTelefoniaRow, False, PTent.oLoans.oLoans)
                oNewForm.Owner = PTent
                oNewForm.ShowDialog()
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' PrestamoGID email dialog.
    ''' </summary>
    Private Sub ToolStripMenuItem67_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem67.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If curPrestamoRow.IsPrestamoGIDNull = False Then
                Dim oNewForm As Form
                oNewForm = New CoreBase.frmAddEmail(PTent.oConfig, curPrestamoRow.PrestamoGID, Entidades.Clientes, PTent.oLoans.spEmailTable.NewspEmailRow, False, PTent.oLoans.oLoans)
                oNewForm.Owner = PTent
                oNewForm.ShowDialog()
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' PrestamoGID job dialog.
    ''' </summary>
    Private Sub ToolStripMenuItem68_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem68.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If curPrestamoRow.IsPrestamoGIDNull = False Then
                Dim oNewForm As Form
                oNewForm = New CoreBase.frmAddJob(PTent.oConfig, curPrestamoRow.PrestamoGID, PTent.oLoans.spEmpleoTable.NewspEmpleoRow, False, PTent.oLoans.spParametrosTA.spParametroID(13), PTent.oLoans.oLoans)
                oNewForm.Owner = PTent
                oNewForm.ShowDialog()
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' PrestamoGID references dialog.
    ''' </summary>
    Private Sub ToolStripMenuItem69_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem69.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If curPrestamoRow.IsPrestamoGIDNull = False Then
                Dim oNewForm As Form
                oNewForm = New CoreBase.frmReferencias(PTent.oConfig, curPrestamoRow.PrestamoGID, Entidades.Clientes, PTent.oLoans.spReferenciaTable.NewspReferenciasRow, False, PTent.oLoans.oLoans)
                oNewForm.Owner = PTent
                oNewForm.ShowDialog()
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a loan statement for all selected loans, collected into a fresh table as in the
    ''' balance-breakdown handler.
    ''' </summary>
    Private Sub EstadoDePréstamoYDesgloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EstadoDePréstamoYDesgloseToolStripMenuItem.Click
        Dim curPrestamo As New prestamosDS.spPrestamosDataTable
        Dim curPrestamoX As ListViewItem = Nothing
        Try
            For Each curPrestamoX In ListPrestamos.SelectedItems

                curPrestamo.ImportRow(curPrestamosTable.FindByPrestamoID(curPrestamoX.Text))

            Next
            ' Yes uses the rptestadodecuentacliente template with the last argument True. No uses
            ' the CarteraConDesglose template with the last argument False. In both cases the same
            ' rows and date are passed.
            If MsgBox("Enviar por Email", MsgBoxStyle.YesNo, "Estado de Préstamo") = MsgBoxResult.Yes Then
                PTent.oLoans.procesarEstadoDePrestamos(curPrestamo, PTent, True, templateFiles.rptestadodecuentacliente, PTent.oLoans.currentDate, True)
            Else
                PTent.oLoans.procesarEstadoDePrestamos(curPrestamo, PTent, True, templateFiles.CarteraConDesglose, PTent.oLoans.currentDate, False)
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub
#End Region

#Region "Contrato..."
    ''' <summary>
    ''' Does nothing until progLoaded is True. After that, the checkbox state must be stored in
    ''' curContract.implementarImpuesto before recalcularLosPagos runs, so the recalculated payments
    ''' use the new tax setting.
    ''' </summary>
    Private Sub chkIVA_Click(sender As Object, e As EventArgs) Handles chkIVA.Click
        Try
            If progLoaded = True Then
                curContract.implementarImpuesto = chkIVA.Checked
                recalcularLosPagos(True)

            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try

    End Sub

#End Region

    Private Sub TabPrestamos_Enter(sender As Object, e As EventArgs) Handles TabPrestamos.Enter
        Try
            If Not IsNothing(PTent) Then
                ' Sets the status log to a fixed height of 175 whenever this tab is entered. This
                ' is skipped when PTent is Nothing.
                PTent.txtStatusLog.Height = 175
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' The disbursement text is copied into curContract only when the field loses focus, and only
    ''' once progLoaded and prestamoComenzado are both True. An edit made before a loan is started
    ''' is not stored by this handler.
    ''' </summary>
    Private Sub txtDesembolsoTrans_LostFocus(sender As Object, e As EventArgs) Handles txtDesembolsoTrans.LostFocus
        Try
            If progLoaded = True Then
                If prestamoComenzado = True Then
                    curContract.curDesembolsoTrans = txtDesembolsoTrans.Text
                End If
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try

    End Sub

#Region "Imprimir documentos"


    ''' <summary>
    ''' Each print handler below passes one TipoDeActo value to imprimirContrato. The numbers at the
    ''' end of the menu item names do not follow the document order, so go by the Handles clause and
    ''' the enum value when changing a mapping.
    ''' </summary>
    Private Sub ActoPersonalizadoCincoToolStripMenuItem45_Click(sender As Object, e As EventArgs) Handles ActoPersonalizadoCincoToolStripMenuItem45.Click
        Try
            imprimirContrato(TipoDeActo.ActoPersonalizadoCinco)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub ActoPersonalizadoCuatroToolStripMenuItem44_Click(sender As Object, e As EventArgs) Handles ActoPersonalizadoCuatroToolStripMenuItem44.Click
        Try
            imprimirContrato(TipoDeActo.ActoPersonalizadoCuatro)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try

    End Sub

    Private Sub ActoPersonalizadoDosToolStripMenuItem45_Click(sender As Object, e As EventArgs) Handles ActoPersonalizadoDosToolStripMenuItem45.Click
        Try
            imprimirContrato(TipoDeActo.ActoPersonalizadoDos)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try

    End Sub

    Private Sub ActoPersonalizadoUnoToolStripMenuItem44_Click(sender As Object, e As EventArgs) Handles ActoPersonalizadoUnoToolStripMenuItem44.Click
        Try
            imprimirContrato(TipoDeActo.ActoPersonalizadoUno)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub ActoPersonalizadoTresToolStripMenuItem46_Click(sender As Object, e As EventArgs) Handles ActoPersonalizadoTresToolStripMenuItem46.Click
        Try
            imprimirContrato(TipoDeActo.ActoPersonalizadoTres)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try

    End Sub


    ''' <summary>
    ''' Contract templates one to three, mapped in the same way as the acts above.
    ''' </summary>
    Private Sub ContratoPersonalizadoUnoToolStripMenuItem44_Click(sender As Object, e As EventArgs) Handles ContratoPersonalizadoUnoToolStripMenuItem44.Click
        Try
            imprimirContrato(TipoDeActo.ContratoPersonalizadoUno)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub ContratoPersonalizadoDosToolStripMenuItem45_Click(sender As Object, e As EventArgs) Handles ContratoPersonalizadoDosToolStripMenuItem45.Click
        Try
            imprimirContrato(TipoDeActo.ContratoPersonalizadoDos)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try

    End Sub

    Private Sub contratoPersonalizadoTresToolStripMenuItem46_Click(sender As Object, e As EventArgs) Handles contratoPersonalizadoTresToolStripMenuItem46.Click
        Try
            imprimirContrato(TipoDeActo.ContratoPersonalizadoTres)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try


    End Sub

    ''' <summary>
    ''' Custom document templates one to three. Their menu item names all end in 44, but each passes
    ''' a different enum value.
    ''' </summary>
    Private Sub DocumentoPersonalizadoToolStripMenuItem44_Click(sender As Object, e As EventArgs) Handles DocumentoPersonalizadoToolStripMenuItem44.Click
        Try
            imprimirContrato(TipoDeActo.DocumentoPersonalizadoUno)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try

    End Sub

    Private Sub DocumentoPersonalizadoDosToolStripMenuItem44_Click(sender As Object, e As EventArgs) Handles DocumentoPersonalizadoDosToolStripMenuItem44.Click
        Try
            imprimirContrato(TipoDeActo.DocumentoPersonalizadoDos)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try


    End Sub

    Private Sub DocumentoPersonalizadoTresToolStripMenuItem44_Click(sender As Object, e As EventArgs) Handles DocumentoPersonalizadoTresToolStripMenuItem44.Click
        Try
            imprimirContrato(TipoDeActo.DocumentoPersonalizadoTres)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Adjusts the formula menu for Incurrimiento.Arrendamiento.
    ''' </summary>
    Private Sub ArrendamientoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ArrendamientoToolStripMenuItem.Click
        Try
            adjustFormulaMenu(Incurrimiento.Arrendamiento, True)
        Catch ex As Exception
            ' Unlike the other handlers, this one does not write the exception to debugLog. Only
            ' its message text is shown through handleMessage.
            debugg.handleMessage(ex.Message)
        End Try
    End Sub

End Class
