' Handles user actions on the loan screen: recomputing terms when the installment count is
' entered, opening late-fee and receipt breakdown forms, issuing notices and overdue alerts,
' re-dating installments, printing a promissory note, choosing guarantors, filtering loans by
' status and approving a loan. Most handlers find their loan by looking up, in curPrestamosTable,
' the text of the focused or selected ListPrestamos row or column 2 of the focused ListCuotas row.
' Handlers that work on a loan being created require progLoaded and prestamoComenzado, and some
' also require PTent.aContract. Dates are picked through frmCalendar and read back from
' PTent.oConfig.selectedDate and selectedaDate. Every handler catches exceptions and sends them to
' debugg.debugLog, so a failing step skips every step after it in that handler.
Imports coreTech
Imports loanBase
Imports ProBase
Imports CoreDB
Imports CoreBase
Imports System.Data.OleDb
Imports coreTypes
Imports Config
Imports System.Data
Imports Debug

Partial Public Class LoanControl
    Inherits coreCredits

#Region "Overrides..."

#Region "Search And Load Controls"
    ''' <summary>
    ''' Runs only on Enter or Tab, and only after the program has loaded. With a loan started and
    ''' both the installment and interest boxes filled in, the installment text goes through
    ''' toDigits and the interest text through toDecimal and Decimal.TryParse. A count of zero or
    ''' less, or interest that does not parse, skips the calculation. The focus then moves to the
    ''' interest box.
    ''' </summary>
    Private Sub txtCuotas_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCuotas.KeyDown
        Dim cuotas As Integer = 0
        Dim Interes As Decimal = 0.0

        Try
            If progLoaded = True AndAlso (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab) Then
                If prestamoComenzado = True Then
                    ' The non-short-circuit And evaluates both IsNullOrEmpty checks. An empty box
                    ' in either field skips the calculation but still moves the focus below.
                    If String.IsNullOrEmpty(Me.txtCuotas.Text) = False And String.IsNullOrEmpty(Me.txtIntereses.Text) = False Then
                        cuotas = Config.curConf.toDigits(Me.txtCuotas.Text)
                        If cuotas > 0 And Decimal.TryParse(oConfig.toDecimal(Me.txtIntereses.Text), Interes) Then
                            ' Writes the parsed integer back into the box, because calculateTerms
                            ' reads the installment count from txtCuotas.Text rather than from the
                            ' local variable.
                            Me.txtCuotas.Text = cuotas
                            ' Every term value is passed as the raw text of its form field,
                            ' together with reTerm. distributeCuotasNuevas runs only if this call
                            ' returns without throwing; an exception goes to the catch block and
                            ' the installment list is not rebuilt.
                            MyBase.calculateTerms(PTent.oLoans.oLoans, txtMontoAprobado.Text, txtCostoDeCierre.Text, Me.txtIntereses.Text, reTerm, txtTermino.Text, Me.txtCuotas.Text, Me.txtGraciaMoratoriaCuota.Text, Me.txtMontoPrestamo.Text, Me.txtPagos.Text, Me.txtMontoTotal.Text, txtGraciaMoratoria.Text, txtMontoMesMoratorio.Text, txtPorcentageMoratorio.Text, txtMontoCuotaMoratoria.Text)

                            distributeCuotasNuevas()
                        End If
                    End If
                    ' Reached whether or not the calculation ran, as long as a loan has been
                    ' started.
                    txtIntereses.Focus()
                Else
                    debugg.handleMessage("Debe comenzar un nuevo Préstamo para calcular Préstamos con estas casillas.")
                End If

            End If

        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub
#End Region

#Region "Notas"
#Region "Moras"
    ''' <summary>
    ''' Opens the add-late-fee dialog modally for the loan whose ID is the focused ListPrestamos
    ''' row's text, with PTent as owner. If no row has focus, FocusedItem is Nothing, and the
    ''' resulting exception is logged.
    ''' </summary>
    Private Sub AgregarMorasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AgregarMorasToolStripMenuItem.Click
        Try

            Dim agregarMoraForm As Form
            agregarMoraForm = New CoreBase.frmAgregarMoras(PTent, curPrestamosTable.FindByPrestamoID(Me.ListPrestamos.FocusedItem.Text))
            agregarMoraForm.Owner = PTent
            agregarMoraForm.ShowDialog()

        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub


    ''' <summary>
    ''' Serves both the manage and modify late-fee menu items. The FundsManage permission is checked
    ''' against the current employee's position and passed to the breakdown form. The last argument
    ''' is 0 here, while the installment-level handler below passes an installment number. The form
    ''' is shown modeless.
    ''' </summary>
    Private Sub ManejarMorasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManejarMorasToolStripMenuItem.Click, ModificarMorasToolStripMenuItem.Click
        Try

            Dim manejarMoraForm As Form
            Dim autorizado As Boolean = PTent.oLoans.estaAutorizado(coreTypes.Funciones.FundsManage, PTent.oConfig.curEmpleadoCargo)
            manejarMoraForm = New CoreBase.frmDesgloseMoratorio(PTent, autorizado, curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text), PTent.oConfig.curEmpleadoID, 0)
            manejarMoraForm.StartPosition = FormStartPosition.CenterParent
            manejarMoraForm.Owner = PTent
            manejarMoraForm.Show()

        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub
