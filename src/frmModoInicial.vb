Imports Config
Imports CoreBase.masterConfig
Imports CoreDB
Imports coreTypes
Imports Debug.debugg
Imports loanBase
Imports Respaldos.ENDIToRNCore
Imports System.IO
Imports System.Threading

Public Class frmModoInicial
    ''' <summary>
    ''' Declared WithEvents, so each reassignment below moves the updateProgress and
    ''' OnNuevaEmpresaError handlers onto the new instance. Events from an instance that has been
    ''' replaced no longer reach this form.
    ''' </summary>
    Private WithEvents oDatabase As CoreDB.DataBase = Nothing
    ''' <summary>
    ''' This is the starting folder for the restore file dialog. The transfer path passes it as the
    ''' second argument to downloadParametro, so a stored backup-folder parameter can replace it.
    ''' </summary>
    Private folderForLocalBackup As String = "C:\0Respaldos"
    Private respaldoThread As Thread = Nothing
    ''' <summary>
    ''' Every option handler reports its outcome by setting curModoDeUso (and sometimes curPais or
    ''' CuentaSQLDB) on this login form, then closing. It is set only in the constructor, and all
    ''' the handlers dereference it.
    ''' </summary>
    Private curLogIn As frmLogin = Nothing
    ''' <summary>
    ''' Three click handlers open this link, which also carries a preset message text.
    ''' </summary>
    Friend whatsAppLink As String = "https://wa.me/15550100199/?text=Buen%20dia%20Evrifen.%20%20Me%20interesa%20asistencia%20para%20instalar%20su%20software"

    ''' <summary>
    ''' Builds the demo company: ask for the country, configure the SQL server, ask for an email,
    ''' then prepare and create the database with fixed demo data. It runs from the optDemo click
    ''' and also from the Shown handler when no installation ID exists yet.
    ''' </summary>
    Private Sub crearDemo()
        Dim NivelLicencia As RecursoRol = RecursoRol.NoAutorizado
        Try
            Dim frmdemo As New CoreBase.frmLongInput
            frmdemo.StartPosition = FormStartPosition.CenterScreen
            frmdemo.ShowDialog()
            If frmdemo.operacioCancelada Then
                MsgBox("La operación ha sido cancelada por el usuario")
                Exit Sub
            End If
            ' An empty country ends the method before any server configuration is done.
            If frmdemo.txtPais.Text = Nothing Then
                MsgBox("Debe elegir un país.  Inténtelo de nuevo.")
                Exit Sub
            End If
            Text = "Creando empresa Demo.  Este proceso se va a tomar unos minutos.  Favor esperar..."
            NivelLicencia = RecursoRol.Administrador
            MsgBox(curConf.curPresTentType.ToString & " va a configurar la conexión del servidor de datos SQL.  Esto se puede tomar uno o dos minutos.  No cierre el programa aunque diga que no responde...")
            marqueProgressBar.Visible = True
            gbxAsistencia.Text = "Favor esperar unos minutos..."
            ' The server is configured before the email prompt. A cancel at the email step
            ' therefore returns with the server already configured, curModoDeUso untouched and no
            ' database created.
            curLogIn.configurarServidor(False)
            Dim email As String = "nada"
            Dim ciudadYPais As String = frmdemo.txtPais.Text
            ' The same input dialog is reused for the email. It is relabelled, and autocomplete,
            ' which served the country entry, is switched off.
            frmdemo.lblMonto.Text = "Email:"
            frmdemo.txtPais.AutoCompleteMode = AutoCompleteMode.None
            While Not (email.Contains(".")) Or Not (email.Contains("@"))
                MsgBox("Favor ingresar su email y asegurarse de que esté completo.")
                frmdemo.txtPais.Text = Nothing
                frmdemo.ShowDialog()
                If frmdemo.operacioCancelada Then
                    handleMessage("La operación ha sido cancelada por el usuario")
                    Exit Sub
                End If
                email = frmdemo.txtPais.Text
                If email = Nothing Then
                    email = "Nada"
                ElseIf email.Length < 9 Then
                    email = "nada"
                    Continue While
                End If

            End While
            curProgressBar.Maximum = 100
            curProgressBar.Value = 1
            curProgressBar.Visible = True
            ' A fresh instance is created here, so progress events raised during preparation and
            ' creation come from this object.
            oDatabase = New CoreDB.DataBase("DATABASE_KEY_PLACEHOLDER", True)
            curProgressBar.Value = 6
            ' The demo flag is raised before creation. EmpresaError lowers it again if the
            ' database reports a company-creation error.
            curConf.demoSystem = True
            ' All company fields are fixed demo values; only the email and the country vary. The
            ' "undemo" user and password are the credentials the Shown handler's prompt tells the
            ' user to log in with.
            oDatabase.prepareDataBase("DEMO", "Empresa Demo SRL", "Direccion Demo", "1111-11111-1111", "Encargado Nombre", "Encargado Apellidos", "0000000000", "000000000", NivelLicencia, email, "undemo", "undemo", "Ciudad Demo", ciudadYPais, "Ciudad Demo", "Cédula", "cédula de identidad y electoral", "000-1234567-1", Nothing, ciudadYPais, Nothing, False)
            ' The demo mode is set before crearEmpresa so the login form sees it when this form
            ' closes. EmpresaError resets it to ND if OnNuevaEmpresaError is raised.
            curLogIn.curModoDeUso = modoDeUsos.demo
            marqueProgressBar.Visible = False
            oDatabase.crearEmpresa()
            ' These flags and the email are stored only when crearEmpresa returns without
            ' throwing. An exception skips them and the Close, leaving the form open.
            curConf.demoInstalado = True
            curConf.encargadoEmail = email
            Me.Close()
            Exit Sub
        Catch ex As Exception
            handleMessage(ex, curConf.developingMachine, curConf.developingMachine)
        End Try
    End Sub
    ''' <summary>
    ''' Relays the database's progress to the bar, whose Maximum is set to 100 before creation
    ''' starts. The Try is there because a ProgressBar throws ArgumentOutOfRangeException for values
    ''' outside Minimum to Maximum.
    ''' </summary>
    Private Sub updateProgress(ByVal progreso As Integer) Handles oDatabase.updateProgress
        Try
            curProgressBar.Value = progreso
        Catch ex As Exception
            handleMessage(ex, curConf.developingMachine, True)
        End Try
    End Sub
    ''' <summary>
    ''' Undoes the demo state set by the creation paths and closes the form, so the login form
    ''' receives ND instead of a half-created mode.
    ''' </summary>
    Private Sub EmpresaError() Handles oDatabase.OnNuevaEmpresaError
        Try
            curConf.demoSystem = False
            curLogIn.curModoDeUso = modoDeUsos.ND
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The click starts creation. The separate optDemo_CheckedChanged handler marks demoInstalado
    ''' whenever the check state changes.
    ''' </summary>
    Private Sub optDemo_Click(sender As Object, e As EventArgs) Handles optDemo.Click
        Try
            crearDemo()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Transfers or restores a system: confirm, read the backup folder, configure the server, take
    ''' the country and email, and create a company database with demo placeholders. If the database
    ''' is local, a .ptbk file is then restored. The form ends by setting the respaldo mode and
    ''' asking the user to restart.
    ''' </summary>
    Private Sub optTransfeirEmpresa_CheckedChanged(sender As Object, e As EventArgs) Handles optTransfeirEmpresa.Click
        Dim NivelLicencia As RecursoRol = RecursoRol.NoAutorizado
        Try

            If MsgBox("No use esta función si ya tiene una empresa creada y configurada a menos que desee restaurar datos previos.  ¿Desea continuar?", MsgBoxStyle.YesNo, "Transferir Sistema.") = vbNo Then
                curLogIn.curModoDeUso = modoDeUsos.ND
                Exit Sub
            End If
            ' This first instance only serves to read the backup folder parameter; it is replaced
            ' by the one created with False below.
            oDatabase = New CoreDB.DataBase("DATABASE_KEY_PLACEHOLDER", True)
            folderForLocalBackup = oDatabase.downloadParametro(Parametros.ParameterFolderForLocalBackup, folderForLocalBackup)
            MsgBox(curConf.curPresTentType.ToString & " va a configurar la conexión del servidor de datos SQL.  Esto se puede tomar uno o dos minutos.  No cierre el programa aunque diga que no responde...")
            curLogIn.configurarServidor(False)
            curConf.demoSystem = False
            Dim frmdemo As New CoreBase.frmLongInput
            Dim email As String = "nada"
            Dim ciudadYPais As String = Nothing
            frmdemo.StartPosition = FormStartPosition.CenterScreen
            frmdemo.ShowDialog()
            If frmdemo.operacioCancelada Then
                handleMessage("La operación ha sido cancelada por el usuario")
                Exit Sub
            End If
            If frmdemo.txtPais.Text = Nothing Then
                handleMessage("Debe elegir un país.  Inténtelo de nuevo.")
                Exit Sub
            End If
            ciudadYPais = frmdemo.txtPais.Text
            ' The country text is cleared so the dialog opens empty when it is reused for the
            ' email.
            frmdemo.txtPais.Text = Nothing
            ' Same acceptance rule as in crearDemo: an entry needs "." and "@" and at least 9
            ' characters.
            While Not (email.Contains(".")) Or Not (email.Contains("@"))
                MsgBox("Favor ingresar su email y asegurarse de que esté completo.")
                frmdemo.lblMonto.Text = "Email:"
                frmdemo.ShowDialog()
                If frmdemo.operacioCancelada Then
                    handleMessage("La operación ha sido cancelada por el usuario")
                    Exit Sub
                End If
                email = frmdemo.txtPais.Text
                If email = Nothing Then
                    email = "Nada"
                ElseIf email.Length < 9 Then
                    email = "nada"
                    Continue While
                End If
            End While
            Text = "Creando Base de Datos.  Este proceso se va a tomar unos minutos.  Favor esperar..."
            NivelLicencia = RecursoRol.Administrador
            curProgressBar.Maximum = 100
            curProgressBar.Value = 1
            curProgressBar.Visible = True
            ' Replaces the earlier instance, which rewires the progress and error handlers to this
            ' one.
            oDatabase = New CoreDB.DataBase("DATABASE_KEY_PLACEHOLDER", False)
            curProgressBar.Value = 6
            oDatabase.prepareDataBase("DEMO", "Empresa Demo SRL", "Direccion Demo", "1111-11111-1111", "Encargado Nombre", "Encargado Apellidos", "1111-11111-1111", "1111-11111-1111", NivelLicencia, email, "undemo", "undemo", "Ciudad Demo", ciudadYPais, "Ciudad Demo", "Cédula", "cédula de identidad y electoral", "000-1234567-1", Nothing, ciudadYPais, Nothing, False)
            oDatabase.crearEmpresa()
            'verifico si es local . casa me puede estar pidiendo que elija el archivo a restaurar
            Try
                ' Only a local database goes through the file-restore step. Otherwise, the company
                ' mail parameters are read from the database.
                If oDatabase.oConfig.isCurDataBaseLocal Then
                    MsgBox(curConf.curPresTentType.ToString & " va a ser reiniciado luego de restaurar los datos.  Favor esperar a que el sistema se reinicie y luego abralo de nuevo para ingresar.")
                    Try
                        Dim oFile As New OpenFileDialog
                        oFile.Multiselect = False
                        oFile.Title = "Elegir archivo para restaurar Base de Datos"
                        oFile.DefaultExt = "ptbk"
                        oFile.CheckPathExists = True
                        oFile.CheckFileExists = True
                        ' The first filter entry limits the list to *.ptbk backups; the second
                        ' allows any file.
                        oFile.Filter = String.Concat(curConf.curPresTentType.ToString, " Respaldo de Datos|*.ptbk|otro Archivo|*.*")
                        oFile.InitialDirectory = folderForLocalBackup
                        If oFile.ShowDialog() = DialogResult.OK Then
                            If Not oFile.FileName = Nothing Then
                                ' The restore form receives whatever retrieveDataBase returns and
                                ' the chosen path. It is shown modally, so the code below waits
                                ' for it.
                                Dim oFrmRespaldo As Respaldos.frmRestore = New Respaldos.frmRestore(oDatabase.retrieveDataBase, oFile.FileName)
                                ' The restore ends before the wizard closes for the restart.
                                oFrmRespaldo.ShowDialog()
                            Else
                                ' Both "no file" cases throw into the inner Catch. That handler
                                ' only reports the error, so the flow still reaches the respaldo
                                ' mode and the restart message below.
                                Throw New Exception("Ningún archivo fue seleccionado.")
                            End If
                        Else
                            Throw New Exception("Ningún archivo fue seleccionado.")
                        End If
                    Catch ex As Exception
                        handleMessage(ex, curConf.displayMessages, True)
                    End Try
                Else
                    ' Each parameter is downloaded with the one-character default "1". A Length
                    ' greater than 1 therefore means a longer stored value came back.
                    Dim CorreoEmpresa As String = "1"
                    CorreoEmpresa = oDatabase.downloadParametro(Parametros.LaEmpresaEmail, CorreoEmpresa)
                    Dim pwdEmpresa As String = "1"
                    pwdEmpresa = oDatabase.downloadParametro(Parametros.LaEmpresaClave, pwdEmpresa)
                    Dim servidorEmpresa As String = "1"
                    servidorEmpresa = oDatabase.downloadParametro(Parametros.LaEmpresaServer, servidorEmpresa)
                    If CorreoEmpresa.Length > 1 Then
                        If pwdEmpresa.Length > 1 And servidorEmpresa.Length > 1 Then

                        End If
                    End If


                End If
            Catch ex As Exception
                handleMessage(ex, curConf.developingMachine, True)
            Finally

            End Try
            ' Reached after either branch, including when the restore step failed and its error
            ' was only reported.
            curLogIn.curModoDeUso = modoDeUsos.respaldo
            MsgBox(curConf.curPresTentType.ToString & " va a ser reiniciado.  Favor abrirlo de nuevo para ingresar.")
            Me.Close()
            Exit Sub
        Catch ex As Exception
            handleMessage(ex, curConf.developingMachine, True)
        End Try

    End Sub

    ''' <summary>
    ''' The free-licence demo mode is set before the country prompt. A cancel or an empty country
    ''' exits without resetting it; only an exception sets it back to ND.
    ''' </summary>
    Private Sub optDemoLicenciaG_CheckedChanged(sender As Object, e As EventArgs) Handles optDemoLicenciaG.Click
        Try
            If MsgBox("Para usar el DEMO para uso gratis debe proporcionar y confirmar su email.  ¿Desea continuar?", MsgBoxStyle.YesNo, "Demo Gratis.") = vbNo Then
                curLogIn.curModoDeUso = modoDeUsos.ND
                Exit Sub
            End If
            curLogIn.curModoDeUso = modoDeUsos.demo_licencia_gratis
            curConf.demoSystem = False

            Dim frmdemo As New CoreBase.frmLongInput
            frmdemo.StartPosition = FormStartPosition.CenterScreen
            frmdemo.ShowDialog()

            If frmdemo.operacioCancelada Then
                handleMessage("La operación ha sido cancelada por el usuario")
                Exit Sub
            End If
            If frmdemo.txtPais.Text = Nothing Then
                handleMessage("Debe elegir un país.  Inténtelo de nuevo.")
                Exit Sub
            End If
            curLogIn.curPais = frmdemo.txtPais.Text
            MsgBox(curConf.curPresTentType.ToString & " va a configurar la conexión del servidor de datos SQL.  Esto se puede tomar uno o dos minutos.  No cierre el programa aunque diga que no responde...")
            curLogIn.configurarServidor(False)
            Me.Close()
        Catch ex As Exception
            curLogIn.curModoDeUso = modoDeUsos.ND
            handleMessage(ex, curConf.developingMachine, True)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the SQL installer from the startup folder, downloading it first under the same file
    ''' name when missing, so a later run reuses the file. Shell is called with Wait True, so the
    ''' country prompt appears only after the installer process exits.
    ''' </summary>
    Private Sub optServidor_CheckedChanged(sender As Object, e As EventArgs) Handles optServidor.Click
        Try
            curConf.demoSystem = False
            If File.Exists(Application.StartupPath & "\MSSQL2k14.exe") Then
                Threading.Thread.Sleep(1000)
                Shell(Application.StartupPath & "\MSSQL2k14.exe", AppWinStyle.NormalFocus, True)
            Else
                My.Computer.Network.DownloadFile("https://downloads.example/Instalacion/MSSQL2k12.exe", (Application.StartupPath & "\MSSQL2k14.exe"), "instalador", "DOWNLOAD_PASSWORD_PLACEHOLDER", True, 360, False)
                Threading.Thread.Sleep(1000)
                Shell(Application.StartupPath & "\MSSQL2k14.exe", AppWinStyle.NormalFocus, True)
            End If
            curConf.paqueteDeInicio = -2
            curLogIn.curModoDeUso = modoDeUsos.servidor
            Dim frmdemo As New CoreBase.frmLongInput
            frmdemo.StartPosition = FormStartPosition.CenterScreen
            frmdemo.ShowDialog()
            If frmdemo.operacioCancelada Then
                handleMessage("La operación ha sido cancelada por el usuario")
                Exit Sub
            End If
            If frmdemo.txtPais.Text = Nothing Then
                handleMessage("Debe elegir un país.  Inténtelo de nuevo.")
                Exit Sub
            End If
            ' The country goes to the login form, and the server is configured only after the mode
            ' and country are set.
            curLogIn.curPais = frmdemo.txtPais.Text
            MsgBox(curConf.curPresTentType.ToString & " va a configurar la conexión del servidor de datos SQL.  Esto se puede tomar uno o dos minutos.  No cierre el programa aunque diga que no responde...")
            curLogIn.configurarServidor(False)
            Me.Close()
        Catch ex As Exception
            handleMessage(ex, curConf.developingMachine, True)
        End Try
    End Sub

    ''' <summary>
    ''' Hosted mode: the SQL account is accepted only if it contains "PTent0". The mode, country and
    ''' account are handed to the login form only after a country is chosen.
    ''' </summary>
    Private Sub optHospedaje_CheckedChanged(sender As Object, e As EventArgs) Handles optHospedaje.Click
        Dim frmInput As CoreBase.frmInput = Nothing
        Try

            frmInput = New CoreBase.frmInput
            frmInput.lblMonto.Text = "Cuenta SQL"
            frmInput.ShowDialog()
            If frmInput.txtMonto.Text.Contains("PTent0") Then
                ' The account text is stored on the login form before the country prompt. A later
                ' cancel leaves it set while the mode is unchanged.
                curLogIn.CuentaSQLDB = frmInput.txtMonto.Text
                'ahora le pido la ciuda y país
                Dim frmdemo As New CoreBase.frmLongInput
                frmdemo.StartPosition = FormStartPosition.CenterScreen
                frmdemo.ShowDialog()
                If frmdemo.operacioCancelada Then
                    handleMessage("La operación ha sido cancelada por el usuario")
                    Exit Sub
                End If
                If frmdemo.txtPais.Text = Nothing Then
                    handleMessage("Debe elegir un país.  Inténtelo de nuevo.")
                    Exit Sub
                End If
                curConf.demoSystem = False
                curLogIn.curPais = frmdemo.txtPais.Text
                curLogIn.curModoDeUso = modoDeUsos.hospedaje
                Me.Close()
                Exit Sub

            Else
                MsgBox("La cuenta proporcionada no existe.  Revise y trate de nuevo.")
            End If
        Catch ex As Exception
            handleMessage(ex, curConf.developingMachine, True)
        End Try
    End Sub

    ''' <summary>
    ''' These three handlers only set the mode and close; the login form acts on the mode
    ''' afterwards.
    ''' </summary>
    Private Sub optAgregarEmpresa_CheckedChanged(sender As Object, e As EventArgs) Handles optAgregarEmpresa.Click
        Try
            curLogIn.curModoDeUso = modoDeUsos.AgregarEmpresa
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub optAgregarTerminar_CheckedChanged(sender As Object, e As EventArgs) Handles optAgregarTerminar.Click
        Try
            curConf.demoSystem = False
            curLogIn.curModoDeUso = modoDeUsos.CargarEmpresa
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub optExtraerConfiguracion_CheckedChanged(sender As Object, e As EventArgs) Handles optExtraerConfiguracion.Click
        Try
            curLogIn.curModoDeUso = modoDeUsos.ExtraerConfiguracion
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The login form passed in here is where every handler reports the chosen mode. Failures
    ''' during initialization are logged rather than rethrown.
    ''' </summary>
    Public Sub New(inlogin As frmLogin)

        ' El Diseñador de Windows Forms requiere esta llamada.
        Try
            InitializeComponent()

            ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
            curLogIn = inlogin
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub
#Region "Welcome screen"


    Private Sub frmModoInicial_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Try
            ' The demo option stays enabled only when the system is not already a demo and
            ' doUPdates is off.
            optDemo.Enabled = Not curConf.demoSystem
            If optDemo.Enabled Then
                optDemo.Enabled = Not curConf.doUPdates
            End If
            oDatabase = New CoreDB.DataBase("DATABASE_KEY_PLACEHOLDER", True)
            ' A missing installation ID means nothing is installed yet, so the user is offered an
            ' automatic demo built by crearDemo.
            If oDatabase.oConfig.InstalacionID <> Nothing Then
                If curConf.InstallationSystem Then
                    optAgregarEmpresa.Enabled = True
                    optExtraerConfiguracion.Enabled = True
                End If
            Else
                Try

                    If MsgBox("Desea crear un demo automatizado sin datos de su negocio?  O puede crear un DEMO más formal directamente con los datos de su empresa o negocio.  Para crear un demo formal con sus datos debe darle No y luego elegir DEMO Personalizado arriba a la izquierda o proceda a darle sí para un demo informal." & vbCrLf & vbCrLf & vbCrLf & "Para ingresar con un DEMO generalizado use" & vbCrLf & "Usuario: undemo" & vbCrLf & "Clave:   undemo", MsgBoxStyle.YesNo, "Crear Demo") = vbYes Then
                        crearDemo()
                    End If
                Catch ex As Exception
                    debugLog(ex, True, Nothing)
                End Try
            End If
            ' This runs after the installation check and overwrites the Enabled value set there,
            ' so multiPlex alone decides this option.
            optAgregarEmpresa.Enabled = curConf.multiPlex

        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub cmdWhatsApp_Click(sender As Object, e As EventArgs) Handles cmdWhatsApp.Click
        Try
            ' The link is handed to Explorer as an argument, which passes it on to the system's
            ' default handler.
            Process.Start("Explorer.exe", whatsAppLink)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub lnkWhatsApp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Try
            Process.Start("Explorer.exe", whatsAppLink)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' This runs on every check-state change, whether checked or unchecked. It sets demoInstalado
    ''' even if crearDemo is later cancelled.
    ''' </summary>
    Private Sub optDemo_CheckedChanged(sender As Object, e As EventArgs) Handles optDemo.CheckedChanged
        Try
            curConf.demoInstalado = True

        Catch ex As Exception

        End Try
    End Sub
#End Region

    Private Sub lnkWhatsUpNumber_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkWhatsUpNumber.LinkClicked
        Try
            Process.Start("Explorer.exe", whatsAppLink)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub lnkAsistenciaRemota_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAsistenciaRemota.LinkClicked
        Try
            ' The remote-assistance form is owned by this form and shown modally, so the wizard is
            ' blocked until it closes.
            Dim frm As Form = New Debug.frmAcRemoto
            frm.Owner = Me
            frm.ShowDialog()
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub
End Class
