Imports System.Reflection

''' <summary>The login window follows the company state and refuses a wrong password.</summary>
<Collection("BaseDeDatos")>
Public Class LoginTests
    Private ReadOnly fixture As BaseDeDatosFixture

    Public Sub New(fixture As BaseDeDatosFixture)
        Me.fixture = fixture
    End Sub

    Private Shared Sub llamar(objeto As Object, metodo As String, ParamArray argumentos() As Object)
        ' An empty ParamArray is passed as Nothing so parameterless methods such as authenticate
        ' can be invoked; otherwise the arguments go through as given.
        objeto.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(objeto, If(argumentos.Length = 0, Nothing, argumentos))
    End Sub

    <Fact>
    Public Sub SinEmpresaSoloPrepararYConEmpresaEntrar()
        Try
            ' A root name never used before means no saved company is found, so the form loads as
            ' it would on a PC without a company.
            Config.curConf.softwareRegRoot = "SinEmpresa" & Guid.NewGuid.ToString("N")
            Dim sinEmpresa As New frmLogin
            llamar(sinEmpresa, "frmLogin_Load", Nothing, EventArgs.Empty)
            Assert.False(sinEmpresa.cmdEntrar.Enabled)
            Assert.True(sinEmpresa.cmdPreparar.Enabled)
        Finally
            ' Reset in Finally so the tests that follow in the shared collection read the default
            ' root even if an assertion failed.
            Config.curConf.softwareRegRoot = ""
        End Try
        ' A connection file loaded before cleared it: creating the company makes this PC the main PC again.
        Config.curConf.InstallationSystem = False
        fixture.crearEmpresa("PRUEBA5")
        Dim conEmpresa As New frmLogin
        llamar(conEmpresa, "frmLogin_Load", Nothing, EventArgs.Empty)
        Assert.True(conEmpresa.cmdEntrar.Enabled)
        Assert.True(conEmpresa.cmdPreparar.Enabled)

        ' Guardar Empresa opens the export of the connection file.
        Dim titulo As String = Nothing
        ' The link opens a modal dialog that would block the call; the timer ticks inside that
        ' dialog's message loop, records its title and closes it, leaving the login form alone.
        Using reloj As New Timer With {.Interval = 100}
            AddHandler reloj.Tick, Sub()
                                       ' ToList copies the open forms first, since closing a form
                                       ' removes it from Application.OpenForms during the loop.
                                       For Each ventana In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f IsNot conEmpresa).ToList
                                           titulo = ventana.Text
                                           ventana.Close()
                                       Next
                                   End Sub
            reloj.Start()
            llamar(conEmpresa, "lnkGuardarEmpresa_LinkClicked", Nothing, Nothing)
        End Using
        Assert.Equal("Exportar archivo de conexión", titulo)
    End Sub

    <Fact>
    Public Sub UnaClaveEquivocadaSeRechazaYElLoginSigueDisponible()
        fixture.crearEmpresa("PRUEBA6")
        Using mensajes As New Mensajes
            Dim login As New frmLogin
            ' First call with both boxes empty, then with the administrator's name and a wrong
            ' password; after the refusal the button and the credential group stay enabled and no
            ' main window is created.
            llamar(login, "authenticate")
            Assert.Contains(mensajes.Textos, Function(t) t.StartsWith("Debe entrar credenciales"))

            login.txtUserName.Text = "admin"
            login.txtPassWord.Text = "mala"
            llamar(login, "authenticate")
            Assert.Contains(mensajes.Textos, Function(t) t.StartsWith("Revise su usuario o clave"))
            Assert.True(login.cmdEntrar.Enabled)
            Assert.True(login.credencialBox.Enabled)
            Assert.Null(login.PTent)
        End Using
    End Sub

    <Fact>
    Public Sub AlEntrarLosMontosYFechasSiguenLaMonedaDeLaEmpresa()
        fixture.crearEmpresa("PRUEBA7")
        ' Starting from the invariant culture means the currency and date formats checked below
        ' can only come from the company's settings applied at login.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        Try
            Using mensajes As New Mensajes
                Dim login As New frmLogin
                login.txtUserName.Text = "admin"
                login.txtPassWord.Text = "secreto"
                llamar(login, "authenticate")
                Assert.NotNull(login.PTent)
                Assert.Equal("RD$10,000.00", FormatCurrency(10000))
                Dim enHilo As String = Nothing
                ' A new thread takes DefaultThreadCurrentCulture, so its long date shows the
                ' Spanish format also reaches threads started after login.
                Dim hilo As New Threading.Thread(Sub() enHilo = New Date(2026, 12, 15).ToLongDateString)
                hilo.Start()
                hilo.Join()
                Assert.Equal("martes, 15 de diciembre de 2026", enHilo)
                login.PTent.Dispose()
            End Using
        Finally
            ' Both the default for new threads and this thread's culture are put back so later
            ' tests don't inherit the company's culture.
            Globalization.CultureInfo.DefaultThreadCurrentCulture = Nothing
            Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        End Try
    End Sub
End Class
