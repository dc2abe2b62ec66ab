Imports ProBase
Imports CoreBase

Imports Config
Imports Debug
Imports PresTion
Imports System.Threading
Imports System.Security.Cryptography
Imports loanBase
Imports coreTypes
Imports CoreDB.cobrosDS

Partial Public Class frmLogin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the form is first displayed and drives startup from the curConf flags. It chooses
    ''' one of three paths: first-run setup through modoDeInicio, company creation through
    ''' crearEmpresa, or normal startup that raises PrepareConnections and shows the splash and tray
    ''' helper. After that it fills in credentials, sets which menu items and fix buttons are
    ''' available, and raises doUpdateRegs, which updateRegs handles. Last, it starts the thread for
    ''' procesarListaDeRecibos. Any exception goes to handleMessage on a developing machine and to
    ''' handleException elsewhere.
    ''' </summary>
    Private Sub frm_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Try
            picRemoteServer.Visible = Not oDataBase.oConfig.isCurDataBaseLocal
            ' When memoryWarning returns True, End terminates the whole process at once, so none
            ' of the startup below runs and the Catch here is never reached.
            If curConf.memoryWarning() Then End

            picRemoteServer.Visible = Not oDataBase.oConfig.isCurDataBaseLocal

            ' The accounting-restart menu entry is shown only when curConf.rCont is set.
            ReiniciarContabiliadToolStripMenuItem.Visible = curConf.rCont




            ' On the first load, a missing installation ID marks this machine as the server and
            ' starts modoDeInicio. firstLoad is cleared in both cases, so any later Shown event
            ' takes the Else branch.
            If curConf.firstLoad Then
                If oDataBase.oConfig.InstalacionID = Nothing Then
                    ' TopMost is released before each dialog-opening step so the dialogs are not
                    ' hidden behind the login form.
                    Me.TopMost = False
                    curConf.isServer = True
                    modoDeInicio()
                End If
                curConf.firstLoad = False
            Else
                ' Outside the first load, a missing installation ID resets the demo flags and
                ' opens company creation instead of preparing connections.
                If oDataBase.oConfig.InstalacionID = Nothing Then
                    Me.TopMost = False
                    curConf.isServer = True
                    curConf.demoSystem = False
                    curConf.demoInstalado = False
                    crearEmpresa()
                Else
                    ' PrepareConnections is raised synchronously, so its listeners finish before
                    ' the Office step and the splash.
                    RaiseEvent PrepareConnections()
                    curConf.prepareOffice = False
                    curConf.assembliesOnInstallation = True
                    If curConf.prepareOffice Then

                        ' autoOffice takes TopMost and is shown modally, so startup waits here
                        ' until it closes.
                        autoOffice.TopMost = True
                        Me.TopMost = False
                        autoOffice.ShowDialog()
                    End If
                    ' The splash is shown modelessly and kept in nextSplash, so this handler
                    ' carries on while it is visible.
                    nextSplash = New TalteNo.SplashScreen
                    nextSplash.Show()
                    Try
                        ' The tray helper starts without focus and is skipped on developing
                        ' machines. Any failure, such as the executable not being in ficonTray
                        ' under the startup path, is swallowed so that login still continues.
                        If Not curConf.developingMachine Then
                            Shell(Application.StartupPath & "\ficonTray\ficonTray.exe", AppWinStyle.NormalNoFocus)
                        End If
                    Catch ex As Exception

                    End Try

                End If


            End If

            ' The form font is rebuilt at the configured size with the same family; cambiarFont
            ' does the same when the size changes later.
            Me.Font = New Font(Me.Font.FontFamily, curConf.presTentWindowsSize)


            If curConf.demoInstalado Or curConf.demoSystem Then
                Me.txtUserName.Text = "undemo"
                Me.txtPassWord.Text = "undemo"
            End If

            ' This block runs after the demo block, so on a developing machine that is also a demo
            ' install the developer credentials are the ones left in the boxes.
            If curConf.developingMachine Then
                Me.txtUserName.Text = "prestent"


                Me.txtPassWord.Text = "prestent"
            End If
            ' All three license menu items follow InstallationSystem. The two checks below can
            ' only set the free-license item to False, so they narrow what is set here and never
            ' widen it.
            Me.AdquirirLicenciaGratisToolStripMenuItem.Enabled = curConf.InstallationSystem
            Me.ComprarSinPagarToolStripMenuItem.Enabled = curConf.InstallationSystem
            Me.ComprarConTarjetaToolStripMenuItem.Enabled = curConf.InstallationSystem

            If Not curConf.doUPdates Then
                AdquirirLicenciaGratisToolStripMenuItem.Enabled = False
            End If

            If curConf.demoSystem Then
                AdquirirLicenciaGratisToolStripMenuItem.Enabled = False
            End If


            ' The four fix buttons are shown and enabled together under the same condition: the
            ' fixCmd flag or a developing machine.
            cmdFix.Visible = curConf.fixCmd Or curConf.developingMachine
            cmdFix.Enabled = curConf.fixCmd Or curConf.developingMachine

            cmdFix2.Visible = curConf.fixCmd Or curConf.developingMachine
            cmdFix2.Enabled = curConf.fixCmd Or curConf.developingMachine

            cmdFix3.Visible = curConf.fixCmd Or curConf.developingMachine
            cmdFix3.Enabled = curConf.fixCmd Or curConf.developingMachine

            cmdFix4.Visible = curConf.fixCmd Or curConf.developingMachine
            cmdFix4.Enabled = curConf.fixCmd Or curConf.developingMachine



            ' updateRegs handles this event synchronously and may end the process, in which case
            ' the receipt thread below is never created.
            RaiseEvent doUpdateRegs()

            ' The thread only hands the work back to the UI thread: procesarListaDeRecibos calls
            ' Invoke on its first run, so the dialogs and the progress bar are used on the form's
            ' own thread.
            procesarListaDeRecibosThread = New Thread(AddressOf procesarListaDeRecibos)


            procesarListaDeRecibosThread.Start()

        Catch ex As Exception
            If curConf.developingMachine Then
                handleMessage(ex, curConf.developingMachine, curConf.developingMachine)
            Else
                handleException(ex.ToString)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Restores payments for receipts when a Recibos.lst file sits in the application folder. Its
    ''' contents must contain one of two marker strings, compared in lower case. With the first
    ''' marker, the file itself lists the receipt numbers. With the second, the numbers come from
    ''' spRecibosDesdeEstado. Each distinct receipt is passed to restablecerPago once, and the user
    ''' is told the count.
    ''' </summary>
    Private Sub procesarListaDeRecibos()
        ' Called first on the background thread. Invoke runs this same method again on the UI
        ' thread and blocks until it returns. Exceptions raised during that marshalled call are
        ' logged rather than rethrown.
        If Me.InvokeRequired Then
            Try
                Me.Invoke(New MethodInvoker(AddressOf procesarListaDeRecibos))
            Catch ex As Exception
                debugLog(ex, True, Nothing)
            End Try
            Exit Sub
        End If
        Try
            ' The progress bar is shown before the file check; the Finally block hides it again on
            ' every exit, including when the file is missing or the user answers No.
            btnProgressBar.Visible = True
            If IO.File.Exists(My.Application.Info.DirectoryPath & "\Recibos.lst") Then
                Dim sRes As MsgBoxResult
                sRes = MsgBox("Desea reprocesar recibos?", MsgBoxStyle.YesNo, curConf.curPresTentType.ToString)
                If sRes = Windows.Forms.DialogResult.No Then Exit Sub
                Dim sRecibo As String
                Dim recibosArr As String() = Nothing
                Dim restX As Short
                Dim fullRecibos As String
                ' sRecibos is a pipe-delimited set of receipts already restored. Because it starts
                ' with "|", every entry is enclosed in pipes and Contains matches whole numbers
                ' only. For example, after restoring 12 and 5 it holds "|12|5|", so a later "1"
                ' does not match "|12|" and is still processed.
                Dim sRecibos As String = "|"
                sRecibos = "|"
                restX = 0
                sRecibo = IO.File.ReadAllText(My.Application.Info.DirectoryPath & "\Recibos.lst")
                If sRecibo <> Nothing Then
                    If sRecibo.ToLower.Contains("dfy45fgb8sodri76j5eipgudf85dlkjngfu6hj8[4") Then
                        ' Every line-ending form becomes a pipe, so each line becomes one array
                        ' element. For example, "A" CRLF "B" CRLF becomes "A|B|", which splits
                        ' into {"A", "B", ""}. The marker line is also an element, and the empty
                        ' trailing element is skipped by the check below.
                        sRecibo = sRecibo.Replace(vbCrLf, "|").Replace(vbCr, "|").Replace(vbLf, "|")
                        recibosArr = sRecibo.Split({"|"}, StringSplitOptions.None)

                        ' Connections and the loan manager are created on demand, because this can
                        ' run before any other code has created them. The adapters are copied from
                        ' coreDataCopy before any payment is restored.
                        If IsNothing(oDataBase) Then loadConnections()

                        If IsNothing(oLoans) Then oLoans = New loanManager
                        oLoans.copyAdapters(oDataBase.coreDataCopy)

                        btnProgressBar.Value = 0
                        btnProgressBar.Maximum = recibosArr.Length
                        For Each fullRecibos In recibosArr
                            ' Only entries shorter than 31 characters are considered, and only
                            ' they move the progress bar.
                            If fullRecibos.Length < 31 Then
                                If fullRecibos <> "" AndAlso Not sRecibos.Contains("|" & fullRecibos & "|") Then
                                    oLoans.restablecerPago(fullRecibos, 1)
                                    sRecibos &= fullRecibos & "|"
                                    restX += 1
                                End If
                                btnProgressBar.Value += 1

                            End If

                        Next

                    ElseIf sRecibo.ToLower.Contains("k5ickwtyfj5tiopdfuiksd6y5hjghisd79truiogt") Then
                        Dim Fecha As Date
                        ' In this mode the receipts come from the database rather than the file:
                        ' spRecibosDesdeEstado is queried with a fixed date constant and 1.
                        Fecha = New DateTime(2023, 1, 25)
                        If IsNothing(oDataBase) Then loadConnections()

                        If IsNothing(oLoans) Then oLoans = New loanManager
                        oLoans.copyAdapters(oDataBase.coreDataCopy)
                        btnProgressBar.Value = 0


                        oLoans.spRecibosTable = oLoans.spRecibosTA.spRecibosDesdeEstado(Fecha, 1)
                        btnProgressBar.Maximum = oLoans.spRecibosTable.Count

                        ' The loop assigns each row to the oLoans.spRecibosRow member itself, so
                        ' after the loop that member still refers to the last row processed.
                        For Each oLoans.spRecibosRow In oLoans.spRecibosTable
                            ' The same pipe-delimited set removes duplicates, so a receipt that
                            ' appears in several rows is restored only once.
                            If Not sRecibos.Contains("|" & oLoans.spRecibosRow.Recibo & "|") Then
                                oLoans.restablecerPago(oLoans.spRecibosRow.Recibo, 1)
                                sRecibos &= oLoans.spRecibosRow.Recibo & "|"
                                restX += 1
                            End If
                            btnProgressBar.Value += 1

                        Next

                    End If


                    btnProgressBar.Visible = False
                    ' This runs whenever the file is not empty, even if neither marker matched; in
                    ' that case it reports 0.
                    MsgBox(restX & " recibos han sido restablecidos.")

                End If
            End If

        Catch ex As Exception
            debugLog(ex, True, Nothing)
        Finally
            btnProgressBar.Visible = False
        End Try
    End Sub
    ''' <summary>
    ''' Handles doUpdateRegs with two one-time registry migrations, each guarded by its own curConf
    ''' flag. Each completed migration ends the process after a message, so the second one is
    ''' reached only when transReg is already True, and at most one migration runs per launch.
    ''' </summary>
    Private Sub updateRegs() Handles Me.doUpdateRegs
        Try

            ' TopMost is cleared so that both this message and the Windows prompts raised by
            ' processTransReg appear above the login form.
            If Not curConf.transReg Then
                Me.TopMost = False
                MsgBox(curConf.curPresTentType.ToString & " va a hacer una actualización en sus configuraciones guardadas en el registro de Windows.  Favor a darle que Sí o Aceptar según Windows le pregunte para mantener el mejor desempeño de " & curConf.curPresTentType.ToString, MsgBoxStyle.OkOnly, curConf.curPresTentType.ToString)

                Me.TopMost = False
                curConf.processTransReg()
                MsgBox(curConf.curPresTentType.ToString & " va a ser reiniciado para que los cambios surtan efecto.")
                End
            End If


            If Not curConf.transRegToUser Then
                Me.TopMost = False

                MsgBox(curConf.curPresTentType.ToString & " va a hacer una actualización en sus configuraciones guardadas en el registro de Windows.  Favor a darle que Sí o Aceptar según Windows le pregunte para mantener el mejor desempeño de " & curConf.curPresTentType.ToString, MsgBoxStyle.OkOnly, curConf.curPresTentType.ToString)

                Me.TopMost = False
                curConf.processRegTransToUser()
                MsgBox(curConf.curPresTentType.ToString & " va a ser reiniciado para que los cambios surtan efecto.")
                End
            End If
        Catch ex As Exception
            If curConf.developingMachine Then
                handleMessage(ex, curConf.developingMachine, curConf.developingMachine)
            Else
                handleException(ex.ToString)
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Handles updateInfo. It runs only while the organisation data is not yet confirmed and
    ''' updates are off. It reads several parameters from spParametros and lower-cases them so the
    ''' Contains tests ignore case. If any of them still holds placeholder words, it opens the
    ''' company editor and checks again. Exceptions end the method silently, leaving updatedInfo
    ''' unchanged.
    ''' </summary>
    Private Sub infoUpdate() Handles Me.updateInfo
        Try
            If Not curConf.updatedInfo And Not curConf.doUPdates Then
                Me.TopMost = False
                MessageBox.Show("Favor ingresar los datos de su organización o empresa.", "Ingresar Datos")
                Dim sNombreEmpresa As String = oDataBase.spParametrosTA.spParametroID(3)
                Dim sNombreAdmin As String = oDataBase.spParametrosTA.spParametroID(4)
                Dim sApellidoAdmin As String = oDataBase.spParametrosTA.spParametroID(4)
                Dim sNombreSoftware As String = oDataBase.spParametrosTA.spParametroID(6)
                Dim tNt As String = oDataBase.spParametrosTA.spParametroID(9)
                Dim tE As String = oDataBase.spParametrosTA.spParametroID(10)
                Dim tC As String = oDataBase.spParametrosTA.spParametroID(11)
                Dim tF As String = oDataBase.spParametrosTA.spParametroID(12)


                sNombreEmpresa = sNombreEmpresa.ToLower
                sNombreAdmin = sNombreAdmin.ToLower
                sApellidoAdmin = sApellidoAdmin.ToLower
                sNombreSoftware = sNombreSoftware.ToLower
                tNt = tNt.ToLower
                tE = tE.ToLower
                tC = tC.ToLower
                tF = tF.ToLower


                ' And binds tighter than Or in VB, so the software-name test counts only off a
                ' developing machine, while every other placeholder test applies on all machines.
                If sNombreEmpresa.Contains("demo") Or sNombreSoftware.Contains("evrifen") And Not curConf.developingMachine Or sNombreAdmin.Contains("encargado") Or sNombreAdmin.Contains("nombre") Or _
                                        sApellidoAdmin.Contains("encargado") Or sApellidoAdmin.Contains("apellido") Or _
                                        tNt.Contains("demo") Or _
                        tE.Contains("demo") Or _
                        tC.Contains("demo") Or _
                        tF.Contains("demo") Then

                    ' frmEmpresa is opened for the existing company (nuevaEmpresa False) and shown
                    ' modally, so the parameters read again below already reflect whatever was
                    ' saved in it.
                    Dim oFrmCompany As New frmEmpresa(oDataBase, oDataBase.oConfig.curPais) With {.nuevaEmpresa = False, .StartPosition = FormStartPosition.CenterParent, .Owner = Me}

                    oFrmCompany.ShowDialog()
                    sNombreEmpresa = oDataBase.spParametrosTA.spParametroID(3)
                    sNombreAdmin = oDataBase.spParametrosTA.spParametroID(4)
                    sApellidoAdmin = oDataBase.spParametrosTA.spParametroID(4)
                    sNombreSoftware = oDataBase.spParametrosTA.spParametroID(6)
                    tNt = oDataBase.spParametrosTA.spParametroID(9)
                    tE = oDataBase.spParametrosTA.spParametroID(10)
                    tC = oDataBase.spParametrosTA.spParametroID(11)
                    tF = oDataBase.spParametrosTA.spParametroID(12)

                    Dim tEmpresa As String = sNombreEmpresa.ToLower

                    sNombreAdmin = sNombreAdmin.ToLower
                    sApellidoAdmin = sApellidoAdmin.ToLower
                    sNombreSoftware = sNombreSoftware.ToLower
                    tNt = tNt.ToLower
                    tE = tE.ToLower
                    tC = tC.ToLower
                    tF = tF.ToLower


                    ' The Then branch is empty on purpose: updatedInfo stays False while any
                    ' placeholder remains, so the prompt comes back the next time updateInfo is
                    ' raised.
                    If tEmpresa.Contains("demo") Or sNombreSoftware.Contains("evrifen") And Not curConf.developingMachine Or sNombreAdmin.Contains("encargado") Or sNombreAdmin.Contains("nombre") Or _
                                            sApellidoAdmin.Contains("encargado") Or sApellidoAdmin.Contains("apellido") Or _
                                            tNt.Contains("demo") Or _
                            tE.Contains("demo") Or _
                            tC.Contains("demo") Or _
                            tF.Contains("demo") Then
                    Else
                        curConf.updatedInfo = True
                    End If


                Else
                    ' The data are already complete (a company brought from another PC): nothing more to ask.
                    curConf.updatedInfo = True
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Once PresTentUpdateLoaded is False, the first tick stops the timer, restores and raises the
    ''' window, and raises doRefresh with the title. While the flag is True, ticks do nothing and
    ''' the timer keeps running.
    ''' </summary>
    Private Sub tmrShow_Tick(sender As System.Object, e As System.EventArgs) Handles tmrShow.Tick
        Try

            If Not curConf.PresTentUpdateLoaded Then
                Me.tmrShow.Enabled = False
                Me.WindowState = Windows.Forms.FormWindowState.Normal
                Me.TopMost = True
                RaiseEvent doRefresh(Me.Text)

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hidden shortcuts. F9 opens the license dialog with fresh credentials and no previous ones,
    ''' F10 opens the database-credentials dialog, and F5 opens the company manager. F9 and F10 load
    ''' the connections first when oDataBase is not yet set.
    ''' </summary>
    Private Sub frmLogin_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Me.TopMost = False
            If e.KeyCode = Keys.F9 Then
                If IsNothing(oDataBase) Then
                    loadConnections()
                End If
                Dim oNewCred As New credentias
                Dim oOldCred As credentias = Nothing
                Dim oFrmLincense As New frmLincense(oDataBase, oNewCred, oOldCred)
                oFrmLincense.ShowDialog()
            ElseIf e.KeyCode = Keys.F10 Then
                If IsNothing(oDataBase) Then
                    loadConnections()
                End If
                Dim frmDBCc As New frmCompDBCred(oDataBase)
                frmDBCc.ShowDialog()
            ElseIf e.KeyCode = Keys.F5 Then
                Dim oFrmEComp As New frmEmpresasManager(oDataBase, oDataBase.oConfig)
                oFrmEComp.ShowDialog()
                ' The selected company becomes the registry root before loadConnections runs, so
                ' the reload reads that company's settings; swapping these two lines would reload
                ' the previous company.
                curSelectedCorp = oFrmEComp.lastCorpSelected
                curConf.softwareRegRoot = curSelectedCorp
                loadConnections()
            ElseIf e.KeyCode = Keys.F6 Then

            End If
        Catch ex As Exception
            If curConf.developingMachine Then
                handleMessage(ex, curConf.developingMachine, curConf.developingMachine)
            Else
                handleException(ex.ToString)
            End If
        End Try
    End Sub
    Private Sub frmLogin_Enter(sender As Object, e As System.EventArgs) Handles Me.Enter
        Try

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Raised by oFrmSize when the user picks a new size; only the size changes and the font family
    ''' is kept.
    ''' </summary>
    Private Sub cambiarFont(fontSize As Integer) Handles oFrmSize.cambiarFont
        Try
            Me.Font = New Font(Me.Font.FontFamily, fontSize)
        Catch ex As Exception
            If curConf.developingMachine Then
                handleMessage(ex, curConf.developingMachine, curConf.developingMachine)
            Else
                handleException(ex.ToString)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then runs the bundled installer from the startup folder and waits for
    ''' it to exit (Shell with Wait True). If the installer is missing, it first downloads it from
    ''' SQLServerRemoteLocation.
    ''' </summary>
    Private Sub SQLServerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SQLServerToolStripMenuItem.Click
        Try
            Dim sResult As MsgBoxResult
            sResult = MsgBox("Con esta opción puede instalar el Servidor SQL en su sistema.  Esto es sólo necesario si va a actualizar desde el servidor que trae el demo o si ha hablado con nosotros y se lo hemos recomendado.  De lo contrario, le advertimos no proceder.", MsgBoxStyle.YesNo)
            If sResult = MsgBoxResult.Yes Then
                If IO.File.Exists(Application.StartupPath & "\mssql2k12.exe") Then
                    Shell(Application.StartupPath & "\mssql2k12.exe", AppWinStyle.NormalFocus, True)
                Else

                    MsgBox(curConf.curPresTentType.ToString & " va a descargar el archivo de instalación para el Servidor SQL.")
                    ' The download shows its own progress UI, uses a 360000 ms (six-minute)
                    ' connection timeout and does not overwrite an existing file; the installer
                    ' runs afterwards only if the file now exists.
                    My.Computer.Network.DownloadFile(curConf.SQLServerRemoteLocation, Application.StartupPath & "\mssql2k12.exe", "<USERNAME>", "<PASSWORD>", True, 360000, False)
                    Thread.Sleep(1500)
                    If IO.File.Exists(Application.StartupPath & "\mssql2k12.exe") Then Shell(Application.StartupPath & "\mssql2k12.exe", AppWinStyle.NormalFocus, True)
                End If
            End If
        Catch ex As Exception
            If curConf.developingMachine Then
                handleMessage(ex, curConf.developingMachine, curConf.developingMachine)
            Else
                handleException(ex.ToString)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Runs updateSeguimientos on the open database. Both success and failure are reported only as
    ''' message boxes.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkUpdate.LinkClicked
        Try
            oDataBase.updateSeguimientos()

            MsgBox("Actualización Completada.")

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Raises doRefresh with the form title on every tick for as long as tmrLoading is enabled;
    ''' errors are ignored.
    ''' </summary>
    Private Sub tmrLoading_Tick(sender As System.Object, e As System.EventArgs) Handles tmrLoading.Tick
        Try
            RaiseEvent doRefresh(Me.Text)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub credencialBox_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles credencialBox.MouseDoubleClick

        Try
        Catch ex As Exception
            If curConf.developingMachine Then
                handleMessage(ex, curConf.developingMachine, curConf.developingMachine)
            Else
                handleException(ex.ToString)
            End If
        End Try
    End Sub

    Private Sub VideosDeEntrenamientosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VideosDeEntrenamientosToolStripMenuItem.Click
        Try
            ' The page is opened by passing its address to Explorer, which hands it to the default
            ' browser.
            Shell("Explorer.exe https://www.lendersuite.example/VideosDemos/", AppWinStyle.NormalFocus)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Carries no Handles clause, so it runs only if it is attached to an event by other code.
    ''' </summary>
    Private Sub ManualDeUsoToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Try
            Shell("explorer.exe https://www.lendersuite.example/ManualDeUso/", AppWinStyle.NormalFocus)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub AsistenciaRemotaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AsistenciaRemotaToolStripMenuItem.Click
        Try
            Dim frmAc As New frmAcRemoto With {.Owner = Me}
            frmAc.ShowDialog()
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub ContactarnosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContactarnosToolStripMenuItem.Click
        Try
            ' With no repName set, contact goes through the web form; otherwise the distributor
            ' contacts form opens modelessly, owned by this form and centred on it.
            If debugg.repName = Nothing Then

                Shell("explorer.exe https://www.lendersuite.example/contactForm.aspx", AppWinStyle.NormalFocus)
            Else

                Dim oFrm As New frmDistContactos(Me) With {.Owner = Me, .StartPosition = FormStartPosition.CenterParent}
                oFrm.Show()
            End If
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub ParticiparEnMejorarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ParticiparEnMejorarToolStripMenuItem.Click
        Try
            ' frmEnableDebug is shown modally, and any error from it is ignored.
            Dim oFEnm As New frmEnableDebug
            oFEnm.ShowDialog()

        Catch ex As Exception
        End Try
    End Sub

End Class
