Imports System.Net
Imports System.Reflection

''' <summary>
''' Licence, activation, registration and offer requests go to the maker's services
''' (the stand-in in stubs/, which refuses every licence); each item answers as an unlicensed
''' install does.
''' </summary>
<Collection("BaseDeDatos")>
Public Class ServiciosTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit hands in the one fixture shared by the "BaseDeDatos" collection, so these tests run
    ''' one at a time with the other classes in that collection and reuse its database setup.
    ''' </summary>
    Private ReadOnly fixture As BaseDeDatosFixture
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own GUID-named folder here.
    ''' It also gets its own services process writing into that folder.
    ''' </summary>
    Private ReadOnly datos As String = IO.Path.Combine(IO.Path.GetTempPath, "talteno-servicios-" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Started in the constructor and killed in Dispose, so the process lives for exactly one test.
    ''' </summary>
    Private ReadOnly servicios As Process

    Public Sub New(fixture As BaseDeDatosFixture)
        Me.fixture = fixture
        ' The script is found by climbing five levels up from the test output directory, then
        ' going down into stubs; GetFullPath folds the ".." segments into an absolute path.
        Dim script As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/servicios.py"))
        ' The script path is quoted so a space in it stays one argument. UseShellExecute False
        ' starts python3 directly and resolves it from PATH.
        servicios = Process.Start(New ProcessStartInfo("python3", """" & script & """ --puerto 18865 --datos " & datos) With {.UseShellExecute = False})
        ' Blocks until port 18865 accepts connections, so the first request a test makes cannot
        ' arrive before the server is listening.
        BaseDeDatosFixture.esperarPuerto(18865)
        ' Config.curConf is shared program state, so every call the program makes during this test
        ' goes to this port. Request paths are appended after the trailing slash.
        Config.curConf.servidorDeServicios = "http://127.0.0.1:18865/"
    End Sub

    ''' <summary>
    ''' xUnit calls Dispose after each test, even a failed one, so the port is free for the next
    ''' instance's constructor.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        servicios.Kill()
    End Sub

    ''' <summary>
    ''' The services process records what it received in servicios.json under datos. Tests search
    ''' that text for request paths and submitted values rather than parsing it.
    ''' </summary>
    Private Function recibido() As String
        Return IO.File.ReadAllText(IO.Path.Combine(datos, "servicios.json"))
    End Function

    ''' <summary>
    ''' Calls private event handlers by name through reflection. GetMethod matches by name alone, so
    ''' an overloaded name throws AmbiguousMatchException, and a wrong name makes Invoke fail on
    ''' Nothing. The ParamArray passes (Nothing, EventArgs.Empty) on as sender and e.
    ''' </summary>
    Private Shared Function llamar(objeto As Object, metodo As String, ParamArray argumentos() As Object) As Object
        Return objeto.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(objeto, argumentos)
    End Function

    ''' <summary>
    ''' Authenticates admin/secreto, then copies the user, role and employee ID into the login's
    ''' config before frmPresTent is built from that same config.
    ''' </summary>
    Private Shared Function abrirVentana(login As frmLogin) As frmPresTent
        Dim credencial = login.oDataBase.authenticateMember(New coreTypes.credentias With {.usuario = "admin", .clave = "secreto"})
        login.oDataBase.oConfig.curUsuario = "admin"
        login.oDataBase.oConfig.curEmpleadoCargo = credencial.mRecursoRol
        login.oDataBase.oConfig.curEmpleadoID = credencial.EmpleadoID
        Return New frmPresTent(login.oDataBase.oConfig, login)
    End Function

    <Fact>
    Public Sub UnPlanQueElServicioNoConfirmaQuedaSuspendido()
        ' One control gets Nothing as plan data and the other a two-value array, so each path of
        ' checkLicencia is tried.
        Dim sinLicencia As New CoreDB.PlanControl(New CoreDB.coreData, Nothing)
        Dim conPlan As New CoreDB.PlanControl(New CoreDB.coreData, {1, 5050505})
        Dim avisos As New List(Of String)
        ' All three handlers append to one list, so the order of entries shows the order in which
        ' the events were raised.
        AddHandler sinLicencia.terminate, Sub(m) avisos.Add(m)
        AddHandler conPlan.suspender, Sub() avisos.Add("suspendido")
        AddHandler conPlan.terminate, Sub(m) avisos.Add(m)
        ' With no plan data, checkLicencia raises neither event, and the loan limit stays at 5.
        sinLicencia.checkLicencia()
        Assert.Empty(avisos)
        Assert.Equal(5, sinLicencia.getMaxLoans)
        ' With plan data that the service does not confirm, suspender is raised first and then
        ' terminate, whose message says the plan could not be confirmed.
        conPlan.checkLicencia()
        Assert.Equal("suspendido", avisos(0))
        Assert.Contains("no pudo ser confirmada", avisos(1))
        ' Shows that the verification really went over HTTP to the /licencias/verificar path.
        Assert.Contains("/licencias/verificar", recibido())
    End Sub

    <Fact>
    Public Sub LaLicenciaYCadaServicioSonRechazadosYLoDiceLaBarraDeEstado()
        ' Creates company SERV1 before the login form is built, so the admin sign-in below has a
        ' company to use.
        fixture.crearEmpresa("SERV1")
        Dim login As New frmLogin
        Dim ventana As frmPresTent = abrirVentana(login)
        ' Sets instalacionID so the activation request carries an installation number.
        ' txtEndFolder is the box the code is typed into.
        Dim activar As New CoreBase.frmActivar(New CoreDB.coreData) With {.instalacionID = 77}
        activar.txtEndFolder.Text = "CODIGO-LICENCIA"
        Using mensajes As New Mensajes
            ' The refusal must show up as this exact message box text.
            llamar(activar, "cmdActivar_Click", Nothing, EventArgs.Empty)
            Assert.Contains("La licencia no fue aceptada.", mensajes.Textos)
        End Using
        ' procesoIniciado shows the request was made. procesado keeps 403, the refusal status,
        ' rather than staying unset.
        Assert.True(activar.procesoIniciado)
        Assert.Equal(403, activar.procesado)

        ' The service dialog takes the code; the activation the item calls is refused.
        Dim reloj As New Timer With {.Interval = 100}
        AddHandler reloj.Tick, Sub()
                                   ' ToList takes a copy of OpenForms first, because clicking
                                   ' Activar can close the dialog and change the collection during
                                   ' the loop.
                                   For Each dialogo As CoreBase.frmActivar In Application.OpenForms.OfType(Of CoreBase.frmActivar).ToList
                                       dialogo.txtEndFolder.Text = "CODIGO-HOSPEDAJE"
                                       llamar(dialogo, "cmdActivar_Click", Nothing, EventArgs.Empty)
                                   Next
                               End Sub
        ' The timer has to be started before the menu call, or nothing would answer the dialog.
        reloj.Start()
        llamar(ventana, "ActivarHospedajeDeDatosToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        ' Disposing the timer stops it, so later dialogs in this test are not answered with the
        ' hosting code.
        reloj.Dispose()
        Assert.Equal("La activación de hospedaje de datos no fue aceptada.", ventana.statusText.Text)
        ' VB string literals have no escape sequences, so "\\n" and "\n" here are literal
        ' backslash characters matched against the raw text of the recorded file.
        Assert.Contains("/licencias/hospedaje\nLicencia: CODIGO-HOSPEDAJE", recibido().Replace("\\n", vbLf))
        ' The earlier licence code is still in the record, so each request is added to the file
        ' rather than replacing it.
        Assert.Contains("CODIGO-LICENCIA", recibido())

        ' The unlicensed install says so.
        llamar(ventana, "PlanCorrienteToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        ' The plan item reports an unlicensed install in the status bar.
        Assert.Contains("Sin licencia", ventana.statusText.Text)
        ' A value of -3.5 is shown as 4 days overdue, so the fraction is not simply cut off;
        ' cutting it off would give 3.
        Dim soporte As New CoreBase.frmSoporteInfo(ventana.oPlanControl.curLicenciaDeSistema, -3.5, "20240101", Date.Today, Nothing)
        Assert.Equal("Sin licencia activada.", soporte.lblLicencia.Text)
        Assert.Contains("vencido desde hace 4 días", soporte.lblSoporte.Text)

        ' Without a licence the demo app is offered for purchase; removing devices clears the demo number.
        Using mensajes As New Mensajes
            llamar(ventana, "ActivarAppDEMOToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            ' Without a licence, the demo item stops at a message asking for the demo to be
            ' activated first.
            Assert.Contains(mensajes.Textos, Function(t) t.StartsWith("Antes de proceder debe activar el demo"))
        End Using
        ' Setting the demo server number leaves exactly one device row, which the next lines
        ' count.
        ventana.oLoans.changeParametro(coreTypes.Parametros.ServidorConDemo, "8095550000")
        ' Declared As Object, so the calls below are late-bound and resolved by name at run time.
        ' This needs Option Strict Off.
        Dim parametros As Object = ventana.oLoans.spParametrosTA
        Assert.Equal(1, parametros.spDispositivosParametros.Count)
        ' Deleting all devices takes the count from 1 to 0, which clears the demo number.
        parametros.spDeleteAllDispositivos()
        Assert.Equal(0, parametros.spDispositivosParametros.Count)
        ' The window is disposed before the login that owns its database.
        ventana.Dispose()
        login.Dispose()
    End Sub

    <Fact>
    Public Sub LaRegistracionQuedaConElMakerYLaLicenciaGratisSeNiega()
        Dim db As CoreDB.DataBase = fixture.crearEmpresa("SERV2")
        ' registrarEmpresa returns True once the service accepts the registration. The GET then
        ' reads back what the service stored for this installation ID.
        Assert.True(db.registrarEmpresa("dueno@example.com"))
        ' UTF8 keeps any accented text intact when the registration is read back.
        Dim registro As String = New WebClient With {.Encoding = Text.Encoding.UTF8}.DownloadString("http://127.0.0.1:18865/registro/" & db.oConfig.InstalacionID)
        Assert.Contains("Empresa: Empresa SERV2", registro)
        Assert.Contains("Email: dueno@example.com", registro)

        ' Starting from 2 tries, the refused offer raises the count to 3, and at 3 the login's
        ' item no longer offers the free licence.
        Config.curConf.ODeLiGrTries = 2
        Dim oferta As New CoreBase.frmEmailPotentials(New loanBase.loanManager, 1)
        oferta.txtEmails.Text = "amigo@example.com"
        Using mensajes As New Mensajes
            ' The refused offer must still be counted and its address still sent, as the checks
            ' after this Using show.
            llamar(oferta, "cmdEnviar_Click", Nothing, EventArgs.Empty)
            Assert.Contains("La oferta de licencia gratis no fue acreditada.", mensajes.Textos)
        End Using
        Assert.Contains("amigo@example.com", recibido())
        Assert.Equal(3, Config.curConf.ODeLiGrTries)
        Dim login As New frmLogin
        Using mensajes As New Mensajes
            llamar(login, "AdquirirLicenciaGratisToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            Assert.Contains("La oferta de licencia gratis ya no puede ser acreditada.", mensajes.Textos)
        End Using

        ' Without Office the form reports it, and the login asks for Office Interop.
        Dim office As CoreBase.frmAutoOffice = DirectCast(login.GetType().GetField("_autoOffice", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(login), CoreBase.frmAutoOffice)
        Using mensajes As New Mensajes
            ' Shown runs the Office check and sets lblEstado. Aceptar then asks for Office Interop
            ' when none was found.
            llamar(office, "frmAutoOffice_Shown", Nothing, EventArgs.Empty)
            llamar(office, "cmdAceptar_Click", Nothing, EventArgs.Empty)
            Assert.Contains(mensajes.Textos, Function(t) t.StartsWith("Debe instalar Microsoft Office Interop"))
        End Using
        Assert.StartsWith("No se encontró Microsoft Office", office.lblEstado.Text)
        login.Dispose()
    End Sub

    <Fact>
    Public Sub ElParcheNuevoSeDescargaDelServidorFTP()
        fixture.crearEmpresa("SERV3")
        Dim login As New frmLogin
        Dim ventana As frmPresTent = abrirVentana(login)
        ' An empty file named with patch number 101 is placed under datos. The patch fetched over
        ' FTP is later saved under this same name.
        IO.File.WriteAllText(IO.Path.Combine(datos, "parches", "SistemaParche101.exe"), "")
        ' A PUT of "30" to /soporte/<installation ID> makes this install's support current, as
        ' SoporteTests shows, so the update check goes on to the download.
        Call New WebClient().UploadString("http://127.0.0.1:18865/soporte/" & login.oDataBase.oConfig.InstalacionID, "PUT", "30")
        ' CreateDirectory returns a DirectoryInfo. FullName gives the absolute folder that
        ' pyftpdlib serves with -d.
        Dim publicado As String = IO.Directory.CreateDirectory(IO.Path.Combine(datos, "ftp")).FullName
        IO.File.WriteAllText(IO.Path.Combine(publicado, "SistemaParche.exe"), "parche 101")
        Dim ftp As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p 18822 -d " & publicado & " -u FTP_USER_PLACEHOLDER -P FTP_PASSWORD_PLACEHOLDER") With {.UseShellExecute = False})
        ' The Finally block kills the FTP server even when an assertion fails, so port 18822 is
        ' not left taken.
        Try
            BaseDeDatosFixture.esperarPuerto(18822)
            Config.curConf.servidorFTP = "ftp://127.0.0.1:18822/"
            Config.curConf.isCurDataBaseLocal = True
            Config.curConf.EvrifenParcheDir = IO.Path.Combine(datos, "Parche")
            ' actualizacionManual is private, so it is set through reflection before
            ' checkActualizaciones runs.
            ventana.GetType().GetField("actualizacionManual", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(ventana, True)
            Using mensajes As New Mensajes
                ' Run inside Mensajes so that any message box raised during the update is
                ' captured.
                ventana.checkActualizaciones()
            End Using
            ' The published SistemaParche.exe lands under EvrifenParcheDir renamed
            ' SistemaParche101.exe, which shows the number comes from the patch listed by the
            ' service.
            Assert.Equal("parche 101", IO.File.ReadAllText(IO.Path.Combine(datos, "Parche", "SistemaParche101.exe")))
        Finally
            ftp.Kill()
        End Try
        ventana.Dispose()
        login.Dispose()
    End Sub
End Class
