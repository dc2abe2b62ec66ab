Imports coreTypes

''' <summary>A forgotten password goes by e-mail, through the SMTP host of the settings, to the user's address.</summary>
<Collection("BaseDeDatos")>
Public Class ClaveTests
    Private ReadOnly fixture As BaseDeDatosFixture

    Public Sub New(fixture As BaseDeDatosFixture)
        Me.fixture = fixture
    End Sub

    <Fact>
    Public Sub LaClaveLlegaAlCorreoDelUsuarioYUnUsuarioDesconocidoSeRechaza()
        Dim db As CoreDB.DataBase = fixture.crearEmpresa("PRUEBA7")
        Dim correo As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m aiosmtpd -n -l 127.0.0.1:2525") With {
                                                   .UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            ' Waits until the port accepts connections before the settings point at it, so the
            ' send does not race the server's startup.
            BaseDeDatosFixture.esperarPuerto(2525)
            Config.curConf.servidorSMTP = "127.0.0.1"
            Config.curConf.puertoSMTP = 2525
            Using mensajes As New Mensajes
                db.recuperarClave("admin")
                ' An address that belongs to no user must throw rather than send anything.
                Assert.Throws(Of Exception)(Sub() db.recuperarCredenciales("nadie@example.com"))
            End Using
        Finally
            ' The pause gives the server time to print the message before it is killed. Killing it
            ' in Finally stops the server even when an assertion above fails.
            Threading.Thread.Sleep(500)
            correo.Kill()
        End Try
        ' ReadToEnd returns what the killed process had already written, which is the full text of
        ' the message it received.
        Dim recibido As String = correo.StandardOutput.ReadToEnd
        Assert.Contains("ana@example.com", recibido)
        Assert.Contains("Clave: secreto", recibido)
    End Sub
End Class
