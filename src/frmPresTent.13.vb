' Menu handlers for the main loan form: database backup and restore, receipt template editing,
' turning encapsulation off, starting and managing loans, date-range reports and a few settings
' dialogs and web pages. Most report handlers show one shared calendar dialog once or twice and
' read the chosen dates back from oConfig (calendarTopText, selectedaDate, selectedDate). They
' then pass the range, with the current employee's role and ID, to a report method on oLoans.
' Backup and restore run on a thread kept in the shared respaldoThread field. Each handler catches
' its own exceptions and routes them to debugLog or handleMessage.
Imports CoreBase
Imports loanBase
Imports coreTech
Imports coreTypes
Imports CoreDB
Imports Config
Imports Debug
Imports ProBase
Imports Respaldos

Partial Public Class frmPresTent
    Inherits Form

    ''' <summary>
    ''' Declared WithEvents, so Handles clauses in this class can bind to events the backup object
    ''' raises. respaldarDatos replaces the object on every call.
    ''' </summary>
    Dim WithEvents oRespaldo As backuPTent
    ''' <summary>
    ''' Builds a backup object from the loan database connection, the database name and the local
    ''' backup folder. It runs backupDatabase on a thread only when the configuration says the
    ''' current database is local; otherwise the object is created but no backup starts. The last
    ''' two arguments to handleMessage tie these progress messages to developingMachine.
    ''' </summary>
    Private Sub respaldarDatos()
        Try
            Call handleMessage("Evento  RespaldarDatosToolStripMenuItem va a comenzar.   ", "Respaldo", curConf.developingMachine, curConf.developingMachine)
            oRespaldo = New backuPTent(oLoans.dbConnect, oDataBase.oData.retrieveDataBase, folderForLocalBackup)
            Call handleMessage("curConf.isCurDataBaseLocal " & oConfig.isCurDataBaseLocal, "Respaldo", curConf.developingMachine, curConf.developingMachine)
            If oConfig.isCurDataBaseLocal Then
                respaldoThread = New Threading.Thread(AddressOf oRespaldo.backupDatabase)
                ' As a background thread it does not keep the process alive, so the application
                ' can exit while the backup is still running.
                respaldoThread.IsBackground = True
                respaldoThread.Start()

            End If


            ' This is logged right after the thread starts, not when the backup finishes, because
            ' backupDatabase runs asynchronously.
            Call handleMessage("Procesando Respaldar Datos..... ", "Respaldo", curConf.developingMachine, curConf.developingMachine)
        Catch ex As Exception
            Call handleMessage(ex, curConf.developingMachine, True)
            Call debugLog(ex, True, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Restores the database from a file the user picks. A registration check comes first, then a
    ''' warning, then a file dialog, and finally frmRestore.restoreBackup runs on respaldoThread.
    ''' </summary>
    Private Sub RestaurarDatosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RestaurarDatosToolStripMenuItem.Click
        Try
            ' cude becomes True when the registration fails the format rule: PresTentReg must be
            ' non-empty, exactly 29 characters long, and split on "-" into exactly six parts. For
            ' example, a 29-character value with five dashes passes, while one with four dashes
            ' fails. Comparing a String with = Nothing in VB is also True for "", so an empty
            ' value fails too.
            Dim cude As Boolean = False
            If curConf.PresTentReg = Nothing Then
                cude = True
            ElseIf curConf.PresTentReg.Length = 29 Then
                If curConf.PresTentReg.Split("-").Length <> 6 Then
                    cude = True
                End If
            Else
                cude = True
            End If
            If cude Then
                ' On a developing machine the raw registration value is shown to help diagnose a
                ' rejected licence.
                If curConf.developingMachine Then
                    handleMessage(curConf.PresTentReg)
                End If
                ' MsgBox style 4 shows Yes and No buttons. Yes opens the purchase page for the
                ' current product type in the browser through Explorer; a type not listed in the
                ' Select opens nothing. The handler exits in every case.
                If MsgBox("Su licencia no permite acceso a esta función.  ¿Desea ver los precios de las licencias?", 4) = MsgBoxResult.Yes Then
                    Select Case curConf.curPresTentType
                        Case presTentType.presTent
                            Shell("Explorer.exe https://vendor.example/ComprarPresTentOferta.aspx",  AppWinStyle.NormalFocus)
                        Case presTentType.talteNo
                            Shell("Explorer.exe https://vendor.example/ComprarTalteNoOferta.aspx",  AppWinStyle.NormalFocus)
                        Case presTentType.Presterativa
                            Shell("Explorer.exe https://vendor.example/ComprarPresterativaOferta.aspx",  AppWinStyle.NormalFocus)
                    End Select
                End If
                Exit Sub
            End If
            statusText.Text = "Conectándose a la base de datos..."
            ' This is an informational box with only an OK button, so the user cannot cancel the
            ' restore at this point.
            MsgBox("Debe reiniciar todas las instancias de " & curConf.curPresTentType.ToString() & " luego de restaurar los datos.  Algunas veces también puede ser requerido que se reinicie la instancia del servidor SQL.")
            Try
                Dim dialog As New OpenFileDialog
                dialog.Multiselect = False
                dialog.Title = "Elegir archivo para restaurar Base de Datos"
                dialog.DefaultExt = "*"

                dialog.CheckPathExists = True
                dialog.CheckFileExists = True
                ' The filter has five entries and the last two both match *.bak. The dialog opens
                ' on the first entry, all files.
                dialog.Filter = "Todos los Archivos|*.*|" & curConf.curPresTentType.ToString() & " Respaldo de Datos|*.ptbk|Respaldos de Datos|*.bkup|Respaldos Directos|*.bak|Respaldos Comprimidos|*.bak"
                ' The dialog starts in the same folder that respaldarDatos uses for local backups.
                dialog.InitialDirectory = folderForLocalBackup
                If dialog.ShowDialog() = DialogResult.OK Then
                    ' Cancelling the dialog or getting an empty file name throws. The inner Catch
                    ' reports it through handleMessage, gated by displayMessages, so no restore
                    ' starts.
                    If dialog.FileName <> Nothing Then
                        Dim oRestore As Respaldos.frmRestore
                        ' The restore gets the database name and the chosen path. Its thread
                        ' overwrites the respaldoThread reference, and unlike the backup thread it
                        ' is not marked as a background thread.
                        oRestore = New Respaldos.frmRestore(oDataBase.retrieveDataBase(), dialog.FileName)
                        statusText.Text = "Conectándose a la base de datos..."
                        respaldoThread = New Threading.Thread(AddressOf oRestore.restoreBackup)
                        respaldoThread.Start()

                    Else
                        Throw New Exception("Ningún archivo fue seleccionado.")
                    End If
                Else
                    Throw New Exception("Ningún archivo fue seleccionado.")
                End If
            Catch ex As Exception
                handleMessage(ex, curConf.displayMessages, True)
            End Try

        Catch ex As Exception
            ' The outer Catch only sees errors raised before the inner Try, such as those from the
            ' registration check or the status updates.
            Debug.debugg.handleMessage(ex, curConf.developingMachine, True)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Opens the document editor in Template mode as a modal child. While encapsulation is on, it
    ''' refuses and offers instead to clear both encapsulation flags and close the form, so a
    ''' restart is needed. The Finally block calls destroy on the editor whether the dialog closed
    ''' normally or threw, and any error from destroy is discarded.
    ''' </summary>
    Sub modelosDeRecibos()
        Dim ofrmDocuments As Documentos.frmDocuments = Nothing
        Try

            ' Either flag alone is enough to block template editing.
            If curConf.encapsular Or curConf.estaEncapsulado Then
                If MsgBox("Antes de usar la opción para modificar modelos de recibos debe deshabilitar la función Encapsular y reiniciar " & curConf.curPresTentType.ToString() & ".  ¿Desea continuar?", 4) = MsgBoxResult.Yes Then
                    ' Both flags are cleared before Close, so any code that runs during closing
                    ' already sees encapsulation off.
                    curConf.encapsular = False
                    curConf.estaEncapsulado = False
                    Me.Close()
                End If

                Exit Sub
            End If

            Dim ocoreData = oLoans.coreDataCopy()
            ofrmDocuments = New Documentos.frmDocuments(ocoreData, Me, DocumentMode.Template, Nothing)
            ofrmDocuments.Owner = Me
            ofrmDocuments.StartPosition = FormStartPosition.CenterParent

            ofrmDocuments.ShowDialog()
            ' Once the modal editor closes, the main window is put back to Normal state.
            Me.WindowState = FormWindowState.Normal

        Catch ex As Exception
            debugLog(ex, True, Nothing)
        Finally
            Try
                If ofrmDocuments IsNot Nothing Then
                    ofrmDocuments.destroy()
                End If
            Catch ex2 As Exception

            End Try

        End Try


    End Sub
    Private Sub RecibosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RecibosToolStripMenuItem.Click
        Try
            modelosDeRecibos()
        Catch ex As Exception
            debugLog(ex, curConf.displayMessages, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the encapsulation flags and closes the form, the same as modelosDeRecibos, but
    ''' without opening the editor. If neither flag is set, it only reports that the product is not
    ''' encapsulated.
    ''' </summary>
    Private Sub DesEncapsularToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DesEncapsularToolStripMenuItem.Click
        Try
            If curConf.encapsular Or curConf.estaEncapsulado Then
                If MsgBox("Para DesEncapsular debe reiniciar " & curConf.curPresTentType.ToString() & ".  ¿Desea continuar?", 4) = MsgBoxResult.Yes Then
                    curConf.encapsular = False
                    curConf.estaEncapsulado = False
                    Me.Close()
                End If
            Else
                handleMessage(curConf.curPresTentType.ToString() & " no se encuentra Encapsulado.")
            End If

        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Yes sends the user to the new-customer screen with continuarPrestamo set, so that saving the
    ''' customer leads on to the loan-terms screen, as the message explains. No goes straight to the
    ''' add-loan screen.
    ''' </summary>
    Private Sub AgregarPréstamoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AgregarPréstamoToolStripMenuItem.Click
        Try

            If MsgBox("¿Desea agregar un nuevo " & curConf.curConsumidor & " para gestionar este nuevo préstamo?", 4) = MsgBoxResult.Yes Then
                ' The flag is set before switching screens, so it is already in place when the
                ' customer screen is shown.
                ManageLoan.continuarPrestamo = True
                MsgBox(curConf.curPresTentType.ToString() & " lo va a llevar a la pantalla para que llene los datos del " & curConf.curConsumidor & ".  Una vez los llene y le de a guardar, " & curConf.curPresTentType.ToString() & " lo va a llevar a la pantalla para que ingrese los términos para el préstamo.")
                switchToNuevoCliente(False)
            Else
                Call switchToAgregarNuevoPrestamo()
            End If

        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub ManejarPréstamoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManejarPréstamoToolStripMenuItem.Click
        Try
            ' Loan management is scoped to the current employee's office ID.
            Call switchToManejarPrestamos(oConfig.curEmpleadoOficinaID)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Prompts for a date range and shows the income breakdown. Both bounds default to today's date
    ''' with the time removed. One calendar instance is shown twice: first captioned "Desde ", then
    ''' with setHasta True and captioned "Hasta ". Cancelling at either step exits without a report,
    ''' and Using still disposes the calendar. A step that ends without selectedaDate keeps today
    ''' for that bound; for example, choosing the 1st and then skipping the second step gives a
    ''' range from the 1st to today.
    ''' </summary>
    Private Sub IngresosAlCorteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IngresosAlCorteToolStripMenuItem.Click
        Try
            Dim fechaAl As Date = oLoans.currentDate.Date
            Dim fechaHasta As Date = oLoans.currentDate.Date
            Using oFrmCalendar = New frmCalendar(oConfig, oLoans.currentTime)
            oFrmCalendar.Top = (getcurPoint().Y)
            oFrmCalendar.Left = (getcurPoint().X)
            ' The calendar reads its caption from the shared oConfig, not from a form property.
            ' That is why it is reset to "" once both dates are taken, so later calendar uses do
            ' not inherit it.
            oConfig.calendarTopText = "Desde "
            oFrmCalendar.ShowDialog()
            If oFrmCalendar.operacionCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            If oConfig.selectedaDate Then
                fechaAl = oConfig.selectedDate
            End If

            oConfig.calendarTopText = "Hasta "
            oFrmCalendar.setHasta = True
            oFrmCalendar.ShowDialog()
            If oFrmCalendar.operacionCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using
            ' The result is read from oConfig after the Using block has ended, which works because
            ' the selection is stored there rather than on the disposed form.
            If oConfig.selectedaDate Then
                fechaHasta = oConfig.selectedDate
            End If
            oConfig.calendarTopText = ""
            Me.Refresh()

            ' The report covers every collection kind for current accounts; the last two arguments
            ' are left as Nothing.
            Call oLoans.reporteDesgloseIngresosAlCorte(fechaAl, fechaHasta, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID, reportesDeCobros.Todos, TipoDeCuenta.Corriente, Nothing, Nothing)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' This follows the same two-step range flow as IngresosAlCorte; only the report method
    ''' differs.
    ''' </summary>
    Private Sub PréstamosAlCorteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PréstamosAlCorteToolStripMenuItem.Click
        Try
            Dim fechaAl As Date = oLoans.currentDate.Date
            Dim fechaHasta As Date = oLoans.currentDate.Date
            Using oFrmCalendar = New frmCalendar(oConfig, oLoans.currentTime)
            oFrmCalendar.Top = (getcurPoint().Y)
            oFrmCalendar.Left = (getcurPoint().X)
            oConfig.calendarTopText = "Desde "
            oFrmCalendar.ShowDialog()
            If oFrmCalendar.operacionCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            If oConfig.selectedaDate Then
                fechaAl = oConfig.selectedDate
            End If

            oConfig.calendarTopText = "Hasta "
            oFrmCalendar.setHasta = True
            oFrmCalendar.ShowDialog()
            If oFrmCalendar.operacionCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using
            If oConfig.selectedaDate Then
                fechaHasta = oConfig.selectedDate
            End If
            oConfig.calendarTopText = ""
            Me.Refresh()
            Call oLoans.reporteDesglosePrestamosAlCorte(fechaAl, fechaHasta, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID, reportesDeCobros.Todos, TipoDeCuenta.Corriente, Nothing, Nothing)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the management-mode form modally, then calls ImplementarAutorizaciones so that
    ''' permissions are reapplied to match any mode chosen in the dialog.
    ''' </summary>
    Public Sub modoDeGestion()
        Try
            Dim ModoGestionForm As Form
            ModoGestionForm = New frmModoGestionPres(Me)
            ModoGestionForm.Owner = Me
            ModoGestionForm.ShowDialog()
            Call ImplementarAutorizaciones()
        Catch ex As Exception
            debugLog(ex, curConf.developingMachine, Nothing)
        End Try
    End Sub

    Private Sub ModoDeGestiónToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModoDeGestiónToolStripMenuItem.Click
        Try
            modoDeGestion()
        Catch ex As Exception
            debugLog(ex, curConf.displayMessages, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' No dates are asked for here: both bounds are today's date.
    ''' </summary>
    Private Sub SaldosCorrientesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaldosCorrientesToolStripMenuItem.Click
        Try
            Dim fechaAl As Date = oLoans.currentDate.Date
            Dim fechaHasta As Date = oLoans.currentDate.Date
            Call oLoans.reporteDesgloseBalancesAlCorte(fechaAl, fechaHasta, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID, reportesDeCobros.Todos, TipoDeCuenta.Corriente, Nothing, Nothing)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' After the ID-format dialog closes, the client screen reloads its ID type list so that edited
    ''' formats show up there.
    ''' </summary>
    Private Sub FormatosDeIDsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FormatosDeIDsToolStripMenuItem.Click
        Try
            Dim opform As Form = New frmIDFormat(oLoans.coreDataCopy(), oConfig.curEmpleadoID)
            opform.Owner = Me
            opform.ShowDialog()
            oClientes.reloadIDTypeBox()
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub
    Private Sub AsistenciaRemotaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AsistenciaRemotaToolStripMenuItem.Click
        Try
            Dim opform As Form = New frmAcRemoto()
            opform.Owner = Me
            opform.ShowDialog()
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub DiasFeriadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DiasFeriadosToolStripMenuItem.Click
        Try

            ' Show is non-modal, so the handler returns at once and the holidays window stays open
            ' next to the main form.
            Dim ofrmDiasFeriados = New frmDiasFeriados(Me)
            ofrmDiasFeriados.Owner = Me
            ofrmDiasFeriados.StartPosition = FormStartPosition.CenterParent
            ofrmDiasFeriados.Show()

        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Only the end date is asked for. The start is fixed at oLoans.currentDate and, unlike the
    ''' defaults above, is assigned without .Date, so any time part it carries is kept. The report
    ''' is also limited to the current employee's office.
    ''' </summary>
    Private Sub PagosCobrablesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PagosCobrablesToolStripMenuItem.Click
        Try
            Dim fechaAl As Date = oLoans.currentDate.Date
            Dim fechaHasta As Date = oLoans.currentDate.Date
            Using oFrmCalendar = New frmCalendar(oConfig, oLoans.currentTime)
            oFrmCalendar.Top = (getcurPoint().Y)
            oFrmCalendar.Left = (getcurPoint().X)

            fechaAl = oLoans.currentDate

            oConfig.calendarTopText = "Hasta"
            oFrmCalendar.setHasta = True
            oFrmCalendar.ShowDialog()

            If oFrmCalendar.operacionCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using

            If oConfig.selectedaDate Then
                fechaHasta = oConfig.selectedDate

            End If
            oConfig.calendarTopText = ""
            Me.Refresh()
            oLoans.IngresosGanados(fechaAl, fechaHasta, oConfig.curEmpleadoOficinaID, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the online user manual in the browser through Explorer.
    ''' </summary>
    Private Sub ManualDeUsoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManualDeUsoToolStripMenuItem.Click
        Try
            If repName = Nothing Then
                Shell("explorer.exe https://vendor.example/ManualDeUso/",  AppWinStyle.NormalFocus)
            Else
                Shell("explorer.exe https://vendor.example/ManualDeUso/",  AppWinStyle.NormalFocus)
            End If
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Shows current balances with both bounds fixed at today; no calendar is shown.
    ''' </summary>
    Private Sub SaldosCorrientesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SaldosCorrientesToolStripMenuItem1.Click
        Try
            Dim fechaAl As Date = oLoans.currentDate.Date
            Dim fechaHasta As Date = oLoans.currentDate.Date
            oLoans.reporteDesgloseSaldosCorrientes(fechaAl, fechaHasta, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID, reportesDeCobros.Todos, TipoDeCuenta.Corriente, Nothing, Nothing)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' This uses the same two-step Desde/Hasta flow as IngresosAlCorte, then calls
    ''' ReporteDesgloseSeleccionado with the chosen range.
    ''' </summary>
    Private Sub EstadosAlCorteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EstadosAlCorteToolStripMenuItem.Click
        Try
            Dim fechaAl As Date = oLoans.currentDate.Date
            Dim fechaHasta As Date = oLoans.currentDate.Date
            Using oFrmCalendar = New frmCalendar(oConfig, oLoans.currentTime)
            oFrmCalendar.Top = (getcurPoint().Y)
            oFrmCalendar.Left = (getcurPoint().X)
            oConfig.calendarTopText = "Desde "
            oFrmCalendar.ShowDialog()
            If oFrmCalendar.operacionCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            If oConfig.selectedaDate Then
                fechaAl = oConfig.selectedDate
            End If

            oConfig.calendarTopText = "Hasta "
            oFrmCalendar.setHasta = True
            oFrmCalendar.ShowDialog()
            If oFrmCalendar.operacionCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using
            If oConfig.selectedaDate Then
                fechaHasta = oConfig.selectedDate
            End If
            oConfig.calendarTopText = ""
            Me.Refresh()

            oLoans.ReporteDesgloseSeleccionado(fechaAl, fechaHasta, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID, reportesDeCobros.Todos, TipoDeCuenta.Corriente, Nothing, Nothing)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Shows active loans for the current role and employee, with no date range.
    ''' </summary>
    Private Sub ActivosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActivosToolStripMenuItem.Click
        Try
            oLoans.DesgloseDePrestamosActivos(oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a branch code and shows that branch's active loans. The text must be exactly three
    ''' characters and parse as an Integer: for example, "007" passes, while "7" or "12a" throw and
    ''' are logged. A cancelled input exits with a message instead.
    ''' </summary>
    Private Sub PorSucursalesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PorSucursalesToolStripMenuItem.Click
        Try
            Dim oInputForm As frmInput = New frmInput

            Dim SucursalID As Integer = 0
            oInputForm.lblMonto.Text = "SucursalID"
            oInputForm.Owner = Me
            oInputForm.ShowDialog()
            If oInputForm.operacioCancelada = True Then
                Call handleMessage("La operación ha sido cancelada.")
                Exit Sub
            Else


                If oInputForm.txtMonto.Text <> Nothing Then
                    If oInputForm.txtMonto.Text.Length = 3 Then
                        If Not Integer.TryParse(oInputForm.txtMonto.Text, SucursalID) Then
                            Throw New Exception("Favor de revisar el código de la Sucursal.")
                        End If
                    Else
                        Throw New Exception("Favor de revisar el código de la Sucursal.")
                    End If
                Else
                    Throw New Exception("Favor de revisar el código de la Sucursal.")
                End If
            End If
            Me.Refresh()
            ' The typed text is passed on, not the parsed SucursalID, so "007" reaches the report
            ' with its leading zeros intact.
            oLoans.DesgloseDePrestamosActivosSucursal(oInputForm.txtMonto.Text)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a loan officer from a list, then shows that officer's active loans. If
    ''' the dialog closes with no individualID, nothing happens.
    ''' </summary>
    Private Sub PorEncargadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PorEncargadoToolStripMenuItem.Click
        Try
            Dim olist As New frmItemList(oLoans.coreDataCopy(), oConfig, loadingOption.loanOfficers)
            Me.Refresh()
            olist.Owner = Me
            olist.ShowDialog()
            If olist.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada.")
            Else
                If olist.individualID <> Nothing Then

                    ' paraGerente is set before the report is called and is not reset in this
                    ' handler.
                    paraGerente = True
                    oLoans.DesgloseDePrestamosActivosPorEmpleado(olist.individualName, CInt(olist.individualID))
                End If

            End If
        Catch ex As Exception
            debugLog(ex, curConf.displayMessages, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' No cancellation flag is checked here: any non-empty text left in the box is passed to
    ''' cambiarWebPage, while empty text changes nothing.
    ''' </summary>
    Private Sub CambiarWebToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CambiarWebToolStripMenuItem.Click
        Try
            Dim oInputForm As frmInput = New frmInput
            oInputForm.lblMonto.Text = "WebPage:"
            oInputForm.Owner = Me
            oInputForm.ShowDialog()
            If oInputForm.txtMonto.Text <> Nothing Then
                oLoans.cambiarWebPage(oInputForm.txtMonto.Text)
            End If
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the cost-types editor modally, passing this form and oLoans.
    ''' </summary>
    Private Sub TipoDeCostosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TipoDeCostosToolStripMenuItem.Click
        Try
            Dim opform As Form = New frmTipoDeCostos(Me, oLoans, False)
            opform.Owner = Me
            opform.ShowDialog()
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the FTP backup offers page in the browser through Explorer.
    ''' </summary>
    Private Sub RespaldosFTPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RespaldosFTPToolStripMenuItem.Click
        Try
            Shell("Explorer.exe https://vendor.example/FTP-Ofertas.aspx",  AppWinStyle.NormalFocus)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the data-hosting offers page in the browser through Explorer.
    ''' </summary>
    Private Sub HospedajeDeDatosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HospedajeDeDatosToolStripMenuItem.Click
        Try
            Shell("Explorer.exe https://vendor.example/SQL-Ofertas.aspx",  AppWinStyle.NormalFocus)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

End Class
