' Event handlers for the loan screen's buttons, links and context menus. Most of them read the
' focused or selected row of ListPrestamos or ListCuotas, find the matching row in
' curPrestamosTable and pass it to PTent.oLoans or to a modal dialog owned by PTent. Several
' handlers act only when progLoaded is set, and some also need prestamoComenzado; otherwise they
' return or show a message. Handlers reuse the shared curPrestamoRow field, so after any of them
' runs it points at the last loan looked up. Errors are sent to debugLog, or shown with
' handleMessage in the formula and co-debtor handlers.
Option Strict Off
Option Explicit On

Imports CoreDB
Imports Debug.debugg
Imports coreTech
Imports CoreBase
Imports loanBase
Imports ProBase
Imports coreTypes
Imports System.ComponentModel    ' for cancel Event arguments 10/2016
Imports System.Threading         ' threading TimerCallback delegate 10/2016


Partial Public Class LoanControl
    Inherits coreCredits

    ''' <summary>
    ''' Starts WhatsApp follow-ups for every loan in curPrestamosTable on a background thread, so
    ''' the UI stays responsive while the progress bar, sized to the table's row count, is filled.
    ''' IsBackground lets the application close without waiting for the thread. The thread holds its
    ''' own reference to the Seguimientos instance through the delegate, so clearing
    ''' PTent.oSeguimientos in Finally does not stop the work.
    ''' </summary>
    Private Sub SeguimientosPorWhatsAppToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SeguimientosPorWhatsAppToolStripMenuItem.Click
        Try
            PTent.InformesToolStripMenuItem.HideDropDown()
            If progLoaded Then
                PTent.oSeguimientos = New DocPortes.Seguimientos(PTent, PTent.nombreEmpresa)
                PTent.statusProgressBar.Value = 0
                PTent.statusProgressBar.Maximum = curPrestamosTable.Count
                PTent.statusProgressBar.Visible = True
                PTent.oSeguimientos.curPrestamoTable = curPrestamosTable
                seguimientosThread = New Thread(AddressOf PTent.oSeguimientos.procesarSeguimientosWhatsApp)
                seguimientosThread.IsBackground = True
                seguimientosThread.Start()
            End If

        Catch ex As Exception
            debugLog(ex)
            Try
                ' Hides the progress bar only on failure, in its own Try so that a second error
                ' here cannot escape the handler.
                PTent.statusProgressBar.Visible = False
            Catch

            End Try
        Finally
            Try
                PTent.oSeguimientos = Nothing
            Catch ex As Exception

            End Try
        End Try
    End Sub

    Private Sub lblInteres_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblInteres.LinkClicked
        Try
            ' Opens the variable interest dialog for the loan held in curContract, not for the
            ' list selection. Close after ShowDialog runs once the modal dialog returns.
            With New frmInteresVariable(PTent, PTent.oLoans.oLoans, curContract.PrestamoRow.PrestamoID, False)
                .Owner = PTent
                .ShowDialog()
                .Close()
            End With
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the first tab and swaps the button colours. The colours are copied from the
    ''' btnOnColor and btnOffColor swatch controls, so restyling those controls restyles both
    ''' buttons.
    ''' </summary>
    Private Sub btnManejarPrestamos_Click(sender As Object, e As EventArgs) Handles btnManejarPrestamos.Click
        Try
            TabLoanTech.SelectedIndex = 0
            Me.btnManejarPrestamos.BackColor = Me.btnOnColor.BackColor
            Me.btnGestionarPrestamos.BackColor = Me.btnOffColor.BackColor
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    Private Sub btnGestionarPrestamos_Click(sender As Object, e As EventArgs) Handles btnGestionarPrestamos.Click
        Try
            TabLoanTech.SelectedIndex = 1
            Me.btnGestionarPrestamos.BackColor = Me.btnOnColor.BackColor
            Me.btnManejarPrestamos.BackColor = Me.btnOffColor.BackColor
            ' Clears the status label when switching to the second tab so that a message from the
            ' first tab does not linger.
            lblstatus.Text = ""
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub


    Private Sub ContextMenuPrestamos_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuPrestamos.Opening
    End Sub

    Private Sub lnkDetallesDeSaldos_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkDetallesDeSaldos.LinkClicked
        Try
            detallesDeSaldos()
        Catch ex As Exception
            debugLog(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick a disbursement method for a loan being created. Only a user whose role is
    ''' Gerente gets the edit group and the load-all link enabled.
    ''' </summary>
    Private Sub lnkFormaDesembolso_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkFormaDesembolso.LinkClicked
        Try
            If progLoaded Then
                If prestamoComenzado Then
                    With New frmTipoDeCobros(PTent, PTent.oLoans, True)
                        If PTent.oConfig.curEmpleadoCargo = RecursoRol.Gerente Then
                            .editGroupBx.Enabled = True
                            .lnkCargarTodos.Enabled = True
                        Else
                            .editGroupBx.Enabled = False
                            .lnkCargarTodos.Enabled = False
                        End If
                        .Owner = PTent
                        .StartPosition = FormStartPosition.CenterParent
                        .ShowDialog()
                        ' The contract and link text change only when the dialog reports a
                        ' selection, so a cancelled dialog leaves the current method in place.
                        If .tipoSeleccionado Then
                            Me.txtDesembolsoTrans.Visible = PTent.oLoans.spTipoDeCobroRow.anotarTransaccion
                            curContract.curTipoDeDesembolsoID = PTent.oLoans.spTipoDeCobroRow.TipoDeCobroID
                            Me.lnkFormaDesembolso.Text = PTent.oLoans.spTipoDeCobroRow.TipoDeCobro
                            ' Stores the choice as a pipe-joined default. For example, ID 3 named
                            ' Efectivo with the transaction box shown gives "3|Efectivo|True".
                            oConfig.defaultTipoDeDesembolso = curContract.curTipoDeDesembolsoID.ToString & "|" & Me.lnkFormaDesembolso.Text & "|" & Me.txtDesembolsoTrans.Visible.ToString
                        End If
                    End With
                Else
                    MsgBox("Debe comenzar un nuevo préstamo o servicio")
                End If
            End If
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    Private Sub txtDesembolsoTrans_TextChanged(sender As Object, e As EventArgs) Handles txtDesembolsoTrans.TextChanged

    End Sub

    Private Sub CiclosDeInteresesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CiclosDeInteresesToolStripMenuItem.Click
        Try
            If progLoaded Then
                If prestamoComenzado Then
                    ' Unlike the interest link handler, this uses the focused list item's ID and
                    ' passes True as the last argument. It throws if no item is focused, and the
                    ' Catch only logs the error.
                    With New frmInteresVariable(PTent, PTent.oLoans.oLoans, Me.ListPrestamos.FocusedItem.Text, True)
                        .Owner = PTent
                        .ShowDialog()
                        .Close()
                    End With
                Else
                    MsgBox("Debe comenzar un nuevo préstamo o servicio")
                End If
            End If
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    Private Sub CopiadeTransToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopiadeTransToolStripMenuItem.Click
        Try
            ' Column 9 of the installment list holds the receipt reference, and "Ninguno" means no
            ' receipt is linked. Column 2 holds the loan ID used to find the client whose name
            ' goes with the download.
            If Me.ListCuotas.FocusedItem.SubItems(9).Text = "Ninguno" Then
                handleMessage("La cuota no tiene recibo asignado.")
            Else
                Me.curPrestamoRow = Me.curPrestamosTable.FindByPrestamoID(Me.ListCuotas.FocusedItem.SubItems(2).Text)
                Dim oRecibo As recibo = New recibo(oConfig)
                PTent.oLoans.descargarDigitalCopia(ListCuotas.FocusedItem.SubItems(9).Text, CType(PTent.oLoans.spClientesTA.spClienteRetrieveNombre(curPrestamoRow.ClienteID), String), DigitalFilesTypes.Cuota)
            End If
        Catch ex As Exception
            debugLog(ex)

        End Try
    End Sub

    ''' <summary>
    ''' The three formula menu items all call adjustFormulaMenu with a different Incurrimiento value
    ''' and True, and show any error to the user instead of only logging it.
    ''' </summary>
    Private Sub CapitalPendienteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CapitalPendienteToolStripMenuItem.Click
        Try
            adjustFormulaMenu(Incurrimiento.InteresCP, True)
        Catch ex As Exception
            handleMessage(ex.Message)
        End Try
    End Sub

    Private Sub CapitalSinTérminoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CapitalSinTérminoToolStripMenuItem.Click
        Try
            adjustFormulaMenu(Incurrimiento.InteresCLargo, True)
        Catch ex As Exception
            handleMessage(ex.Message)
        End Try
    End Sub

    Private Sub MúltiplesCodeudoresToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MúltiplesCodeudoresToolStripMenuItem.Click
        Try
            If progLoaded Then
                If prestamoComenzado Then
                    ' Gets the loan ID from PTent.aContract rather than from curContract or the
                    ' list selection.
                    With New frmCoDeudores(PTent.oLoans.coreDataCopy, PTent.aContract.PrestamoRow.PrestamoID, True, PTent)
                        .ShowDialog()
                    End With
                Else
                    MsgBox("Debe comenzar un nuevo préstamo o servicio")
                End If
            End If
        Catch ex As Exception
            handleMessage(ex.Message)
        End Try

    End Sub

    Private Sub PrestadoVencidoCapitalCostosVencidosCobradoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrestadoVencidoCapitalCostosVencidosCobradoToolStripMenuItem.Click
        Try
            ' Saves the display style as the numeric parameter and also sets the in-memory option.
            ' readPrestamos then rebuilds the loan list in the new style. Both values must change
            ' together or the stored and shown styles drift apart.
            PTent.oLoans.changeParametro(Parametros.LineaDeImportesEstiloContable, 5)
            curEstiloDeImporteEnLinea = OpcionesEnLineaDeImportes.PrestadoVencidoCapitalCostosVencidosCobrado
            readPrestamos()
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    Private Sub PasarALegalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasarALegalToolStripMenuItem.Click
        Try
            ' Asks for confirmation, then passes the loan's current Estado back unchanged, so only
            ' the stage moves to Legal.
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If MsgBox("¿Está seguro de pasar a Legal el Préstamo " & curPrestamoRow.PrestamoID & "? ", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                PTent.oLoans.modificarEstado(curPrestamoRow, curPrestamoRow.Estado, etapaDePrestamo.Legal)
            End If
        Catch ex As Exception
            debugLog(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Closes the focused loan by dación en pago. The old state is turned into a phrase before
    ''' modificarEstado runs, because afterwards the row would already show the new state.
    ''' </summary>
    Private Sub CerrarPorDaciónEnPagoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CerrarPorDaciónEnPagoToolStripMenuItem.Click
        Dim curAnotacion As String = Nothing
        Dim curEstado As String = Nothing
        Dim NuevoEstado As String = Nothing
        Dim anotacionPersonalData As String = Nothing
        Dim prestamoIDSelected As String = Nothing
        Dim clienteID As Integer = 0
        Try
            prestamoIDSelected = ListPrestamos.FocusedItem.Text
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(prestamoIDSelected)
            clienteID = curPrestamoRow.ClienteID
            If MsgBox("¿Está seguro de retirar el Préstamo " & curPrestamoRow.PrestamoID & "? ", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                curEstado = Config.curConf.toPhrase([Enum].GetName(GetType(estadoDePrestamo), curPrestamoRow.Estado))
                ' Pending items are deactivated before the state change. modificarEstado then gets
                ' a fresh lookup of the same loan ID.
                PTent.oLoans.desactivarPendientes(curPrestamoRow.PrestamoID)
                PTent.oLoans.modificarEstado(curPrestamosTable.FindByPrestamoID(curPrestamoRow.PrestamoID), estadoDePrestamo.Cerrado_por_dación_en_pago, etapaDePrestamo.Cerrado)
                NuevoEstado = Config.curConf.toPhrase(estadoDePrestamo.Cerrado_por_dación_en_pago.ToString)
                curAnotacion = "El estado del Préstamo " & prestamoIDSelected & " ha sido cambiado desde " & curEstado & " a " & NuevoEstado
                anotacionPersonalData = curAnotacion & " por " & PTent.oLoans.spEmpleadosTA.spEmpleadoNombre(PTent.oConfig.curEmpleadoID)
                ' Saves an automatic note naming the employee, then opens the notes dialog
                ' prefilled with the change text ending in " debido a " so the user can type the
                ' reason as a second note.
                PTent.oLoans.guardarAnotaciones(anotacionPersonalData, prestamoIDSelected, 0, clienteID, PTent.oLoans.currentTime, False, tipoDeSeguimientos.Ninguno, False, Date.MinValue, Nothing, True)
                curAnotacion = curAnotacion & " debido a "
                With New frmAnotaciones
                    .notasMode(prestamoIDSelected, clienteID, PTent.oConfig.curEmpleadoID, tipoDeSeguimientos.Ninguno, PTent)
                    .txtNotas.Text = curAnotacion
                    .ShowDialog()
                End With
            End If
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    Private Sub cbxPresEncargado_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxPresEncargado.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Marks the interdiario payment frequency through marcarFormasDePagos, using the same call
    ''' style as the other frequency options.
    ''' </summary>
    Private Sub InterdiarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InterdiarioToolStripMenuItem.Click
        Try
            marcarFormasDePagos(FrecuenciaDePagos.Interdiario, True)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' On a machine where developingMachine is set, sends a fixed test SMS by opening the service
    ''' server's gateway URL with the message fields as query parameters. The response text is read
    ''' but not used. On other machines the user is told the SMS service must be acquired. The empty
    ''' Catch discards any network error.
    ''' </summary>
    Private Sub PagosAtrasadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PagosAtrasadosToolStripMenuItem.Click
        Try
            If Config.curConf.developingMachine Then
                Using wc As Net.WebClient = New Net.WebClient
                wc.Headers.Add(("user-agent"), "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; .NET CLR 1.0.3705;)")
                wc.QueryString.Add("producttoken", "YOUR_PRODUCT_TOKEN")
                wc.QueryString.Add("body", "Prueba para Cliente de Ejemplo")
                wc.QueryString.Add("to", "00525550000000")
                wc.QueryString.Add("from", "Remitente")
                wc.QueryString.Add("reference", "your_reference")
                Dim webAddr As String = Config.curConf.servidorDeServicios & "sms/gateway.ashx"
                Using requestStream As IO.Stream = wc.OpenRead(webAddr)
                Using responseReader As IO.StreamReader = New IO.StreamReader(requestStream)
                Dim responseFromServer As String = responseReader.ReadToEnd
                requestStream.Close()
                responseReader.Close()
                End Using
                End Using
                End Using
                MsgBox("Mensaje enviado")
            Else
                handleMessage("Debe adquirir el servicio de SMS")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies each selected loan row into a new standalone table with ImportRow, so the report
    ''' works on a snapshot of the selection. The Yes/No answer picks the email template with True
    ''' as the last argument, or the print template with False.
    ''' </summary>
    Private Sub EstadoDePréstamosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EstadoDePréstamosToolStripMenuItem.Click
        Dim curRow As ListViewItem = Nothing
        Dim spReporteDataTable As prestamosDS.spPrestamosDataTable = New prestamosDS.spPrestamosDataTable
        Try
            For Each curRow In ListPrestamos.SelectedItems
                spReporteDataTable.ImportRow(curPrestamosTable.FindByPrestamoID(curRow.Text))
            Next
            If MsgBox("Enviar por Email", MsgBoxStyle.YesNo, "Estado de Préstamo") = MsgBoxResult.Yes Then
                PTent.oLoans.procesarEstadoDePrestamos(spReporteDataTable, PTent, True, templateFiles.Estado_de_Préstamos_Email, PTent.oLoans.currentDate, True)
            Else
                PTent.oLoans.procesarEstadoDePrestamos(spReporteDataTable, PTent, True, templateFiles.Estado_de_Préstamos, PTent.oLoans.currentDate, False)
            End If
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the simple payment itinerary for the focused loan. If nothing is focused, FocusedItem
    ''' is Nothing and the resulting error is only logged.
    ''' </summary>
    Private Sub ItinerarioDePagosSimpleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ItinerarioDePagosSimpleToolStripMenuItem.Click
        Try
            PTent.oLoans.itinerarioDePagos(Me.curPrestamosTable.FindByPrestamoID(Me.ListPrestamos.FocusedItem.Text), tipoDeItinerario.Simple)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The contract and letter menu items all go through imprimirContrato and differ only in the
    ''' TipoDeActo passed.
    ''' </summary>
    Private Sub CartaDeRutaToolStripMenuItem44_Click(sender As Object, e As EventArgs) Handles CartaDeRutaToolStripMenuItem44.Click
        Try
            imprimirContrato(TipoDeActo.CartaDeRuta)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    Private Sub CartaRecuperacionVehiculoToolStripMenuItem44_Click(sender As Object, e As EventArgs) Handles CartaRecuperacionVehiculoToolStripMenuItem44.Click
        Try
            imprimirContrato(TipoDeActo.CartaDeRecuperación)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    Private Sub SubscripcionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SubscripcionToolStripMenuItem.Click
        Try
            adjustFormulaMenu(Incurrimiento.InteresSuscripcion, True)
        Catch ex As Exception
            handleMessage(ex.Message)
        End Try
    End Sub

    Private Sub ContratoDeAlquilerToolStripMenuItem44_Click(sender As Object, e As EventArgs) Handles ContratoDeAlquilerToolStripMenuItem44.Click
        Try
            imprimirContrato(TipoDeActo.ContratoDeAlquiler)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Refuses to open the collateral form unless exactly one loan is selected and an item is
    ''' focused.
    ''' </summary>
    Private Sub administrarGarantiaDePrestamoMenuItem_Click(sender As Object, e As EventArgs) Handles administrarGarantiaDePrestamoMenuItem.Click
        Dim frmManageGarantia As frmGarantiaPro = Nothing
        Try
            If Me.ListPrestamos.FocusedItem Is Nothing Then
                handleMessage("Debe seleccionar un Préstamo.")
                Exit Sub
            End If

            If Me.ListPrestamos.SelectedItems.Count > 1 Then
                handleMessage("No se puede seleccionar más de un Préstamo para esta función.")
                Exit Sub
            End If
            frmManageGarantia = New frmGarantiaPro(curPrestamosTable.FindByPrestamoID(Me.ListPrestamos.FocusedItem.Text), PTent, tipoDePerfil.Prestamo)
            frmManageGarantia.Owner = PTent
            frmManageGarantia.ShowDialog()
        Catch ex As Exception
            debugLog(ex)
        Finally
            ' Exit Sub still runs Finally, so destroy can be called while the form is Nothing. The
            ' inner Try absorbs the resulting null reference error.
            Try
                frmManageGarantia.destroy()
            Catch

            End Try

        End Try
    End Sub

    ''' <summary>
    ''' Sets the capital message parameter to True before printing, so the promissory note is
    ''' generated with that setting already saved.
    ''' </summary>
    Private Sub PagaréSimpleCapitalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PagaréSimpleCapitalToolStripMenuItem.Click
        Try
            PTent.oLoans.changeParametro(Parametros.MensajeSuiteCreditosCapital, True)
            imprimirContrato(TipoDeActo.PagaréSimpleCapital)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the other display-style item: the stored numeric value 6 and the in-memory
    ''' option are set together, then the list is rebuilt.
    ''' </summary>
    Private Sub PrestadoPendienteAtrasado90PromedioCp180ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrestadoPendienteAtrasado90PromedioCp180ToolStripMenuItem.Click
        Try
            PTent.oLoans.changeParametro(Parametros.LineaDeImportesEstiloContable, 6)
            curEstiloDeImporteEnLinea = OpcionesEnLineaDeImportes.PrestadoPendienteAtrasado90PromedioCp180
            readPrestamos()
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user enter a plate for one selected loan by reusing the generic amount input dialog
    ''' with its label changed to "Placa".
    ''' </summary>
    Private Sub ActualizarPlacaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActualizarPlacaToolStripMenuItem.Click
        Dim curPrestamoID As String = Nothing
        Dim inputMontoDlg As frmInput = Nothing
        Try
            If Me.ListPrestamos.FocusedItem Is Nothing Then
                handleMessage("Debe seleccionar un Préstamo.")
                Exit Sub
            End If

            If Me.ListPrestamos.SelectedItems.Count > 1 Then
                handleMessage("No se puede seleccionar más de un Préstamo para esta función.")
                Exit Sub
            End If
            curPrestamoID = Me.ListPrestamos.FocusedItem.Text
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(curPrestamoID)
            inputMontoDlg = New frmInput
            inputMontoDlg.Owner = PTent
            inputMontoDlg.lblMonto.Text = "Placa"
            inputMontoDlg.ShowDialog()
            ' On cancel, Exit Sub still runs Finally, so the dialog is disposed on every path.
            If inputMontoDlg.operacioCancelada Then
                handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If
            ' The text is written to the row unvalidated, and the table adapter's Update saves
            ' that row to the database.
            curPrestamoRow.Placa = inputMontoDlg.txtMonto.Text
            PTent.oLoans.spPrestamosTA.Update(curPrestamoRow)

        Catch ex As Exception
            debugLog(ex)
        Finally
            If inputMontoDlg IsNot Nothing Then inputMontoDlg.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the holiday exclusion choice to the contract only while a loan is being built.
    ''' Changes made when the form loads or when no loan has started are ignored.
    ''' </summary>
    Private Sub chkExcluirDiasFestivos_CheckedChanged(sender As Object, e As EventArgs) Handles chkExcluirDiasFestivos.CheckedChanged
        Try
            If progLoaded AndAlso prestamoComenzado Then
                curContract.excluirDiasFestivos = chkExcluirDiasFestivos.Checked
            End If
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the installment's receipt image and then sends it to the client's WhatsApp number. The
    ''' file sent is whatever PTent.oLoans.filePath holds after guardarDigitalCopia, so the save
    ''' must come first.
    ''' </summary>
    Private Sub MnuEnviarReciboPorWhatsApp_Click(sender As Object, e As EventArgs) Handles MnuEnviarReciboPorWhatsApp.Click
        Dim clientePhoneNumber As Long = 0
        Try
            If Me.ListCuotas.FocusedItem.SubItems(9).Text = "Ninguno" Then
                handleMessage("La cuota no tiene recibo asignado.")
            Else
                Me.curPrestamoRow = Me.curPrestamosTable.FindByPrestamoID(Me.ListCuotas.FocusedItem.SubItems(2).Text)
                PTent.oLoans.guardarDigitalCopia(Me.ListCuotas.FocusedItem.SubItems(9).Text, CType(PTent.oLoans.spClientesTA.spClienteRetrieveNombre(Me.curPrestamoRow.ClienteID), String), DigitalFilesTypes.Recibo)

                clientePhoneNumber = PTent.oLoans.retrieveWhatsAPPphoneNumber(Me.curPrestamoRow.ClienteID)
                PTent.oLoans.enviarImageEnWhatsApp(clientePhoneNumber, PTent.oLoans.filePath)
            End If
        Catch ex As Exception
            debugLog(ex)
        End Try

    End Sub

    ''' <summary>
    ''' For each selected loan, builds the WhatsApp statement from its template and sends the file
    ''' at oReportes.rutaDocDeEstado to that client. Each loan's document is generated and sent
    ''' before the next is processed.
    ''' </summary>
    Private Sub MnuWhatsAppEstadoPrestamo_Click(sender As Object, e As EventArgs) Handles MnuWhatsAppEstadoPrestamo.Click

        Dim curRow As ListViewItem = Nothing
        Dim curClientePhoneNumber As Long = 0

        Try
            For Each curRow In Me.ListPrestamos.SelectedItems
                ' Reassigns the shared curPrestamoRow on every pass, so after the loop it holds
                ' the last selected loan. If an error occurs, the loop stops at that loan and the
                ' remaining loans are not sent.
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(curRow.Text)
                PTent.oLoans.procesarEstadoDePrestamos(curPrestamoRow, PTent, True, templateFiles.Estado_de_Préstamos_Whatsapp, PTent.oLoans.currentDate, False)
                curClientePhoneNumber = PTent.oLoans.retrieveWhatsAPPphoneNumber(curPrestamoRow.ClienteID)
                PTent.oLoans.enviarImageEnWhatsApp(curClientePhoneNumber, PTent.oLoans.oReportes.rutaDocDeEstado)
            Next

        Catch ex As Exception
            debugLog(ex)
        End Try


    End Sub

End Class