#End Region

#Region "Desglose"
    '------------------------------------------------------------------------------
    Private Sub DesgloseMoratorioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DesgloseMoratorioToolStripMenuItem.Click
        Try
            ' Acts only when column 3 of the focused installment row converts to the byte 4; any
            ' other value does nothing. Text that is not a number from 0 to 255 makes CByte throw,
            ' and that exception is logged.
            If CByte(ListCuotas.FocusedItem.SubItems.Item(3).Text) = 4 Then
                Dim manejarMoraForm As Form
                Dim autorizado As Boolean = PTent.oLoans.estaAutorizado(coreTypes.Funciones.FundsManage, PTent.oConfig.curEmpleadoCargo)
                ' Column 2 of the installment row supplies the loan ID, and column 4 is converted
                ' with CShort and passed as the last argument.
                manejarMoraForm = New CoreBase.frmDesgloseMoratorio(PTent, autorizado, curPrestamosTable.FindByPrestamoID(ListCuotas.FocusedItem.SubItems.Item(2).Text), PTent.oConfig.curEmpleadoID, CShort(ListCuotas.FocusedItem.SubItems.Item(4).Text))
                ' Manual placement puts the window 15 pixels right of PTent's left edge and 150
                ' pixels below its top edge instead of centering it.
                manejarMoraForm.StartPosition = FormStartPosition.Manual
                manejarMoraForm.Left = PTent.Left + 15
                manejarMoraForm.Top = PTent.Top + 150
                manejarMoraForm.Show()
            End If

        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub
    '------------------------------------------------------------------------------
    Private Sub DesgloseDeRecibosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DesgloseDeRecibosToolStripMenuItem.Click
        ' Opens the receipt breakdown modally for the loan in column 2 of the focused installment
        ' row. The ReceiptsManage permission decides the authorised flag given to the form.
        Try
            Dim desgloseForm As Form
            Dim autorizado As Boolean = PTent.oLoans.estaAutorizado(coreTypes.Funciones.ReceiptsManage, PTent.oConfig.curEmpleadoCargo)

            desgloseForm = New frmDesgloseRecibos(PTent, curPrestamosTable.FindByPrestamoID(ListCuotas.FocusedItem.SubItems.Item(2).Text), autorizado)
            desgloseForm.StartPosition = FormStartPosition.CenterParent
            desgloseForm.Owner = PTent
            desgloseForm.ShowDialog()


        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same receipt breakdown as the installment-level handler, but the loan comes from the focused
    ''' ListPrestamos row instead of ListCuotas.
    ''' </summary>
    Private Sub DesgloseDeRecibosToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DesgloseDeRecibosToolStripMenuItem1.Click
        Try

            Dim desgloseForm As Form
            Dim autorizado As Boolean = PTent.oLoans.estaAutorizado(coreTypes.Funciones.ReceiptsManage, PTent.oConfig.curEmpleadoCargo)

            desgloseForm = New frmDesgloseRecibos(PTent, curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text), autorizado)
            desgloseForm.StartPosition = FormStartPosition.CenterParent
            desgloseForm.Owner = PTent
            desgloseForm.ShowDialog()
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    Private Sub RecalcularMontosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RecalcularMontosToolStripMenuItem.Click
        Try
            ' Recalculates the focused loan's amounts at PTent.oLoans.currentTime. The success
            ' message appears only if calcularInteres returns without an exception.
            PTent.oLoans.calcularInteres(curPrestamosTable.FindByPrestamoID(Me.ListPrestamos.FocusedItem.Text), PTent.oLoans.currentTime, True, 0, False, True)
            debugg.handleMessage("Los montos han sido recalculados satisfactorimente.")
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

