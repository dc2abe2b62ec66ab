' Handles the login screen: it checks the typed credentials against the database, stores the
' session in the shared configuration and opens the main window, with a splash screen and an
' optional container window. A blank box or a rejected login re-enables the controls. An exception
' is logged, sorted by its text into server-not-found cases or a general report, and may trigger
' one reconfigure-and-retry. The Load handler sets the program type and button states from whether
' a company installation exists. A setup-mode dialog sends control to company creation, loading or
' exporting a connection file, or the company manager. All of these share state through curConf
' and oDataBase.oConfig.
Imports coreTypes
Imports CoreDB
Imports CoreBase
Imports loanBase
Imports Config
Imports Debug

Imports System.Data.SqlClient

Partial Public Class frmLogin
    Inherits System.Windows.Forms.Form

    'Bandera para verificar si las credenciales fueron reactivadas o no  

    Private Sub authenticate()
        ' substitueCredential carries only the typed user name and password into
        ' authenticateMember; the credential it returns is a separate object that supplies the
        ' role and employee ID used below.
        Dim substitueCredential As New credentias
        Dim credential As credentias
        Try

            ' A blank user name or password stops the attempt before any database access; the
            ' Finally block still runs on this Exit Sub.
            If txtUserName.Text = Nothing Or txtPassWord.Text = Nothing Then
                debugg.handleMessage("Debe entrar credenciales para manejar datos con " + curConf.curPresTentType.ToString)
                credencialBox.Enabled = True
                cmdEntrar.Enabled = True
                Exit Sub
            End If

            ' A missing database name is thrown rather than shown. Its text matches neither of the
            ' server cases in the Catch, so it is reported, logged and then rethrown to the
            ' caller.
            If oDataBase.oConfig.dataBase = Nothing Then
                Throw New Exception("No existe empresa configurada.  Si ya ha registrado su empresa, cargue el archivo de conexión; de lo contrario dele a ""Preparar""", Nothing)
            End If

            ' The credential box stays disabled during the attempt; the Finally block turns it
            ' back on on every exit path.
            credencialBox.Enabled = False

            'De estar desactivado el manejador global de datos, inicializar el manejador de base de datos
            If IsNothing(oDataBase) Then loadConnections()

            debugg.handleMessage("Cargando datos...")

            substitueCredential.usuario = txtUserName.Text
            substitueCredential.clave = txtPassWord.Text

            cmdEntrar.Enabled = False
            ' With toResetPass set, the database check is skipped and an administrator credential
            ' with employee ID 1 is built, so any non-blank user name and password get in.
            If curConf.toResetPass = True Then
                credential = New credentias
                credential.mRecursoRol = RecursoRol.Administrador
                credential.EmpleadoID = 1
            Else
                credential = oDataBase.authenticateMember(substitueCredential)
            End If

            ' A fail role means the database rejected the pair; the form stays open for another
            ' try.
            If credential.mRecursoRol = RecursoRol.fail Then
                Me.Focus()
                MsgBox("Revise su usuario o clave.  Favor de intentarlo de nuevo.", MsgBoxStyle.Critical, "Credenciales")
                cmdEntrar.Enabled = True
                credencialBox.Enabled = True
            Else
                ' On success the user, role, employee ID and both open connections are copied into
                ' oDataBase.oConfig, which showPresTent then hands to the main form.
                oDataBase.oConfig.curUsuario = txtUserName.Text
                oDataBase.oConfig.curEmpleadoCargo = credential.mRecursoRol
                oDataBase.oConfig.curEmpleadoID = credential.EmpleadoID
                oDataBase.oConfig.dbConnect = oDataBase.curConection
                oDataBase.oConfig.curPresTentCon = oDataBase.curPresTentConection
                ' From here on amounts and dates follow the company's currency culture, also on the
                ' threads that write documents and e-mails, whatever the machine's locale.
                oDataBase.oConfig.curMoneda = curConf.getCultureInfo(oDataBase.downloadParametro(Parametros.moneda, oDataBase.downloadParametro(Parametros.Pais, oDataBase.oConfig.curPais)))
                ' The culture name comes from curMoneda, set just above; the inner
                ' downloadParametro result is passed as the second argument of the outer call.
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(oDataBase.oConfig.curMoneda)
                Globalization.CultureInfo.DefaultThreadCurrentCulture = Threading.Thread.CurrentThread.CurrentCulture
                debugg.handleMessage("Loaded Debug", "Loading", curConf.developingMachine, curConf.developingMachine)

                ' The helper program is started only if it sits beside the executable, and Shell
                ' is called with Wait False, so the login does not block on it.
                If IO.File.Exists(Application.StartupPath + "\DocLoader.exe") Then
                    Shell(Application.StartupPath + "\DocLoader.exe", AppWinStyle.NormalFocus, False)
                End If

                ' Order matters: listeners get updateInfo first, then the splash and the main form
                ' are shown; nextSplash is closed in Finally after showPresTent returns.
                RaiseEvent updateInfo()
                showSplash()
                showPresTent()
            End If
        Catch ex As Exception
            ' The exception is logged first, then sorted by its ToString text, not by its type:
            ' the SQL exception code text, a null reference, or anything else.
            Call debugg.debugLog(ex, curConf.developingMachine, curConf.developingMachine)
            If ex.ToString.Contains("SqlException (0x80131904)") Then
                curConf.needToReconnect = True
                ' Only one automatic retry is made: it needs an installation system with a local
                ' database and the flag still False. The flag is set before the recursive call, so
                ' a second failure falls to the Else branch, and nothing in this file clears it
                ' again.
                If isAuthenticationReloaded = False And curConf.InstallationSystem = True Then
                    If oDataBase.oConfig.isCurDataBaseLocal = True Then
                        isAuthenticationReloaded = True
                        handleException("No se pudo localizar el servidor SQL." + _
                                        "  " + curConf.curPresTentType.ToString + " va a intentarlo de nuevo. ")
                        ' The server setup is redone before authenticate runs again, and that
                        ' second call rereads both text boxes.
                        configurarServidor(True)
                        authenticate()
                    Else
                        handleException("No se pudo localizar el servidor SQL." + _
                                        "  Favor contactarnos para asistirle.")
                    End If
                Else
                    ' Installation systems are asked to make contact; others are pointed at their
                    ' connection settings and firewall.
                    If curConf.InstallationSystem = True Then
                        handleException("No se pudo localizar el servidor SQL." + _
                                        "  Favor contactarnos para asistirle.")
                    Else
                        handleException("No se pudo localizar el servidor SQL." + _
                                        "  Revise que haya integrado las configuraciones correctamente y que el servidor no tenga restricciones en el firewall.")
                    End If
                    credencialBox.Enabled = True
                    cmdEntrar.Enabled = True
                    ' The empty Catch keeps a failure in the debug message from replacing the
                    ' error already reported.
                    Try
                        debugg.handleMessage("No se pudo localizar el servidor SQL." + _
                                             "  Favor contactarnos para asistirle.")
                    Catch
                    End Try
                End If
            ElseIf ex.ToString.Contains("System.NullReferenceException") Then
                If curConf.InstallationSystem = True Then
                    handleException("No se pudo localizar el servidor SQL." + _
                                    "  Favor contactarnos para asistirle.")
                Else
                    handleException("No se pudo localizar el servidor SQL." + _
                                    "  Revise que haya integrado las configuraciones correctamente y que el servidor no tenga restricciones en el firewall.")
                End If
                credencialBox.Enabled = True
                cmdEntrar.Enabled = True
                Try
                    debugg.handleMessage("No se pudo localizar el servidor SQL." + _
                                         "  Favor contactarnos para asistirle.")
                Catch
                End Try
            Else
                ' Any other exception is reported, sent to the debug messages and rethrown, so a
                ' caller such as txtUserName_KeyDown reports it again.
                handleException(ex.ToString)

                Try
                    debugg.handleMessage(ex, curConf.developingMachine, True)
                Catch
                End Try

                Throw ex
            End If
        Finally
            ' Runs on every path, including Exit Sub and the rethrow: it drops TopMost, re-enables
            ' the controls and closes the splash if one was created.
            TopMost = False
            credencialBox.Enabled = True
            cmdEntrar.Enabled = True
            If Not IsNothing(nextSplash) Then nextSplash.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Raised by autoOffice after an update; the login closes because the changes only take effect
    ''' after a restart.
    ''' </summary>
    Private Sub officeUpdated() Handles autoOffice.officeUpdated
        Try
            MsgBox("Para los cambios tomar efecto debe reiniciar " + _
                      curConf.curPresTentType.ToString + " una vez hayan sido aplicados.")
            Close()
        Catch ex As Exception
            If curConf.developingMachine Then
                debugg.handleMessage(ex, curConf.developingMachine, curConf.developingMachine)
            Else
                handleException(ex.ToString)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The program cannot run without the interop component, so the login closes after telling the
    ''' user.
    ''' </summary>
    Private Sub officeNotUpdated() Handles autoOffice.officeNotUpdated
        Try
            MsgBox("Debe instalar Microsoft Office Interop Redistribuible para el paquete de Officina que tiene, o debe instalar MS Office 2003 o más alto para que " + _
                      curConf.curPresTentType.ToString + " pueda funcionar.")
            Close()
        Catch ex As Exception
            If curConf.developingMachine Then
                debugg.handleMessage(ex, curConf.developingMachine, curConf.developingMachine)
            Else
                handleException(ex.ToString)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Stops the auto-close timer first, so the login does not close by itself while the main form
    ''' is being built.
    ''' </summary>
    Private Sub showPresTent()
        Try
            If curConf.developingMachine Then debugg.handleMessage("showPresTent " + Now.ToLongTimeString, "LoadProgress", curConf.developingMachine, curConf.developingMachine)

            tmrAutoClose.Enabled = False

            ' The main form gets the shared configuration and this login form, which is therefore
            ' kept alive rather than closed.
            PTent = New frmPresTent(oDataBase.oConfig, Me)

            If curConf.developingMachine Then debugg.handleMessage("New " + Now.ToLongTimeString, "LoadProgress", curConf.developingMachine, curConf.developingMachine)

            ' When encapsulation is checked, the main form becomes an MDI child of a new
            ' container, and its own encapsulate item is disabled. MdiParent is set before
            ' PTent.Show so the child opens inside the container.
            If EncapsularToolStripMenuItem.Checked Then
                PTent.EncapsularToolStripMenuItem.Enabled = False
                PTentEncap = New frmPrestentMDI
                PTent.MdiParent = PTentEncap
                PTentEncap.Show()
            End If

            ' The choice is kept in curConf so later code can tell whether the main form is
            ' hosted.
            curConf.estaEncapsulado = EncapsularToolStripMenuItem.Checked

            PTent.Show()

            If curConf.developingMachine Then debugg.handleMessage("Show " + Now.ToLongTimeString, "LoadProgress", curConf.developingMachine, curConf.developingMachine)
        Catch ex As Exception
            If curConf.developingMachine Then
                debugg.handleMessage(ex, curConf.developingMachine, curConf.developingMachine)
            Else
                handleException(ex.ToString)
            End If

            TopMost = False

            ' The exception's hash code is compared with a fixed value; on a match the autoOffice
            ' dialog is shown before the exception is rethrown to authenticate.
            If ex.GetHashCode = 41421720 Then autoOffice.ShowDialog()

            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Errors from Dispose are reported and not passed on to the caller.
    ''' </summary>
    Public Sub destroy()
        Try
            Me.Dispose()
        Catch ex As Exception
            If curConf.developingMachine Then
                debugg.handleMessage(ex, curConf.developingMachine, curConf.developingMachine)
            Else
                handleException(ex.ToString)
            End If
        End Try

    End Sub

    Private Sub frmLogin_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' tmrRestore is stopped so its Tick handler does not act on a closed form.
    ''' </summary>
    Private Sub frmLogin_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            tmrRestore.Enabled = False
        Catch ex As Exception
            If curConf.developingMachine Then
                debugg.handleMessage(ex, curConf.developingMachine, curConf.developingMachine)
            Else
                handleException(ex.ToString)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Application.ProductName is matched in lower case; a name matching none of the four keeps
    ''' whatever curPresTentType already held.
    ''' </summary>
    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Application.ProductName.ToLower = "talteno" Then
                curConf.curPresTentType = presTentType.talteNo
            ElseIf Application.ProductName.ToLower = "prestedito" Then
                curConf.curPresTentType = presTentType.Prestedito
            ElseIf Application.ProductName.ToLower = "finsofpro" Then
                curConf.curPresTentType = presTentType.finsofPro

            ElseIf Application.ProductName.ToLower = "credisoftpro" Then
                curConf.curPresTentType = presTentType.credisoftPro
            End If
            curConf.ejecutarPresTent = True
            curConf.ejecutarPresTentTray = True
            curConf.closePresTent = False
            curConf.closeUpdate = False
            curConf.PresTentVersion = Application.ProductVersion
            ' The update link is shown only when presterativaUP is set.
            lnkUpdate.Visible = curConf.presterativaUP

            Text = Application.ProductName + " " + Application.ProductVersion
            tmrAutoClose.Enabled = True

            ' formSize is stored as width, a bar and 10; for example a width of 371 gives
            ' "371|10".
            curConf.formSize = Me.Width.ToString + "|" + 10.ToString
            EncapsularToolStripMenuItem.Checked = curConf.encapsular

            ' No InstalacionID means no company is installed, so login and saving the company are
            ' disabled and only preparation is offered. Otherwise, preparation stays enabled only
            ' on an installation system.
            If oDataBase.oConfig.InstalacionID = Nothing Then
                cmdEntrar.Enabled = False
                lnkGuardarEmpresa.Enabled = False
                credencialBox.Enabled = True
                cmdPreparar.Enabled = True
            Else
                cmdEntrar.Enabled = True
                lnkGuardarEmpresa.Enabled = True
                If Not curConf.InstallationSystem Then cmdPreparar.Enabled = False
            End If

            curConf.closePresTent = False
            curConf.PresTentDir = Application.StartupPath

            curConf.ejecutarPresTent = True

            ' Only the size changes; the font family is kept.
            Me.Font = New Font(Me.Font.FontFamily, curConf.presTentWindowsSize)
            ' loginLoaded is set last, so it is True only when the whole Load ran without an
            ' exception.
            loginLoaded = True
        Catch ex As Exception
            If curConf.developingMachine Then
                debugg.handleMessage(ex, curConf.developingMachine, curConf.developingMachine)
            Else
                handleException(ex.ToString)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The target size is 371 by 137 (500 - 100 - 29 for the width). A different size triggers a
    ''' restore to normal bounds; centering and stopping the timer wait until Bounds equals
    ''' RestoreBounds, which may take more than one tick.
    ''' </summary>
    Private Sub tmrRestore_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRestore.Tick
        Try
            If Me.Width <> 500 - 100 - 29 Or Me.Height <> 137 Then
                Me.Bounds = Me.RestoreBounds
                Me.WindowState = FormWindowState.Normal
            End If
            If Me.Bounds = Me.RestoreBounds Then
                Me.CenterToScreen()
                tmrRestore.Enabled = False
            End If
        Catch ex As Exception
            If curConf.developingMachine Then
                debugg.handleMessage(ex, curConf.developingMachine, curConf.developingMachine)
            Else
                handleException(ex.ToString)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Enter in the user name box starts authenticate; exceptions it rethrows are reported here and
    ''' go no further.
    ''' </summary>
    Private Sub txtUserName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                authenticate()
            End If
        Catch ex As Exception
            If curConf.developingMachine Then
                debugg.handleMessage(ex, curConf.developingMachine, curConf.developingMachine)
            Else
                handleException(ex.ToString)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Outside demo mode, an existing installation needs a Yes before the company dialog replaces
    ''' it; No leaves everything unchanged.
    ''' </summary>
    Private Sub crearEmpresa()
        Try
            If curConf.demoSystem = False Then
                If Not oDataBase.oConfig.InstalacionID = Nothing Then
                    If MsgBox("Ya existe una empresa instalada en este sistema.  Sólo se puede tener una sola empresa a la vez.  Si continúa va a perder los datos de la empresa instalada.  ¿Desea continuar?", MsgBoxStyle.YesNo, "Nueva Empresa") = MsgBoxResult.No Then Exit Sub
                End If
            End If

            ' The dialog is modal, so the button states below are recomputed from InstalacionID
            ' only after it closes.
            Dim nEmpresa As New ProBase.frmEmpresa(curPais, modoDeCreacioDeEmpresa.Reinstalacion, CuentaSQLDB)
            nEmpresa.ShowDialog()
            credencialBox.Enabled = True

            If oDataBase.oConfig.InstalacionID = Nothing Then
                cmdEntrar.Enabled = False
                lnkGuardarEmpresa.Enabled = False
            Else
                cmdEntrar.Enabled = True
                lnkGuardarEmpresa.Enabled = True
            End If
        Catch ex As Exception
            ' With paqueteDeInicio set to 1, a failure is treated as a missing data server. The
            ' listed program types are offered the contact form in the browser, the others only
            ' see a message, and in both cases SQLInstaller.exe is then started from the startup
            ' folder.
            If curConf.paqueteDeInicio = 1 Then
                If curConf.curPresTentType = presTentType.prestempoPRo Or curConf.curPresTentType = presTentType.prestamypro Or curConf.curPresTentType = presTentType.talteNo Or curConf.curPresTentType = presTentType.prestemobilidad Then
                    If MsgBox("No se puede crear la empresa porque el servidor de datos no se ha instalado correctamente.  Le recomendamos que se comunique con nosotros para asistirle.  ¿Desea enviarnos un mensaje al respecto?", MsgBoxStyle.YesNo, curConf.curPresTentType.ToString) = MsgBoxResult.Yes Then
                        Shell("explorer.exe https://loan-vendor.example/contactForm.aspx", AppWinStyle.NormalFocus, False)
                    End If
                Else
                    MsgBox("No se puede crear la empresa porque el servidor de datos no se ha instalado correctamente.  Le recomendamos que se comunique con nosotros para asistirle.", MsgBoxStyle.YesNo, curConf.curPresTentType.ToString)
                End If
                Shell(Application.StartupPath + "\SQLInstaller.exe", AppWinStyle.NormalFocus, False)
            Else
                If curConf.developingMachine Then
                    debugg.handleMessage(ex, curConf.developingMachine, curConf.developingMachine)
                Else
                    handleException(ex.ToString)
                End If
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The mode dialog is modal; the chosen mode is read from curModoDeUso after it closes.
    ''' </summary>
    Private Sub modoDeInicio()
        Try
            oModoDeUso = New frmModoInicial(Me)

            ' When a representative number is set, it is shown in the link text and replaces the
            ' default number inside whatsAppLink, and the QR picture is hidden.
            If debugg.repWhatsApp <> Nothing Then
                oModoDeUso.lnkWhatsUpNumber.Text = "WhatsApp " + debugg.repWhatsApp
                oModoDeUso.whatsAppLink = oModoDeUso.whatsAppLink.Replace("15555550100", debugg.repWhatsApp)
                oModoDeUso.PicWhatsAppQRCode.Visible = False
            End If

            oModoDeUso.ShowDialog()

            ' Each mode sets the demo and server flags before its action. Most branches close the
            ' form after asking for a restart; encitiendaNomina, export and the company manager
            ' leave it open, and installedDate is recorded only for the regular-use group.
            Select Case curModoDeUso
                Case modoDeUsos.pruebaLimitada, modoDeUsos.demo
                    curConf.isServer = True
                    curConf.demoSystem = True
                    curConf.demoInstalado = True
                    MsgBox(curConf.curPresTentType.ToString + " va a ser reiniciado.  Favor abrirlo de nuevo para ingresar.")
                    Me.Close()
                Case modoDeUsos.UsoRegular, modoDeUsos.demo_licencia_gratis, modoDeUsos.servidor, modoDeUsos.hospedaje
                    curConf.isServer = True
                    curConf.demoSystem = False
                    curConf.demoInstalado = False
                    crearEmpresa()
                    curConf.installedDate = Now
                    MsgBox(curConf.curPresTentType.ToString + " va a ser reiniciado.  Favor abrirlo de nuevo para ingresar.")
                    Me.Close()
                Case modoDeUsos.bodasEstudiantil
                    curConf.isServer = True
                    curConf.demoSystem = False
                    curConf.demoInstalado = False
                    crearEmpresa()
                    MsgBox(curConf.curPresTentType.ToString + " va a ser reiniciado.  Favor abrirlo de nuevo para ingresar.")
                    Me.Close()
                Case modoDeUsos.encitiendaNomina
                    curConf.isServer = True
                    curConf.demoSystem = False
                    curConf.demoInstalado = False
                    crearEmpresa()
                Case modoDeUsos.CargarCuentaDeArchivo, modoDeUsos.CargarEmpresa
                    CargarConexion()
                    MsgBox(curConf.curPresTentType.ToString + " va a ser reiniciado.  Favor abrirlo de nuevo para ingresar.")
                    Me.Close()
                Case modoDeUsos.ExportarCuenta, modoDeUsos.ExtraerConfiguracion
                    ExportarConexion()
                Case modoDeUsos.cargarEmpresas, modoDeUsos.AgregarEmpresa
                    Dim cargadorDeEmpresas As New frmEmpresasManager(oDataBase, oDataBase.oConfig)
                    cargadorDeEmpresas.ShowDialog()
                    ' The selected company becomes both curSelectedCorp and softwareRegRoot before
                    ' loadConnections, so connections reload for that company.
                    curSelectedCorp = cargadorDeEmpresas.lastCorpSelected
                    curConf.softwareRegRoot = curSelectedCorp
                    loadConnections()
                Case modoDeUsos.salir, modoDeUsos.respaldo : Me.Close()
            End Select
        Catch ex As Exception
            If curConf.developingMachine Then
                debugg.handleMessage(ex, curConf.developingMachine, curConf.developingMachine)
            Else
                handleException(ex.ToString)
            End If
        End Try
    End Sub

    Private Sub CargarConexion()
        ' This local oDataBase shadows the form's field: the file's text is loaded into the new
        ' local instance, while the check after loading uses Me. to read the form's field.
        Dim oDataBase As DataBase = Nothing
        Try
            oDataBase = New DataBase("CONFIG_KEY_PLACEHOLDER", False)
            Dim oOpenFileDialog As OpenFileDialog = Nothing

            oOpenFileDialog = New OpenFileDialog
            oOpenFileDialog.Multiselect = False
            oOpenFileDialog.Title = "Cargar configuración de conexión al servidor"
            oOpenFileDialog.DefaultExt = "ptkcfg"

            oOpenFileDialog.CheckPathExists = True
            oOpenFileDialog.CheckFileExists = True
            oOpenFileDialog.Filter = curConf.curPresTentType.ToString + " Configuración de empresa|*.ptkcfg|Otro Archivo|*.*"

            ' Cancel leaves everything unchanged; an OK with no file name throws, and the Catch
            ' below reports it.
            If oOpenFileDialog.ShowDialog = DialogResult.OK Then
                If oOpenFileDialog.FileName <> Nothing Then
                    ' The whole file is read as text and handed to cargarConfiguracion at once; a
                    ' read or parse error lands in the Catch.
                    oDataBase.cargarConfiguracion(System.IO.File.ReadAllText(oOpenFileDialog.FileName))

                    If Me.oDataBase.oConfig.dataBase <> Nothing Then
                        cmdEntrar.Enabled = True
                        ' A loaded database name enables login and clears InstallationSystem,
                        ' which changes the messages and retry rules in authenticate.
                        curConf.InstallationSystem = False
                    End If
                Else
                    Throw New Exception("Ningún archivo fue seleccionado.", Nothing)
                End If
            End If
        Catch ex As Exception
            If curConf.developingMachine Then
                debugg.handleMessage(ex, curConf.developingMachine, curConf.developingMachine)
            Else
                handleException(ex.ToString)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' CargarConexion already reports its own errors; anything else that escapes is ignored here.
    ''' </summary>
    Private Sub lnkCargarEmpresa_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCargarEmpresa.LinkClicked
        Try
            CargarConexion()
        Catch ex As Exception

        End Try
    End Sub
End Class
