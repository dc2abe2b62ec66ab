Imports System.Net
Imports System.Reflection

''' <summary>
''' Support time and support requests go through the maker's services (the stand-in in
''' stubs/), and a licence the service refuses is not kept.
''' </summary>
<Collection("BaseDeDatos")>
Public Class SoporteTests
    ''' <summary>
    ''' The "BaseDeDatos" collection fixture, injected by xUnit.
    ''' </summary>
    Private ReadOnly fixture As BaseDeDatosFixture

    Public Sub New(fixture As BaseDeDatosFixture)
        Me.fixture = fixture
    End Sub

    <Fact>
    Public Sub ElSoporteSigueLoRegistradoYLaPeticionQuedaGuardada()
        fixture.crearEmpresa("PRUEBA8")
        ' Uses a unique folder and port 18765, separate from the other classes' services.
        Dim datos As String = IO.Path.Combine(IO.Path.GetTempPath, "talteno-servicios-" & Guid.NewGuid.ToString("N"))
        Dim script As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/servicios.py"))
        Dim servicios As Process = Process.Start(New ProcessStartInfo("python3", """" & script & """ --puerto 18765 --datos " & datos) With {.UseShellExecute = False})
        ' The Finally block kills the services process on any failure, since this class has no
        ' Dispose.
        Try
            BaseDeDatosFixture.esperarPuerto(18765)
            Config.curConf.servidorDeServicios = "http://127.0.0.1:18765/"
            Dim asistencia As New CoreBase.frmAsistencia(New loanBase.loanManager, "Empresa PRUEBA8", "no imprime")
            ' Before any support is recorded for the install, checkSupport leaves clienteAlDia
            ' False. After the PUT of "30" it turns True.
            asistencia.checkSupport()
            Assert.False(asistencia.clienteAlDia)
            ' A new curConf instance supplies the installation ID the program sends.
            Call New WebClient().UploadString("http://127.0.0.1:18765/soporte/" & New Config.curConf().InstalacionID, "PUT", "30")
            asistencia.checkSupport()
            Assert.True(asistencia.clienteAlDia)

            Using mensajes As New Mensajes
                ' Sending the request shows its number. This is the first one, so "número 1".
                asistencia.GetType().GetMethod("cmdEnviar_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(asistencia, {Nothing, EventArgs.Empty})
                Assert.Contains(mensajes.Textos, Function(t) t.Contains("número 1"))
            End Using
            ' The problem text given to frmAsistencia reaches the service.
            Assert.Contains("no imprime", IO.File.ReadAllText(IO.Path.Combine(datos, "servicios.json")))

            ' With support up to date, the login's patch item downloads the patch from the FTP server.
            Dim publicado As String = IO.Directory.CreateDirectory(IO.Path.Combine(datos, "ftp")).FullName
            IO.File.WriteAllText(IO.Path.Combine(publicado, "SistemaParche.exe"), "parche 2")
            Dim ftp As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p 18721 -d " & publicado & " -u <FTP_USER> -P <FTP_PASSWORD>") With {.UseShellExecute = False})
            Try
                BaseDeDatosFixture.esperarPuerto(18721)
                Config.curConf.servidorFTP = "ftp://127.0.0.1:18721/"
                Config.curConf.EvrifenParcheDir = IO.Path.Combine(datos, "Parche")
                Using mensajes As New Mensajes
                    Dim login As New frmLogin
                    ' The handler must run inside Mensajes, since it can show messages.
                    login.GetType().GetMethod("ActualizarConParcheToolStripMenuItem_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(login, {Nothing, EventArgs.Empty})
                End Using
                ' Here the patch keeps the name SistemaParche.exe, while the update check in
                ' ServiciosTests saves it with a number.
                Assert.Equal("parche 2", IO.File.ReadAllText(IO.Path.Combine(datos, "Parche", "SistemaParche.exe")))
            Finally
                ftp.Kill()
            End Try

            ' A new company, PRUEBA9, is built for the licence form.
            Dim licencia As New CoreBase.frmLincense(fixture.crearEmpresa("PRUEBA9"), New coreTypes.credentias, Nothing)
            ' Cleared first, so the final check shows that the refused licence was not stored in
            ' it.
            Config.curConf.PresTentReg = ""
            licencia.txtLicencia.Text = "AAAAA-BBBBB-CCCCC-DDDDD-EEEEE"
            licencia.txtUsuario.Text = "admin"
            licencia.txtClave.Text = "secreto"
            Using mensajes As New Mensajes
                licencia.GetType().GetMethod("cmdActivar_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(licencia, {Nothing, EventArgs.Empty})
                Assert.Contains("La licencia no fue aceptada.", mensajes.Textos)
            End Using
            Assert.Equal("", Config.curConf.PresTentReg)
        Finally
            servicios.Kill()
        End Try
    End Sub
End Class
