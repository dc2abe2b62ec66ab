' Part of the main form: menu handlers and public helpers that sum current loan balances, open the
' options dialog and reload the settings it may change, look up debtor phone numbers, log calls,
' add users, report office collections and switch the main tabs. Most work goes through the shared
' oLoans and oConfig objects, and the progress bar and status text report to the user. loadOptions
' opens the options dialog modally and only reads the stored parameters again once it closes. Most
' handlers log their own exceptions, while the public helpers log and rethrow to their callers.
Imports Debug.debugg
Imports Config
Imports Config.curConf
Imports CoreBase.modAccessCore
Imports DocPortes
Imports PresTion
Imports CoreDB
Imports ProBase
Imports CoreBase
Imports coreTypes
Imports loanBase
Imports System.Math
Imports Documentos

Partial Public Class frmPresTent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that displayOptionMessage receives the dialog's sendMessage events;
    ''' each new dialog assigned here is wired to that handler without an AddHandler call.
    ''' </summary>
    Private WithEvents optionBox As PresTion.frmPresTion

    ''' <summary>
    ''' Adds up the saldo of every loan in a payable stage for the current currency, scoped by the
    ''' user's role, and shows the total and the loan count in the status bar. When oficina is
    ''' given, only loans of that office count.
    ''' </summary>
    Public Sub balanceCorriente(ByVal incluirMoras As Boolean, Optional ByVal oficina As String = Nothing)
        Dim prestamo As prestamosDS.spPrestamosRow = Nothing
        Dim prestamos As New prestamosDS.spPrestamosDataTable
        Dim balanceCorriente As Decimal = 0

        Dim countBalance As Integer = 0

        Try

            ' Directors get their own loans and account executives get theirs, while office clerks
            ' get all loans. Any other role leaves the empty table created above, so the loop does
            ' nothing and the status text is not changed.
            If oConfig.curEmpleadoCargo = RecursoRol.Director Then
                prestamos = oLoans.spPrestamosTA.spPrestamosEtapasDirectorIDMoneda(oConfig.curEmpleadoID, loanStages.CapDesem, loanStages.Pagare, loanStages.solPagare, loanStages.CapitalizadoCancelado, loanStages.CapitalizadoCancelado, loanStages.CapitalizadoCancelado, oConfig.curMoneda)
            ElseIf oConfig.curEmpleadoCargo = RecursoRol.Ejecutivo_de_cuentas Then
                prestamos = oLoans.spPrestamosTA.spPrestamosEtapasEjecutivoIDMoneda(oConfig.curEmpleadoID, loanStages.CapDesem, loanStages.Pagare, loanStages.solPagare, loanStages.CapitalizadoCancelado, loanStages.ConInvestigador, loanStages.CapitalizadoCancelado, loanStages.CapitalizadoCancelado, loanStages.CapitalizadoCancelado, oConfig.curMoneda)
            ElseIf oConfig.curEmpleadoCargo = RecursoRol.Oficinista Then
                prestamos = oLoans.spPrestamosTA.spPrestamosEtapasMoneda(loanStages.CapDesem, loanStages.Pagare, loanStages.solPagare, loanStages.CapitalizadoCancelado, loanStages.CapitalizadoCancelado, loanStages.CapitalizadoCancelado, loanStages.CapitalizadoCancelado, loanStages.CapitalizadoCancelado, oConfig.curMoneda)
            End If

            switchStatus(True)
            ' The bar gets two more steps than there are rows, and the loop adds one per row, so
            ' it finishes at Count rather than at Maximum. With no rows the Maximum is 2 and the
            ' Value stays 0.
            statusProgressBar.Maximum = prestamos.Count + 2
            statusProgressBar.Value = 0

            For Each prestamo In prestamos
                ' Only the four payable stages are summed. Rows in any other stage still advance
                ' the progress bar.
                If prestamo.Etapa = loanStages.CapDesem Or prestamo.Etapa = loanStages.Pagare Or prestamo.Etapa = loanStages.CapitalizadoCancelado Or prestamo.Etapa = loanStages.solPagare Then
                    ' A fresh Saldos object is set before each calcularSaldo call, so no figures
                    ' carry over from the previous loan.
                    oLoans.oSaldos = New Saldos
                    ' In VB a String compared with Nothing is also equal when it is empty, so both
                    ' Nothing and "" sum loans from every office.
                    If oficina = Nothing Then
                        balanceCorriente += oLoans.calcularSaldo(prestamo, oLoans.currentDate.Date, False, incluirMoras, oLoans.oSaldos, True)
                        countBalance += 1
                    ElseIf prestamo.OficinaID = oficina Then
                        balanceCorriente += oLoans.calcularSaldo(prestamo, oLoans.currentDate.Date, False, incluirMoras, oLoans.oSaldos, True)
                        countBalance += 1
                    End If
                End If
                statusProgressBar.Value += 1
            Next

            ' For saldos of 100, 200 and 0 the total is 300 with a count of 3, and the text reads
            ' "...estos 3 es de" followed by 300 in currency format. A total of zero or less
            ' leaves the previous status text in place.
            If balanceCorriente > 0 Then
                statusText.Text = "El balance corriente en estos " & FormatNumber(countBalance, 0) & " es de " & FormatCurrency(balanceCorriente, oConfig.decimalPlaces)
            End If
        Catch ex As Exception
            debugLog(ex, curConf.displayMessages)
            Throw ex
        Finally
            ' The status mode is always switched off, even after an error, and any failure while
            ' doing so is ignored so that it cannot hide the original exception.
            Try
                switchStatus(False)
            Catch ex As Exception

            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Passes each message from the options dialog on to handleMessage while the dialog is open.
    ''' Errors are discarded so that they never reach the dialog that raised the event.
    ''' </summary>
    Private Sub displayOptionMessage(ByVal msg As String) Handles optionBox.sendMessage
        Try
            handleMessage(msg)
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Opens the options dialog for authorised roles, with switchTo passed to its constructor.
    ''' After the dialog closes, it reloads the decimal places, the seizure cost, the date format
    ''' and the list column widths, because the dialog may have changed them.
    ''' </summary>
    Public Sub loadOptions(Optional ByVal switchTo As Short = 0)
        Try

            If oLoans.estaAutorizado(Funciones.systemOptions, oConfig.curEmpleadoCargo) Then
                optionBox = New PresTion.frmPresTion(oDataBase, switchTo, oConfig)
                optionBox.StartPosition = FormStartPosition.CenterParent
                optionBox.Owner = Me
                optionBox.ShowDialog()

                Try
                    ' If the download fails, the previous decimal places stay in effect and the
                    ' error is only logged.
                    oConfig.decimalPlaces = oLoans.downloadParametro(Parametros.decimales, initialDecimalPlaces(oConfig.curPais))
                Catch ex As Exception
                    debugLog(ex, curConf.developingMachine)
                End Try

                Try
                    ' If the parameter cannot be read, the default "25000" is stored for later
                    ' runs. costoEmbargo keeps its current value during this call.
                    costoEmbargo = oConfig.toDecimal(oLoans.spParametrosTA.spParametroID(Parametros.CostoEmbargo), False, False)
                Catch ex As Exception
                    Try
                        oLoans.spParametrosTA.Insert(Parametros.CostoEmbargo, "25000")
                    Catch ex2 As Exception
                        debugLog(ex2, curConf.developingMachine)
                    End Try
                    debugLog(ex, curConf.developingMachine)
                End Try


                Try
                    ' Turns a Spanish year pattern into a .NET one, so "dd/mm/aaaa" becomes
                    ' "dd/mm/yyyy". Every "a" in the stored text is replaced, not only the ones in
                    ' the year.
                    dateFormat = oLoans.spParametrosTA.spParametroID(Parametros.dateFormat).ToString.Replace("a", "y")
                Catch ex As Exception
                    Try
                        ' When reading fails, the format that is current in memory is written back
                        ' as the stored parameter.
                        oLoans.spParametrosTA.Insert(Parametros.dateFormat, dateFormat)
                    Catch e5x As Exception
                        debugLog(e5x, curConf.developingMachine)
                    End Try
                    debugLog(ex, curConf.developingMachine)
                End Try

                Try
                    ' Each column width is read on its own. If one fails, a default width (85, 85
                    ' or 70) is inserted for later runs and this column keeps its current width.
                    ManageLoan.listCuotaCobrado.Width = oLoans.spParametrosTA.spParametroID(Parametros.ListCuotaACobrado)
                Catch ex As Exception
                    Try
                        oLoans.spParametrosTA.Insert(Parametros.ListCuotaACobrado, "85")
                    Catch ex2 As Exception
                        debugLog(ex2, True)
                    End Try
                    debugLog(ex, True)
                End Try

                Try
                    ManageLoan.listCuotaPrincipal.Width = oLoans.spParametrosTA.spParametroID(Parametros.ListCuotaACapital)
                Catch ex As Exception
                    Try
                        oLoans.spParametrosTA.Insert(Parametros.ListCuotaACapital, "85")
                    Catch ex2 As Exception
                        debugLog(ex2, True)
                    End Try
                    debugLog(ex, True)
                End Try

                Try
                    ManageLoan.listCuotaIntereses.Width = oLoans.spParametrosTA.spParametroID(Parametros.ListCuotaAIntereses)
                Catch ex As Exception
                    Try
                        oLoans.spParametrosTA.Insert(Parametros.ListCuotaAIntereses, "70")
                    Catch ex2 As Exception
                        debugLog(ex2, True)
                    End Try
                    debugLog(ex, True)
                End Try
                ' The values held in memory win over the stored widths, but only when the column
                ' is visible (width above 0) and the kept value is greater than 80.
                If ManageLoan.listCuotaPrincipal.Width > 0 And listCuotaPrincipal > 80 Then
                    ManageLoan.listCuotaPrincipal.Width = listCuotaPrincipal
                End If
                If ManageLoan.listCuotaIntereses.Width > 0 And listCuotaIntereses > 80 Then
                    ManageLoan.listCuotaIntereses.Width = listCuotaIntereses
                End If
                If ManageLoan.listCuotaCobrado.Width > 0 And listCuotaAbonado > 80 Then
                    ManageLoan.listCuotaCobrado.Width = listCuotaAbonado
                End If

                Try
                    ' No default is inserted for this width; a failure is only logged.
                    ManageLoan.listPrestamosCodigo.Width = oLoans.spParametrosTA.spParametroID(Parametros.CodigoPrestamos)
                Catch ex As Exception
                    debugLog(ex, True)
                End Try
                ManageLoan.ListCuotas.Refresh()
            Else
                handleMessage("Usted no tiene acceso para manejar opciones.")
            End If

            ' The tax labels are rebuilt on a separate thread. This runs whether or not the user
            ' was authorised, because the line sits outside the If.
            impuestosThread = New System.Threading.Thread(AddressOf impuestoLabels)
            impuestosThread.Start()

        Catch ex As Exception
            debugLog(ex, True)
        Finally
            Try
                ' Only administrators and internal control have the dialog destroyed here. When
                ' the dialog was never created, the call fails and the error is ignored.
                If oConfig.curEmpleadoCargo = RecursoRol.Administrador Or oConfig.curEmpleadoCargo = RecursoRol.ControlInterno Then
                    optionBox.destroy()
                End If
            Catch ex As Exception

            End Try

        End Try
    End Sub

    ''' <summary>
    ''' Handles the Opciones menu item by opening the options dialog at its default page (0).
    ''' </summary>
    Private Sub OpcionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpcionesToolStripMenuItem.Click
        Try
            loadOptions()
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub


    ''' <summary>
    ''' Looks up the phone number of the borrower or guarantor of a loan that is already in
    ''' ManageLoan's loaded table, and writes a status message when the number is missing or too
    ''' short. Errors are logged and rethrown.
    ''' </summary>
    Public Sub llamarDeudor(ByVal prestamoID As String, ByVal destino As LLamadas, ByVal deudorType As Destinatario)
        Dim telefono As String = Nothing
        Dim nombreClliente As String = Nothing
        Dim prestamo As prestamosDS.spPrestamosRow = Nothing
        Dim ClienteID As Integer = 0
        Dim tipoLlamada As String = Nothing
        Dim numTipoLLamada As String = Nothing

        Try
            ' When no loaded row matches prestamoID, reading the row below throws, and the
            ' exception is logged and rethrown.
            prestamo = ManageLoan.curPrestamosTable.FindByPrestamoID(prestamoID)

            Select Case deudorType
                Case Destinatario.Deudor
                    ClienteID = prestamo.ClienteID
                Case Destinatario.CoDeudor
                    ' A null GaranteID shows the no co-debtor message and exits. A GaranteID of 0
                    ' leaves ClienteID at 0, so nothing further runs and no message appears.
                    If prestamo.IsGaranteIDNull OrElse prestamo.GaranteID <> 0 Then
                        If Not prestamo.IsGaranteIDNull Then
                            ClienteID = prestamo.GaranteID
                        Else
                            statusText.Text = "El préstamo " & prestamoID & " no tiene co-deudor."
                            Exit Sub
                        End If
                    End If
                Case Else
            End Select

            ' ClienteID is still 0 for any deudorType other than Deudor or CoDeudor, which makes
            ' the call do nothing.
            If Not ClienteID = 0 Then
                nombreClliente = oLoans.spClientesTA.spClienteRetrieveNombre(ClienteID)
                Select Case destino
                    Case LLamadas.Casa
                        numTipoLLamada = oLoans.retrieveTel(ClienteID, Entidades.Clientes, tipoTelefonico.Casa)
                    Case LLamadas.Celular
                        numTipoLLamada = oLoans.retrieveTel(ClienteID, Entidades.Clientes, tipoTelefonico.Celular)
                    Case LLamadas.Trabajo
                        numTipoLLamada = oLoans.retrieveTel(ClienteID, Entidades.Clientes, tipoTelefonico.Trabajo)
                    Case Else
                End Select
                ' The enum member's name, such as Casa, is used as the phone type in the status
                ' messages.
                tipoLlamada = [Enum].GetName(GetType(LLamadas), destino)
                telefono = numTipoLLamada


                If Not telefono = Nothing Then
                    ' Numbers of 10 or more characters are accepted. A mobile number gets a
                    ' leading "1", so 10 characters become 11. Shorter numbers ask the user to
                    ' check the number.
                    If telefono.Length > 9 Then
                        If destino = LLamadas.Celular Then
                            telefono = "1" & telefono
                        End If
                    Else
                        statusText.Text = "Favor de revisar el número de " & tipoLlamada & " " & numTipoLLamada & " relacionado a " & nombreClliente & "."
                    End If
                Else
                    statusText.Text = nombreClliente & " no tiene número de " & tipoLlamada & " en nuestros archivos."
                End If
            End If


        Catch ex As Exception
            debugLog(ex, curConf.displayMessages)
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Saves one call record for the loan and client under a newly reserved llamadas index for the
    ''' current employee, then releases that reservation.
    ''' </summary>
    Public Sub registrarLLamada(ByVal prestamoID As String, ByVal ClienteID As Integer, ByVal destino As String, ByVal fechaIniciada As Date, ByVal fechaTerminada As Date)
        Dim indexLLamadas As Long = 0
        Try

            ' processIndex reserves the next call index for this employee. The reservation has to
            ' exist before the insert because the insert uses the index as its key.
            indexLLamadas = oLoans.processIndex(IndexesID.llamadas, oConfig.curEmpleadoID, IndexType.creditoID, 2)
            ' New calls are stored with the flag False and the result "Ninguno".
            oLoans.spLLamadasTA.Insert(indexLLamadas, fechaIniciada, fechaTerminada, oConfig.curEmpleadoID, ClienteID, prestamoID, destino, False, "Ninguno")
            If indexLLamadas > 0 Then
                oLoans.releaseIndexID(IndexesID.llamadas, oConfig.curEmpleadoID)
                indexLLamadas = 0
            End If
        Catch ex As Exception
            debugLog(ex, curConf.displayMessages)
            Throw ex
        Finally
            ' The reservation is released on every path, including when processIndex or the insert
            ' throws, so a failed insert does not leave the index held.
            oLoans.releaseIndexID(IndexesID.llamadas, oConfig.curEmpleadoID)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the user through creating login credentials for someone who is already in human
    ''' resources. Answering No opens the new resource tab instead.
    ''' </summary>
    Private Sub AgregarUsuarioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgregarUsuarioToolStripMenuItem.Click
        Try
            Try
                ' Removes any credential with ID -5 before starting. A failure here, for example
                ' when no such row exists, is ignored.
                oLoans.spCredentialTA.spCredentialIDDelete(-5)
            Catch ex As Exception

            End Try

            If MsgBox("El usuario se asigna a la persona quien lo va a utilizar.  Debe tener la persona agregada a los recursos humanos antes de proceder.  Si ya tiene la persona agregada a los recursos humanos, seleccione Si.  Si desea agregar a la persona a los recursos humamos, seleccione No.", MsgBoxStyle.YesNo, "Agregar Usuario") = MsgBoxResult.Yes Then
                Dim oItemList As frmItemList = Nothing
                Dim addCredentialForm As frmCredentials = Nothing

                ' The permission check comes after the question, so a No answer reaches the new
                ' resource tab even for users without the AgregarRecurso right.
                If oLoans.estaAutorizado(Funciones.AgregarRecurso, oConfig.curEmpleadoCargo) Then

                    oItemList = New frmItemList(oLoans.coreDataCopy, oConfig, loadingOption.addUserForm)
                    addCredentialForm = New frmCredentials(oDataBase)

                    oPlanControl.checkUsuarios()
                    oItemList.Owner = Me
                    oItemList.ShowDialog()

                    If oItemList.operacionCancelada Then
                        handleMessage("La operación ha sido cancelada.")
                        Exit Sub
                    End If

                    ' The credentials form is shown only after a person has been picked. The form
                    ' receives that person's name, ID and position (Cargo).
                    If Not oItemList.individualID = Nothing Then
                        addCredentialForm.addUserBox.Text &= oItemList.individualName
                        addCredentialForm.EmpleadoID = oItemList.individualID
                        addCredentialForm.empleadoCargo = oItemList.curEmpleadoRow.Cargo
                        addCredentialForm.Owner = Me
                        addCredentialForm.ShowDialog()
                    End If
                Else
                    statusText.Text = "No tiene suficientes privilegios para utilizar esta opción."
                End If
            Else
                SwithToNuevoRecurso()
            End If
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    Public Sub enableColgarLLamadas(ByVal enable As Boolean)
        Try

        Catch ex As Exception
            debugLog(ex, curConf.displayMessages)
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a date range and a three-character branch code, then has oLoans report the income
    ''' collected for that branch. Any cancel ends the handler, and a bad code raises an exception
    ''' that the Catch below logs.
    ''' </summary>
    Private Sub CobrosDeOficinaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CobrosDeOficinaToolStripMenuItem.Click
        Try
            Dim desde As Date = oLoans.currentDate.Date
            Dim hasta As Date = oLoans.currentDate.Date
            Using cal As New frmCalendar(oConfig, oLoans.currentTime)
            Dim frmSucursalID As New frmInput
            Dim sucursalID As Integer = 0

            ' The calendar opens at the current pointer position, and the same calendar form is
            ' shown twice: first for the start date, then for the end date.
            cal.Top = getcurPoint.Y
            cal.Left = getcurPoint.X
            oConfig.calendarTopText = "Desde "
            cal.ShowDialog()
            If cal.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            ' A date is taken only when the calendar reports a selection. Otherwise the range
            ' bound stays at today's date.
            If oConfig.selectedaDate Then
                desde = oConfig.selectedDate
            End If
            oConfig.calendarTopText = "Hasta "
            cal.setHasta = True
            cal.ShowDialog()
            If cal.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            If oConfig.selectedaDate Then
                hasta = oConfig.selectedDate
            End If

            ' A cancel exits before this line; the calendar has cleared the caption then.
            oConfig.calendarTopText = ""

            frmSucursalID.lblMonto.Text = "Sucursal #"
            frmSucursalID.Owner = Me
            frmSucursalID.ShowDialog()
            If frmSucursalID.operacioCancelada Then
                handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If

            If Not frmSucursalID.txtMonto.Text = Nothing Then
                ' The code must be exactly three characters and parse as an Integer. "012" passes,
                ' while "12" and "1a2" fail. The text as typed, not the parsed number, is sent to
                ' the report, so "012" keeps its leading zero.
                If frmSucursalID.txtMonto.Text.Length = 3 Then
                    If Not Integer.TryParse(frmSucursalID.txtMonto.Text, sucursalID) Then
                        Throw New Exception("Favor de revisar el código de la Sucursal.")
                    End If
                Else
                    Throw New Exception("Favor de revisar el código de la Sucursal.")
                End If
            Else
                Throw New Exception("Favor de revisar el código de la Sucursal.")
            End If
            Me.Refresh()
            oLoans.IngresosCobrados(desde, hasta, frmSucursalID.txtMonto.Text, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
            End Using
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Processes the pending follow-ups for the current employee through a Seguimientos object that
    ''' is bound to this form and the company name.
    ''' </summary>
    Private Sub SegumientosPendientesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SegumientosPendientesToolStripMenuItem.Click
        Try
            Dim seguimientos As New Seguimientos(Me, nombreEmpresa)
            seguimientos.procesarSeguimientos(oConfig.curEmpleadoID)
        Catch ex As Exception
            debugLog(ex, True)
        Finally
            Try

            Catch ex As Exception

            End Try
        End Try
    End Sub

    Private Sub EmpleadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmpleadosToolStripMenuItem.Click
        Try
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the document template editor in Reserved mode. When encapsulation is on, it first asks
    ''' to turn it off and, on Yes, clears both flags and closes this main form so the program can
    ''' be restarted.
    ''' </summary>
    Public Sub documentos()
        Dim documentosForm As frmDocuments = Nothing

        Try
            If curConf.encapsular Or curConf.estaEncapsulado Then
                If MsgBox("Antes de usar la opción para  modificar modelos de documentos debe deshabilitar la función Encapsular y reiniciar " & curConf.curPresTentType.ToString & ".  ¿Desea continuar?", MsgBoxStyle.YesNo) = vbYes Then
                    curConf.encapsular = False
                    curConf.estaEncapsulado = False
                    Me.Close()
                End If
            Else
                documentosForm = New frmDocuments(oLoans.coreDataCopy, Me, DocumentMode.Reserved, Nothing)
                documentosForm.Owner = Me
                documentosForm.StartPosition = FormStartPosition.CenterParent
                documentosForm.ShowDialog()
                ' The window is restored to normal after the modal editor closes.
                Me.WindowState = FormWindowState.Normal
            End If

        Catch ex As Exception
            debugLog(ex, True)
        Finally
            Try
                ' The editor is destroyed whenever it was created, including after an exception.
                ' Errors while destroying it are ignored.
                If Not documentosForm Is Nothing Then
                    documentosForm.destroy()
                End If
            Catch ex As Exception

            End Try

        End Try
    End Sub

    Private Sub DocumentosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DocumentosToolStripMenuItem.Click
        Try
            documentos()
        Catch ex As Exception
            debugLog(ex, curConf.displayMessages)
        End Try
    End Sub

    Private Sub OficinasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OficinasToolStripMenuItem.Click
        Try
            ' Unlike the other dialogs, the offices form is opened modelessly, so this handler
            ' returns at once while the form stays open, owned by this form.
            Dim oficinasForm As New ProBase.frmOficinas(Me) With {.Owner = Me, .StartPosition = FormStartPosition.CenterParent}
            oficinasForm.Show()
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Moves to the resource management tab (tab 2, subtab 1) and passes it the office to work
    ''' with. Errors are logged and rethrown.
    ''' </summary>
    Public Sub SwithToManejarRecursos(ByVal SucursalID As Short)
        Try
            tabFrame.SelectedIndex = 2
            tabFrame.Refresh()
            ' The office ID is set before the subtab is selected.
            oRecursosControl.passedOfficeID = SucursalID
            oRecursosControl.TabRecursos.SelectedIndex = 1
            oRecursosControl.TabRecursos.Refresh()
            oRecursosControl.TabManejarRecursos.Focus()
        Catch ex As Exception
            debugLog(ex, curConf.displayMessages)
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Moves to the resource tab's first subtab and starts a new resource entry there. The "No"
    ''' path of the add-user handler calls this.
    ''' </summary>
    Public Sub SwithToNuevoRecurso()
        Try
            tabFrame.SelectedIndex = 2
            tabFrame.Refresh()
            oRecursosControl.TabRecursos.SelectedIndex = 0
            oRecursosControl.nuevoRecurso()
            oRecursosControl.TabRecursos.Refresh()
            oRecursosControl.TabManejarRecursos.Focus()
        Catch ex As Exception
            debugLog(ex, curConf.displayMessages)
            Throw ex
        End Try
    End Sub

    Public Sub switchToManejarPrestamos(ByVal SucursalID As Short)
        Try
            tabFrame.SelectedIndex = 0
            tabFrame.Refresh()
            ManageLoan.TabLoanTech.SelectedIndex = 0
            ManageLoan.TabLoanTech.Refresh()
            ManageLoan.TabPrestamos.Focus()
            ManageLoan.downloadPrestamos(SucursalID, apartaciones.Todos, 0, True)
        Catch ex As Exception
            debugLog(ex, curConf.displayMessages)
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Moves to the create-loan subtab (tab 0, subtab 1) and starts a new loan for the given client
    ''' row.
    ''' </summary>
    Public Sub switchToNuevoPrestamos(ByVal clienteRow As clientesDS.spClientesRow)
        Try
            tabFrame.SelectedIndex = 0
            tabFrame.Refresh()
            ManageLoan.TabLoanTech.SelectedIndex = 1
            ManageLoan.TabLoanTech.Refresh()
            ManageLoan.TabCrearPrestamo.Focus()
            ManageLoan.nuevoPrestamo(clienteRow)
        Catch ex As Exception
            debugLog(ex, curConf.displayMessages)
            Throw ex
        End Try
    End Sub

End Class