#End Region

#Region "Notificaciones"

    ''' <summary>
    ''' Assigns the representative chosen in the combo box to the loan under construction, setting
    ''' both the contract row's EmpleadoID and its employee row. SelectedItem is used late-bound, so
    ''' each combo item must expose EmpleadoID and empleadoRow. A missing contract and a loan that
    ''' has not been started show the same message.
    ''' </summary>
    Private Sub cbxPresRepresentante_DropDownClosed(sender As Object, e As System.EventArgs) Handles cbxPresRepresentante.DropDownClosed
        Try
            If progLoaded = True Then
                If prestamoComenzado = True Then
                    If IsNothing(PTent.aContract) = False Then
                        PTent.aContract.PrestamoRow.EmpleadoID = Me.cbxPresRepresentante.SelectedItem.EmpleadoID
                        PTent.aContract.curEmpleadoRow = Me.cbxPresRepresentante.SelectedItem.empleadoRow
                    Else
                        debugg.handleMessage("Debe comenzar un nuevo Préstamo.")
                    End If
                Else
                    debugg.handleMessage("Debe comenzar un nuevo Préstamo.")
                End If

            End If
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Only the "Fecha De Nacimiento" option runs a search here. The birth date is picked in a
    ''' calendar and passed to buscarCliente, whose result array holds a match count at index 0 and
    ''' the match data at index 1.
    ''' </summary>
    Private Sub busquedaComboBox_DropDownClosed(sender As Object, e As System.EventArgs) Handles busquedaComboBox.DropDownClosed
        Try
            If progLoaded = True Then
                Dim resultado() As Object = New Object() {}
                Using calendarForm As New frmCalendar(PTent.oConfig, PTent.oLoans.currentTime)
                Dim clienteRow As ClientesDS.spClientesRow = Nothing
                Dim itemListForm As New frmItemList(PTent.oLoans.coreDataCopy(), oConfig, coreTypes.loadingOption.Clientes)
                ' The calendar and the item list form are created before the selected option is
                ' checked, so they are built for every option.
                If busquedaComboBox.SelectedItem.ToString() = "Fecha De Nacimiento" Then
                    calendarForm.Top = 3
                    calendarForm.Left = 460
                    calendarForm.ShowDialog()
                    If calendarForm.operacionCancelada Then
                        debugg.handleMessage("La operación ha sido cancelada")
                        ' This Return leaves before the selected index is saved below, so a
                        ' cancelled search keeps the previous default search term.
                        Return
                    End If
                    If PTent.oConfig.selectedaDate Then
                        txtBuscadoToolStrip.Text = oConfig.shortFecha(PTent.oConfig.selectedDate)
                        resultado = PTent.oLoans.buscarCliente("Fecha De Nacimiento", PTent.oConfig.selectedDate, False)
                        ' One match: index 1 is a single client row whose loans are downloaded,
                        ' and installments are shown at once only if exactly one loan comes back.
                        ' More than one match: index 1 is a client table shown in frmItemList, and
                        ' loans are downloaded only if the user picks a client, with no
                        ' installment display. A count of zero or less gives the not-found
                        ' message.
                        If Integer.Parse(resultado.GetValue(0).ToString()) = 1 Then
                            clienteRow = resultado.GetValue(1)
                            downloadPrestamos(clienteRow.ClienteID, coreTypes.apartaciones.Clientes, 0, True)
                            If curPrestamosTable.Count = 1 Then
                                distributeCuotas(curPrestamosTable(0))
                            End If
                        ElseIf Integer.Parse(resultado.GetValue(0).ToString()) > 1 Then
                            itemListForm.Owner = PTent
                            itemListForm.loadTableItems = False
                            itemListForm.curClienteTable = resultado.GetValue(1)
                            itemListForm.ShowDialog()
                            If itemListForm.SelectedItem Then
                                downloadPrestamos(itemListForm.curClienteRow.ClienteID, coreTypes.apartaciones.Clientes, 0, True)
                            End If
                        Else
                            debugg.handleMessage("No se encontró el parámetro que busca.")
                        End If
                    End If
                End If
                End Using
                ' Stores the chosen search option as the default for later searches. This runs for
                ' every option, not only the date search.
                Config.curConf.defaultSearchTermIndex = busquedaComboBox.ComboBox.SelectedIndex
            End If
        Catch ex As Exception
            ' Unlike the other handlers, the second argument to debugLog here is the
            ' developingMachine setting rather than True.
            debugg.debugLog(ex, Config.curConf.developingMachine)
        End Try
    End Sub

#Region "Notificaciones"
    Private Sub mnuNotificacionPorEmail_Click(sender As Object, e As EventArgs) Handles mnuNotificacionPorEmail.Click
        Try
            ' The focused loan is stored in the shared curPrestamoRow before selectDoc is called,
            ' since selectDoc receives only the document type.
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            PTent.oLoans.selectDoc(coreTypes.tipoDeDocumento.NotificaciónDeEpoca)
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    Private Sub mnuAdvertenciaPorEmail_Click(sender As Object, e As EventArgs) Handles mnuAdvertenciaPorEmail.Click
        Try
            ' Same pattern as the email notification: set curPrestamoRow first, then ask for the
            ' warning document.
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            PTent.oLoans.selectDoc(coreTypes.tipoDeDocumento.Advertencia)
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub
#End Region

#Region "Alertas De Atraso"
    Private Sub AlertaDeAtrasoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlertaDeAtrasoToolStripMenuItem.Click
        Try
            ' creatingInforme is set before the alert document is selected and is reset here only
            ' when an exception occurs.
            pTent.creatingInforme = True
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            PTent.oLoans.selectDoc(coreTypes.tipoDeDocumento.Alerta)
        Catch ex As Exception
            debugg.debugLog(ex, True)
            pTent.creatingInforme = False
        End Try
    End Sub

    Private Sub AlertaDeAtrasoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles AlertaDeAtrasoPorEmailMenuItem.Click
        Try
            ' Selects the notification variant of the overdue alert for the loan stored in
            ' curPrestamoRow.
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            PTent.oLoans.selectDoc(coreTypes.tipoDeDocumento.AlertaNotificacion)
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub
#End Region

#End Region

    '---------------------------------------------------------------
    Private Sub SuspenderToolStripButton_Click(sender As Object, e As EventArgs) Handles SuspenderToolStripButton.Click
        Try
            ' Delegates entirely to suspenderPrestamo; only exception logging is added here.
            suspenderPrestamo()
        Catch ex As Exception
            debugg.debugLog(ex, True)

        End Try
    End Sub

#Region "Cambios La Fecha"
    Private Sub FechasEnCuotasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FechasEnCuotasToolStripMenuItem.Click
        Try

            ' The check is on SelectedItems, and the loan used below is the first selected item.
            If Me.ListPrestamos.SelectedItems.Count > 0 Then
                ' The start date defaults to today's date with no time part and stays that way if
                ' the calendar closes without a selected date.
                Dim desde As New Date
                desde = PTent.oLoans.currentDate.Date
                ' The calendar opens at PTent.getcurPoint, and its caption is set to "Desde "
                ' through the shared config. On cancel, the caption is not cleared back to empty.
                Using calendarForm As New frmCalendar(PTent.oConfig, PTent.oLoans.currentTime) With {.Top = PTent.getcurPoint.Y, .Left = PTent.getcurPoint.X}
                PTent.oConfig.calendarTopText = "Desde "
                calendarForm.ShowDialog()
                If calendarForm.operacionCancelada Then
                    debugg.handleMessage("La operación ha sido cancelada")
                Else
                    If PTent.oConfig.selectedaDate Then
                        desde = PTent.oConfig.selectedDate
                    End If
                    PTent.oConfig.calendarTopText = ""
                    ' Repaints the control after the calendar closes, before the re-dating work
                    ' starts.
                    Me.Refresh()

                    curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.SelectedItems(0).Text)
                    ' The installments are re-dated from desde. The loan list row and the
                    ' installment view are refreshed only when refecharCuotas returns True;
                    ' otherwise nothing on screen changes and no status text is set.
                    If PTent.oLoans.refecharCuotas(curPrestamoRow, desde, False, True, True, 0, Nothing, False, Nothing) Then

                        updatePrestamoList(curPrestamoRow)
                        distributeCuotas(curPrestamoRow)
                        PTent.statusText.Text = "Los cambios de fechas se han efectuado satisfactoriamente."
                    End If

                End If
                End Using

            Else
                PTent.statusText.Text = "Debe seleccionar por lo menos un Préstamo."
            End If

        Catch ex As Exception
            debugg.debugLog(ex, True)

        End Try
    End Sub
#End Region

    Private Sub VerCopiaDeChequeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerCopiaDeChequeToolStripMenuItem.Click
        Try
            ' Column 9 of the installment row holds the receipt reference, and the text "Ninguno"
            ' means no receipt is assigned. Otherwise the loan in column 2 supplies the client ID
            ' for the name lookup, and the receipt reference and client name are passed to
            ' descargarDigitalCopia.
            If ListCuotas.FocusedItem.SubItems.Item(9).Text = "Ninguno" Then
                debugg.handleMessage("La cuota no tiene recibo asignado.  Use el desglose de reicibo para ver la copia.")
            Else
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListCuotas.FocusedItem.SubItems.Item(2).Text)
                Dim CurConsumidor As String = PTent.oLoans.spClientesTA.spClienteRetrieveNombre(curPrestamoRow.ClienteID)
                PTent.oLoans.descargarDigitalCopia(ListCuotas.FocusedItem.SubItems.Item(9).Text, CurConsumidor, DigitalFilesTypes.DIgitalCopiaDeRecibo)
            End If


        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub
#End Region
#Region "TEST CODE"

#Region "Contratos"
    Private Sub PagaréSimpleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PagaréSimpleToolStripMenuItem.Click
        Try

            ' ImprimirSinRecogerCheque is set to the string CStr(False), which is "False", before
            ' the simple promissory note is printed.
            PTent.oLoans.changeParametro(coreTypes.Parametros.ImprimirSinRecogerCheque, CStr(False))
            imprimirContrato(coreTypes.TipoDeActo.PagaréSimple)
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

#End Region

#End Region

    Private Sub PrimeroCoDeudorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrimeroCoDeudorToolStripMenuItem.Click
        Try
            If progLoaded Then

                ' And evaluates both conditions. Choosing the first guarantor needs a started loan
                ' and an existing contract, and elegirGarante gets Nothing.
                If prestamoComenzado = True And IsNothing(PTent.aContract) = False Then
                    elegirGarante(Nothing)
                Else
                    debugg.handleMessage("Debe darle a comenzar nuevo Préstamo antes de elegir un garante.")

                End If
            End If

        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    Private Sub SegundoCoDeudorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SegundoCoDeudorToolStripMenuItem.Click
        Try
            If progLoaded Then

                ' Same preconditions as the first guarantor, but the second guarantor slot is
                ' filled through elegirSegundoGarante.
                If prestamoComenzado = True And IsNothing(PTent.aContract) = False Then
                    elegirSegundoGarante(Nothing)
                Else
                    debugg.handleMessage("Debe darle a comenzar nuevo Préstamo antes de elegir un garante.")

                End If
            End If

        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub


    Private Sub SometidosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SometidosToolStripMenuItem.Click
        Try
            ' Lists the loans with state SolicitudDePrestamo.
            prestamosEstatus(coreTypes.estadoDePrestamo.SolicitudDePrestamo, apartaciones.Prestamos)
        Catch ex As Exception
            debugg.debugLog(ex, True)

        End Try
    End Sub

    Private Sub AprobadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AprobadosToolStripMenuItem.Click
        Try
            ' Lists loans with state PrestamoPorDesembolsar, which is the state the approval
            ' handler below assigns.
            prestamosEstatus(coreTypes.estadoDePrestamo.PrestamoPorDesembolsar, apartaciones.Prestamos)
        Catch ex As Exception
            debugg.debugLog(ex, True)

        End Try
    End Sub

    ''' <summary>
    ''' Approval steps in order: check the loan limit, set the disbursement dates according to a
    ''' stored parameter, mark the loan PrestamoPorDesembolsar and save it, email the loan's
    ''' employee, then open a follow-up note. The row is saved before the email and the note, so an
    ''' exception in either of those leaves the loan approved but with no note. An exception from
    ''' checkMaxLoans stops the approval before any change.
    ''' </summary>
    Private Sub AprobarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AprobarToolStripMenuItem.Click
        Dim selectorFechaDes As fechaDeDesembolsos = Nothing
        Try
            PTent.oPlanControl.checkMaxLoans()
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)

            ' selectorFechaDes is still Nothing, the enum's zero value, when passed to
            ' downloadParametro. The returned value goes through CByte, so it must fall between 0
            ' and 255.
            selectorFechaDes = CByte(PTent.oLoans.downloadParametro(Parametros.OpcionDeFechaDeDesembolsoDePrestamo, selectorFechaDes))
            Select Case selectorFechaDes
                ' Today's date becomes both the loan date and the date from which charges are
                ' incurred.
                Case fechaDeDesembolsos.fechaHoy
                    curPrestamoRow.FechaInicioDeIncurrimiento = PTent.oLoans.currentDate
                    curPrestamoRow.Fecha = PTent.oLoans.currentDate

                ' Cancelling the calendar returns before the state or any date changes. A selected
                ' date, or today's date if none was selected, goes through startDate, and that
                ' result sets both dates.
                Case fechaDeDesembolsos.frmSelect
                    Dim desdeLoan As Date = PTent.oLoans.currentDate.Date
                    Using calendarForm As New frmCalendar(PTent.oConfig, PTent.oLoans.currentTime) With {.Top = PTent.getcurPoint.Y, .Left = PTent.getcurPoint.X}
                    calendarForm.ShowDialog()
                    If calendarForm.operacionCancelada Then
                        debugg.handleMessage("La operación ha sido cancelada")
                        Return
                    Else
                        If PTent.oConfig.selectedaDate Then
                            desdeLoan = PTent.oConfig.selectedDate
                        End If

                        curPrestamoRow.Fecha = Config.curConf.startDate(desdeLoan)
                        curPrestamoRow.FechaInicioDeIncurrimiento = curPrestamoRow.Fecha
                    End If
                    End Using

                ' This option changes no dates here, so the row keeps the dates it already had.
                Case fechaDeDesembolsos.primeroDeCadaMes

            End Select

            curPrestamoRow.Estado = coreTypes.estadoDePrestamo.PrestamoPorDesembolsar
            curPrestamoRow.EstadoModificado = PTent.oLoans.currentDate
            ' Writes the updated row to the database through the table adapter.
            PTent.oLoans.spPrestamosTA.Update(curPrestamoRow)
            PTent.statusText.Text = "El Préstamo " & curPrestamoRow.PrestamoID & " ha sido aprobado."
            Dim emailText As String = Nothing

            ' The email body is HTML joined with <br>, starts with the approval status text, and
            ' lists client name, approved amount, installment count, monthly interest and amount
            ' per payment.
            emailText = "Saludos," & "<br><br>" & PTent.statusText.Text & "<br><br>" & "Detalles de Aprobación: " & "<br><br>"
            emailText += Config.curConf.curConsumidor & ": " & PTent.oLoans.spClientesTA.spClienteNombreCompletoPrestamoID(curPrestamoRow.PrestamoID) & "<br>"
            emailText += "Monto: " & FormatCurrency(curPrestamoRow.MontoAprobado) & "<br>"
            emailText += "Cuotas: " & CInt(curPrestamoRow.CantidadDeCuotas) & "<br>"
            emailText += "Interés: " & oConfig.smoothDecimals(curPrestamoRow.Interes) & "% Mensual" & "<br>"
            emailText += "Monto Por Pagos: " & FormatCurrency(curPrestamoRow.MontoPorPagos) & "<br>"

            PTent.oLoans.emailEmpleado(curPrestamoRow.EmpleadoID, emailText, "Préstamo Aprobado")
            Dim notasForm As New frmAnotaciones
            notasForm.notasMode(curPrestamoRow.PrestamoID, curPrestamoRow.ClienteID, PTent.oConfig.curEmpleadoID, coreTypes.tipoDeSeguimientos.PrestamoAprobado, PTent)
            ' The note form gets the same approval text, with each <br> turned into a line break.
            ' It is shown modally and disposed after closing.
            notasForm.txtNotas.Text = emailText.Replace("<br>", vbCrLf)
            notasForm.ShowDialog()
            notasForm.Dispose()
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

#End Region

End Class
