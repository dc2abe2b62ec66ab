Imports coreTech
Imports CoreBase
Imports ProBase
Imports Debug
Imports Config
Imports Documentos
Imports coreTypes
Imports System.Threading
Imports System.IO
Partial Public Class frmPresTent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for a single start date and runs the profile report from that date up to today. The
    ''' date chosen in the calendar comes back through oConfig.selectedaDate and
    ''' oConfig.selectedDate, not from the form itself, so it can still be read after the Using
    ''' block has disposed the calendar. If no date was flagged as chosen, Desde stays at today, and
    ''' the report then covers a single day.
    ''' </summary>
    Private Sub RelaciónDePerfilesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RelaciónDePerfilesToolStripMenuItem.Click
        Try
            ' Both bounds start at the loan system's current date without its time part; only
            ' Desde can be changed below, so Hasta is always today.
            Dim Desde As Date = oLoans.currentDate.Date
            Dim Hasta As Date = oLoans.currentDate.Date
            Using precalendar As CoreBase.frmCalendar = New CoreBase.frmCalendar(oConfig, oLoans.currentTime)
            precalendar.Top = getcurPoint().Y
            precalendar.Left = getcurPoint().X
            ' The calendar's caption text is held on the shared configuration object and set
            ' before the dialog is shown, so it is cleared again after use.
            oConfig.calendarTopText = "Desde "
            precalendar.ShowDialog()
            ' A Return inside Using still disposes the calendar, and the report is skipped.
            If precalendar.operacionCancelada = True Then
                debugg.handleMessage("La operación ha sido cancelada")
                Return
            End If
            End Using
            If oConfig.selectedaDate = True Then
                Desde = oConfig.selectedDate
            End If
            oConfig.calendarTopText = ""
            ' Repaints the form so the closed dialog is no longer drawn while the report runs on
            ' the UI thread.
            Refresh()
            oLoans.relacionDePerfiles(Desde, Hasta, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Asks for a date range through one calendar form shown twice, then runs the
    ''' projected-balances report for the current employee's role and ID.
    ''' </summary>
    Private Sub SaldosProyectadosPorPagosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaldosProyectadosPorPagosToolStripMenuItem.Click
        Try
            Dim Desde As Date = oLoans.currentDate.Date
            Dim Hasta As Date = oLoans.currentDate.Date
            Using precalendarhasta As CoreBase.frmCalendar = New CoreBase.frmCalendar(oConfig, oLoans.currentTime)
            precalendarhasta.Top = getcurPoint().Y
            precalendarhasta.Left = getcurPoint().X
            oConfig.calendarTopText = "Desde "
            ' The first showing fills oConfig.selectedDate. That value must be copied into Desde
            ' before the second showing, because the second one overwrites the same shared field.
            precalendarhasta.ShowDialog()
            If precalendarhasta.operacionCancelada = True Then
                debugg.handleMessage("La operación ha sido cancelada")
                Return
            End If
            If oConfig.selectedaDate = True Then
                Desde = oConfig.selectedDate
            End If
            oConfig.calendarTopText = "Hasta "
            ' setHasta is switched on only for the second showing, so the same calendar instance
            ' serves as both the start and the end picker.
            precalendarhasta.setHasta = True
            precalendarhasta.ShowDialog()
            If precalendarhasta.operacionCancelada = True Then
                debugg.handleMessage("La operación ha sido cancelada")
                Return
            End If
            End Using
            ' Hasta is read after the Using block ends; this works because the value lives on
            ' oConfig. For example, picking the 1st and then the 15th gives Desde = 1st and Hasta
            ' = 15th; if no date is flagged as chosen, either bound stays at today.
            If oConfig.selectedaDate = True Then
                Hasta = oConfig.selectedDate
            End If
            oConfig.calendarTopText = ""
            Refresh()
            oLoans.ReporteDesgloseProyectado(Desde, Hasta, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Accumulated-balances report up to a cut-off date. Desde is never changed, so it passes
    ''' today's date, and only the end date comes from the calendar, which is shown in setHasta
    ''' mode.
    ''' </summary>
    Private Sub SaldosAcumuladosAlCorteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaldosAcumuladosAlCorteToolStripMenuItem.Click
        Try
            Dim Desde As Date = oLoans.currentDate.Date
            Dim Hasta As Date = oLoans.currentDate.Date
            Using precalendarhasta As CoreBase.frmCalendar = New CoreBase.frmCalendar(oConfig, oLoans.currentTime)
            precalendarhasta.Top = getcurPoint().Y
            precalendarhasta.Left = getcurPoint().X
            oConfig.calendarTopText = "Hasta "
            precalendarhasta.setHasta = True
            precalendarhasta.ShowDialog()
            If precalendarhasta.operacionCancelada = True Then
                debugg.handleMessage("La operación ha sido cancelada")
                Return
            End If
            End Using
            If oConfig.selectedaDate = True Then
                Hasta = oConfig.selectedDate
            End If
            oConfig.calendarTopText = ""
            Refresh()
            ' The same pattern ends here: clear the caption, repaint, then call the report with
            ' both dates and the current employee's role and ID.
            oLoans.reporteDesgloseAcumulados(Desde, Hasta, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the free-licence flow. It checks that this machine may use it, makes sure an
    ''' installation ID is stored, lets the user confirm the company data, and registers an email
    ''' address unless this is a demo system. Finally, if fewer than three tries have been used, it
    ''' opens the offer form.
    ''' </summary>
    Private Sub AdquirirLicenciaGratisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdquirirLicenciaGratisToolStripMenuItem.Click


        Dim installationID As Integer = 0
        Dim presTentEmail As String = Nothing
        Dim sysTaskError As Boolean

        Try

            ' Stops at once when the configuration says this installation cannot take the free
            ' licence.
            If Config.curConf.InstallationSystem = False Then
                debugg.handleMessage("La licencia gratis no se puede implementar en esta PC")
                Return
            End If

            ' If the stored InstallationID parameter does not parse as an integer, the ID is
            ' fetched from the database and written back as the parameter, so later reads can
            ' parse it.
            If Integer.TryParse(oLoans.spParametrosTA.spParametroID(Parametros.InstallationID), installationID) = False Then
                installationID = oDataBase.retrieveInstalacionID
                Call oLoans.changeParametro(Parametros.InstallationID, installationID)
            End If

            Dim instNcondition As Integer = 0

            ' The And False operand makes this condition evaluate to False, so the confirmation
            ' prompt inside it does not run.
            If installationID < instNcondition And False Then
                If MsgBox("Esta empresa no ha sido confirmada.  ¿Desea tratar de confirmarla ahora?", MsgBoxStyle.YesNo, "Empresa") = MsgBoxResult.Yes Then
                    Try
                        sysTaskError = oDataBase.confirmarEmpresa(oLoans.spInstalacionRow, oConfig)
                    Catch ex As Exception
                        debugg.handleMessage("La empresa no pudo ser confirmada.")
                    End Try

                Else
                    Return
                End If
            End If
            Dim ofrmEmpresa As frmEmpresa
            ' Opens the company form for the stored company ID in confirm mode rather than as a
            ' new company, with this form as its owner so it centres over it.
            ofrmEmpresa = New ProBase.frmEmpresa(oConfig, oLoans.spParametrosTA.spParametroID(Parametros.idEmpresa), oDataBase)
            ofrmEmpresa.lnkCrearEmpresa.Text = "Confirmar Datos"
            ofrmEmpresa.nuevaEmpresa = False
            ofrmEmpresa.StartPosition = FormStartPosition.CenterParent
            ofrmEmpresa.Owner = Me
            ofrmEmpresa.confirmarDatos = True
            ofrmEmpresa.ShowDialog()
            ' The email typed on the company form is kept to pre-fill the registration dialog
            ' below.
            presTentEmail = ofrmEmpresa.txtEmail.Text
            oLoans.createInstances()
            If curConf.demoSystem = False Then
                Dim frmemailinput As CoreBase.frmEmailInput = New CoreBase.frmEmailInput()
                frmemailinput.Owner = Me
                ' Offers the active email address returned by spEmailAddressActiva as an
                ' autocomplete suggestion in the input box.
                frmemailinput.txtEmail.AutoCompleteCustomSource.Add(oLoans.spEmailTA.spEmailAddressActiva(1L, 2, 2))
                frmemailinput.txtEmail.Text = presTentEmail
                frmemailinput.ShowDialog()
                ' In Visual Basic, comparing a String to Nothing is also true for an empty string,
                ' so a blank box counts as not registered.
                If frmemailinput.txtEmail.Text = Nothing Then
                    MsgBox(curConf.curPresTentType.ToString & " no pudo ser registrado.")
                Else
                    statusText.Text = "Registrando su instancia de " & curConf.curPresTentType.ToString & " con Evrifen Inc. Favor esperar un momento...."
                    ' The database object is swapped for the login's data object before it
                    ' reconnects to the remote server and registers the company with the given
                    ' email.
                    oDataBase = oLogin.oDataBase.oData
                    oDataBase.reconnectRemoteServer()
                    If oDataBase.registrarEmpresa(frmemailinput.txtEmail.Text) Then
                        statusText.Text = "La registración ha terminado satisfactoriamente."
                    End If
                End If
            Else
                ' On a demo system, registration is skipped and the user is sent to edit the
                ' company information instead.
                MsgBox("Favor editar sus datos de empresa correctamente o crear una nueva empresa con sus datos reales.")
                Call empresaInfo()
            End If
            ' Once three or more tries are recorded in the configuration, the offer form is never
            ' opened.
            If curConf.ODeLiGrTries >= 3 Then
                MsgBox("La oferta de licencia gratis ya no puede ser acreditada.")
                Return
            End If
            ' The current offer is set on the shared configuration before the offer form is
            ' created.
            curConf.ofertaCorriente = 245
            Dim adquirirLicenciaGratis As frmEmailPotentials = New frmEmailPotentials(oLoans.oLoans, 1)
            adquirirLicenciaGratis.ShowDialog()
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Same single-date flow as the profile report: a start date up to today, passed to the
    ''' profiles-and-capital report.
    ''' </summary>
    Private Sub RelaciónDePerfilesYCapitalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RelaciónDePerfilesYCapitalToolStripMenuItem.Click
        Try
            Dim Desde As Date = oLoans.currentDate.Date
            Dim Hasta As Date = oLoans.currentDate.Date
            Using precalendarhasta As CoreBase.frmCalendar = New CoreBase.frmCalendar(oConfig, oLoans.currentTime)
            precalendarhasta.Top = getcurPoint().Y
            precalendarhasta.Left = getcurPoint().X
            oConfig.calendarTopText = "Desde "
            precalendarhasta.ShowDialog()
            If precalendarhasta.operacionCancelada = True Then
                debugg.handleMessage("La operación ha sido cancelada")
                Return
            End If
            End Using
            If oConfig.selectedaDate = True Then
                Desde = oConfig.selectedDate
            End If
            oConfig.calendarTopText = ""
            Refresh()
            oLoans.relacionDePerfilesyCapital(Desde, Hasta, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Two-date flow, like the projected-balances handler: the calendar is shown once for Desde and
    ''' again in setHasta mode for Hasta, then the payroll layout report runs for that range.
    ''' </summary>
    Private Sub QPLayoutSistemaNominasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QPLayoutSistemaNominasToolStripMenuItem.Click


        Try
            Dim Desde As Date = oLoans.currentDate.Date
            Dim Hasta As Date = oLoans.currentDate.Date
            Using precalendarhasta As CoreBase.frmCalendar = New CoreBase.frmCalendar(oConfig, oLoans.currentTime)
            precalendarhasta.Top = getcurPoint().Y
            precalendarhasta.Left = getcurPoint().X
            oConfig.calendarTopText = "Desde "
            precalendarhasta.ShowDialog()
            If precalendarhasta.operacionCancelada = True Then
                debugg.handleMessage("La operación ha sido cancelada")
                Return
            End If
            If oConfig.selectedaDate = True Then
                Desde = oConfig.selectedDate
            End If
            oConfig.calendarTopText = "Hasta "
            precalendarhasta.setHasta = True
            precalendarhasta.ShowDialog()
            If precalendarhasta.operacionCancelada = True Then
                debugg.handleMessage("La operación ha sido cancelada")
                Return
            End If
            End Using
            If oConfig.selectedaDate = True Then
                Hasta = oConfig.selectedDate
            End If
            oConfig.calendarTopText = ""
            Refresh()
            oLoans.reporteQPLayoutSistemaNominas(Desde, Hasta, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' First asks for a portfolio or person from the item list, then a cut-off date, and builds the
    ''' portfolio report up to that date. The date chosen under the "Hasta " caption is stored in
    ''' Desde and passed as the report's single date.
    ''' </summary>
    Private Sub InformesNóminasHastaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InformesNóminasHastaToolStripMenuItem.Click

        Try
            Dim Desde As Date = oLoans.currentDate.Date
            ' The item list is built with optRutasControlArmar as an extra argument, which the two
            ' collections handlers below do not pass.
            Dim rutasform As frmItemList = New frmItemList(oLoans.coreDataCopy, oConfig, optRutasControlArmar)
            rutasform.Owner = Me
            rutasform.ShowDialog()
            If rutasform.operacionCancelada = True Then
                debugg.handleMessage("La operación ha sido cancelada")
                Return
            End If
            Using precalendarhasta As CoreBase.frmCalendar = New CoreBase.frmCalendar(oConfig, oLoans.currentTime)
            precalendarhasta.Top = getcurPoint().Y
            precalendarhasta.Left = getcurPoint().X
            oConfig.calendarTopText = "Hasta "
            precalendarhasta.ShowDialog()
            If precalendarhasta.operacionCancelada = True Then
                debugg.handleMessage("La operación ha sido cancelada")
                Return
            End If
            End Using
            If oConfig.selectedaDate = True Then
                Desde = oConfig.selectedDate
            End If
            ' The report runs only when the list returned a non-default ID. It sets paraGerente
            ' first, then passes the selected name, the role of the selected employee row, and the
            ' ID.
            If rutasform.individualID <> Nothing Then
                paraGerente = True
                oLoans.InformeDeCarterasHasta(rutasform.individualName, rutasform.curEmpleadoRow.Cargo, rutasform.individualID, Desde)
            End If
        Catch ex As Exception
            ' Passes curConf.developingMachine, rather than True, as the second logging argument.
            debugg.debugLog(ex, curConf.developingMachine)
        End Try

    End Sub

    ''' <summary>
    ''' Clicking the combo box clears ManageLoan.updatingBoxes. While that flag is set, the
    ''' DropDownClosed handler below does nothing.
    ''' </summary>
    Private Sub nominasCarterasComboBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nominasCarterasComboBox.Click
        Try
            ManageLoan.updatingBoxes = False
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try

    End Sub

    Private Sub nominasCarterasComboBox_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles nominasCarterasComboBox.DropDownClosed
        Try
            ' The report runs only when both this form and ManageLoan have finished loading and
            ' the boxes are not being updated.
            If progLoaded And Not ManageLoan.updatingBoxes And ManageLoan.progLoaded Then
                If nominasCarterasComboBox.ComboBox.SelectedItem IsNot Nothing Then
                    Dim Desde As Date = oLoans.currentDate.Date
                    ' The cut-off date comes from the calendar. If none is flagged as chosen, the
                    ' report is as of today.
                    Using precalendarhasta As CoreBase.frmCalendar = New CoreBase.frmCalendar(oConfig, oLoans.currentTime)
                    precalendarhasta.Top = getcurPoint().Y
                    precalendarhasta.Left = getcurPoint().X

                    oConfig.calendarTopText = "Hasta "
                    precalendarhasta.ShowDialog()
                    If precalendarhasta.operacionCancelada = True Then
                        debugg.handleMessage("La operación ha sido cancelada")
                        Return
                    End If
                    End Using
                    If oConfig.selectedaDate = True Then
                        Desde = oConfig.selectedDate
                    End If
                    Dim nominaTable As CoreDB.prestamosDS.spPrestamosDataTable
                    ' SelectedItem is used late-bound, so the selected item must expose
                    ' carteraIndex. The loans of that portfolio are loaded grouped, in the current
                    ' currency.
                    nominaTable = oLoans.spPrestamosTA.spPrestamosAgrupados(nominasCarterasComboBox.ComboBox.SelectedItem.carteraIndex, oConfig.curMoneda)
                    ' Passes the grouped table as a payroll-type report, and uses the item's
                    ' ToString text as its name.
                    oLoans.InformeDeCarterasHasta(nominaTable, tipoDeInformes.Nomina, Desde, nominasCarterasComboBox.ComboBox.SelectedItem.ToString)
                Else
                    debugg.handleMessage("Debe elegir una Cartera. Si todavía no ha creado una, valla al menú Carteras y luego a Crear Cartera para crear una cartera o ruta de préstamos.")
                End If
            End If

        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    Private Sub InfoDeCobrosGeneralToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InfoDeCobrosGeneralToolStripMenuItem.Click

    End Sub


    ''' <summary>
    ''' Hands straight off to the loan system's application form; any error is only logged.
    ''' </summary>
    Private Sub FormularioDeSolicitudToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FormularioDeSolicitudToolStripMenuItem.Click
        Try
            oLoans.formularioDeSolicitud()
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Single end date in setHasta mode; the start is not asked for. The current-balances report
    ''' takes only that date and the employee's role and ID.
    ''' </summary>
    Private Sub SaldosCorrientesHastaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaldosCorrientesHastaToolStripMenuItem.Click
        Try
            Dim hasta As Date = oLoans.currentDate.Date
            Using precalendarhasta As CoreBase.frmCalendar = New CoreBase.frmCalendar(oConfig, oLoans.currentTime)
            precalendarhasta.Top = getcurPoint().Y
            precalendarhasta.Left = getcurPoint().X
            oConfig.calendarTopText = "Hasta "
            precalendarhasta.setHasta = True
            precalendarhasta.ShowDialog()
            If precalendarhasta.operacionCancelada = True Then
                debugg.handleMessage("La operación ha sido cancelada")
                Return
            End If
            End Using
            If oConfig.selectedaDate = True Then
                hasta = oConfig.selectedDate
            End If
            oConfig.calendarTopText = ""
            Refresh()
            oLoans.ReporteSaldosCorrientesHasta(hasta, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the Total handler below, except that it passes True as the second argument to
    ''' DesgloseDeCobrosPorCliente.
    ''' </summary>
    Private Sub ActivosToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActivosToolStripMenuItem1.Click
        Try
            Dim rutasform As frmItemList = New frmItemList(oLoans.coreDataCopy, oConfig)
            rutasform.Owner = Me
            rutasform.ShowDialog()
            If rutasform.operacionCancelada = True Then
                debugg.handleMessage("La operación ha sido cancelada.")
                Return
            End If
            ' Nothing is reported when the list was closed without a non-default ID.
            If rutasform.individualID <> Nothing Then
                oLoans.DesgloseDeCobrosPorCliente(rutasform.individualID, True)
            End If
        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages)
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as the handler above, but it passes False to DesgloseDeCobrosPorCliente.
    ''' </summary>
    Private Sub TotalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TotalToolStripMenuItem.Click
        Try
            Dim rutasform As frmItemList = New frmItemList(oLoans.coreDataCopy, oConfig)
            rutasform.Owner = Me
            rutasform.ShowDialog()
            If rutasform.operacionCancelada = True Then
                debugg.handleMessage("La operación ha sido cancelada.")
                Return
            End If
            If rutasform.individualID <> Nothing Then
                oLoans.DesgloseDeCobrosPorCliente(rutasform.individualID, False)
            End If
        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages)
        End Try

    End Sub

    Private Sub InformeDeCuotasVencidasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InformeDeCuotasVencidasToolStripMenuItem.Click
        Try
            oLoans.InformeDeCuotasVencidas()
        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages)
        End Try

    End Sub

    ''' <summary>
    ''' After a Yes on the confirmation box, the late-fee recalculation runs on a new thread so the
    ''' menu returns at once.
    ''' </summary>
    Private Sub RecalcularMorasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecalcularMorasToolStripMenuItem.Click

        Try
            If MsgBox("¿Está seguro que desea recalcular todas las moras pendientes de los préstamos activos?", MsgBoxStyle.YesNo, "Recalcular Moras") = MsgBoxResult.Yes Then
                ' The employee ID is set on the loan object before the thread starts, because the
                ' thread method takes no arguments and works on that shared object.
                oLoans.empleadoID = oConfig.curEmpleadoID
                ' This thread is not marked as a background thread, so the process stays alive
                ' until the recalculation finishes.
                recalcularMorasThread = New Thread(AddressOf oLoans.recalcularMoras)
                recalcularMorasThread.Start()
            End If
        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages)
        End Try
    End Sub

    ''' <summary>
    ''' Downloads and starts a patch program, but only after the assistance form's hosting and
    ''' support checks report the client as up to date. The local file is named after nuevaVersion;
    ''' for example, 27 gives "SistemaParche27.exe" in the patch folder.
    ''' </summary>
    Private Sub actualizarConParche(nuevaVersion As Short)
        Try
            Try
                ' The loan object's configuration is refreshed first, because the assistance form
                ' is built from it.
                oLoans.oLoans.oConfig = oConfig
                oFrmAsistencia = New CoreBase.frmAsistencia(oLoans.oLoans, nombreEmpresa)
                oFrmAsistencia.checkHosting()
                oFrmAsistencia.checkSupport()
                If oFrmAsistencia.clienteAlDia = True Then
                    Dim ftpconnect As FluentFTP.FtpClient
                    Dim archivoAescribir As String

                    archivoAescribir = Config.curConf.EvrifenParcheDir & "\SistemaParche" & nuevaVersion & ".exe"

                    Try
                        ' Creates the patch folder if it is missing and deletes any earlier file
                        ' of the same name. A failure here is logged but does not stop the
                        ' download attempt.
                        If Directory.Exists(Config.curConf.EvrifenParcheDir) = False Then Directory.CreateDirectory(Config.curConf.EvrifenParcheDir)
                        If File.Exists(archivoAescribir) Then File.Delete(archivoAescribir)
                    Catch ex As Exception
                        debugg.debugLog(ex, True)
                    End Try


                    ' The progress windows are opened before connecting, because DownloadProgress
                    ' reports into them through the callback below.
                    oLoans.startProgressWindows()

                    Dim myProgress As New Action(Of FluentFTP.FtpProgress)(AddressOf oLoans.DownloadProgress)
                    ftpconnect = New FluentFTP.FtpClient(New Uri(Config.curConf.servidorFTP).Host, "FTP_USER_PLACEHOLDER", "FTP_PASSWORD_PLACEHOLDER", New Uri(Config.curConf.servidorFTP).Port)
                    ftpconnect.Connect()
                    Try
                        ' The remote name is always "SistemaParche.exe"; only the local copy
                        ' carries the version number. The Finally block disposes the client even
                        ' if the download throws.
                        ftpconnect.DownloadFile(archivoAescribir, "SistemaParche.exe", Nothing, Nothing, myProgress)
                    Finally
                        ftpconnect.Dispose()
                    End Try

                    ' Opens the patch folder in Explorer, then starts the downloaded program.
                    Shell("Explorer.exe """ & Config.curConf.EvrifenParcheDir & """", AppWinStyle.NormalFocus)
                    Process.Start(archivoAescribir)
                End If

            Catch ex As Exception
                debugg.debugLog(ex, True)
            End Try

        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages)
        End Try
    End Sub

    ''' <summary>
    ''' The manual flag is set before the update-check thread starts, so checkActualizaciones can
    ''' tell it was started from the menu. Being a background thread, it does not keep the process
    ''' alive on exit.
    ''' </summary>
    Private Sub AplicarParcheToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AplicarParcheToolStripMenuItem.Click
        Try
            actualizacionManual = True
            actualizarThread = New Thread(AddressOf checkActualizaciones)
            actualizarThread.IsBackground = True
            actualizarThread.Start()
        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages)
        End Try
    End Sub

    Private Sub ExtenderSoporteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtenderSoporteToolStripMenuItem.Click
        Try
            ' Returns silently unless the current employee's role is authorized for the Support
            ' function.
            If oLoans.estaAutorizado(Funciones.Soporte, oConfig.curEmpleadoCargo) = False Then Return
            functActivarSoporte()
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the activation dialog pre-filled with the installation ID and the registration folder,
    ''' then calls the hosting activation with the folder left in the text box.
    ''' </summary>
    Private Sub activarHospedaje()

        Dim activacion As frmActivar = Nothing
        Dim localInstallationID As Integer = 0
        Dim activacionEjecutar As Boolean = False

        Try

            localInstallationID = oLoans.spParametrosTA.spParametroID(Parametros.InstallationID)
            ' When the installation ID is 415, curConf.manCodeKey is set before the dialog opens.
            If localInstallationID = 415 Then
                curConf.manCodeKey = True
            End If
            activacion = New frmActivar(True)
            activacion.Owner = Me
            activacion.instalacionID = localInstallationID
            activacion.txtEndFolder.Text = curConf.PresTentReg
            activacion.ShowDialog()
            ' activacionEjecutar is set here but not read anywhere in this method.
            activacionEjecutar = True
            statusText.Text = "Un momento mientras se actualiza el sistema..."
            oDataBase.proActivationHospedaje("HOSTING_ACTIVATION_KEY_PLACEHOLDER", activacion.txtEndFolder.Text)

        Catch ex As Exception
            debugg.debugLog(ex, True)
        Finally
            ' Whether or not the activation failed, oDataBase is reset to the login's data object.
            ' Any error from that reset is ignored, so the Finally block cannot throw.
            Try
                oDataBase = oLogin.oDataBase.oData
                If activacion IsNot Nothing Then activacion = Nothing
            Catch exx As Exception

            End Try
        End Try

    End Sub

    Private Sub ActivarHospedajeDeDatosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActivarHospedajeDeDatosToolStripMenuItem.Click
        Try
            activarHospedaje()
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the assistance form raises its activarHospedaje event. Once the activation
    ''' returns, the End statement terminates the application at once, without the normal form
    ''' closing.
    ''' </summary>
    Private Sub checkHospedajeActivacion() Handles oFrmAsistencia.activarHospedaje
        Try
            Call activarHospedaje()
            End
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

End Class
