Imports System.Net
Imports System.Reflection
Imports coreTypes

''' <summary>
''' The web page, e-mail, SMS, WhatsApp and follow-ups reach the maker's stand-in
''' (stubs/servicios.py), the local FTP server and the SMTP catcher.
''' </summary>
<Collection("BaseDeDatos")>
Public Class WebTests
    Implements IDisposable
    ''' <summary>
    ''' The "BaseDeDatos" fixture, injected by xUnit.
    ''' </summary>
    Private ReadOnly fixture As BaseDeDatosFixture
    ''' <summary>
    ''' A new folder for each test, since xUnit builds one instance per test.
    ''' </summary>
    Private ReadOnly datos As String = IO.Path.Combine(IO.Path.GetTempPath, "talteno-web-" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Every process started through iniciar, so Dispose can stop them all.
    ''' </summary>
    Private ReadOnly procesos As New List(Of Process)
    ''' <summary>
    ''' The services address, also used to build the links and paths the tests expect.
    ''' </summary>
    Private ReadOnly servicios As String = "http://127.0.0.1:18805/"

    Public Sub New(fixture As BaseDeDatosFixture)
        Me.fixture = fixture
        ' The paginas folder must exist before the FTP server is told to serve it.
        IO.Directory.CreateDirectory(IO.Path.Combine(datos, "paginas"))
        Dim script As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/servicios.py"))
        iniciar("""" & script & """ --puerto 18805 --datos " & datos, 18805)
        Config.curConf.servidorDeServicios = servicios
    End Sub

    Private Function iniciar(argumentos As String, puerto As Integer) As Process
        ' Python's -u turns off output buffering and stdout is redirected, so text a server prints
        ' can be read afterwards, as the SMTP test does.
        Dim proceso As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-u " & argumentos) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        procesos.Add(proceso)
        ' Returns only after the port accepts connections.
        BaseDeDatosFixture.esperarPuerto(puerto)
        Return proceso
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each proceso In procesos
            ' The HasExited check matters because a test may already have killed a process, and
            ' Kill on an exited process throws.
            If Not proceso.HasExited Then proceso.Kill()
        Next
    End Sub

    ''' <summary>Signs in as frmLogin.authenticate does and builds the main window.</summary>
    Private Function abrirVentana(codigo As String) As frmPresTent
        ' Each test passes its own company code, so the companies do not share data.
        fixture.crearEmpresa(codigo)
        Dim login As New frmLogin
        Dim credencial = login.oDataBase.authenticateMember(New credentias With {.usuario = "admin", .clave = "secreto"})
        login.oDataBase.oConfig.curUsuario = "admin"
        login.oDataBase.oConfig.curEmpleadoCargo = credencial.mRecursoRol
        login.oDataBase.oConfig.curEmpleadoID = credencial.EmpleadoID
        Return New frmPresTent(login.oDataBase.oConfig, login)
    End Function

    Private Sub invocar(objeto As Object, metodo As String)
        ' Names ending in _Click get (Nothing, EventArgs.Empty), and others are called with no
        ' arguments. Only non-public methods are searched.
        objeto.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(objeto, If(metodo.EndsWith("_Click"), {Nothing, EventArgs.Empty}, Nothing))
    End Sub

    ''' <summary>An active loan of client Ana (with a mobile number when given) with an installment of 1,500 overdue, its stored figures not yet worked out.</summary>
    Private Sub prestamoAtrasado(prestamoID As String, empleadoID As Integer, celular As String)
        ' RETURNING hands back the new client's ID, which the loan and phone rows below use.
        Dim clienteID As Integer = CInt(CoreDB.accesoDatos.escalar("INSERT INTO clientes (Nombres, Apellidos) VALUES ('Ana', 'Gómez') RETURNING ClienteID"))
        ' @p0 to @p3 take the values that follow, in order.
        CoreDB.accesoDatos.ejecutar("INSERT INTO prestamos (PrestamoID, ClienteID, EmpleadoID, Etapa) VALUES (@p0, @p1, @p2, @p3)", prestamoID, clienteID, empleadoID, etapaDePrestamo.Activo)
        ' A single installment of 1,500 (1,400 principal) fell due ten days ago, so the loan is
        ' overdue on any run date.
        CoreDB.accesoDatos.ejecutar("INSERT INTO cuotas (PrestamoID, Numero, Fecha, Monto, Principal) VALUES (@p0, 1, @p1, 1500, 1400)", prestamoID, Date.Today.AddDays(-10))
        ' With no number given, the client has no telefonia row; WhatsApp then has to fall back or
        ' skip.
        If celular IsNot Nothing Then CoreDB.accesoDatos.ejecutar("INSERT INTO telefonia (EntidadID, EntidadTipo, Tipo, Numero) VALUES (@p0, 1, 'Celular', @p1)", clienteID, celular)
    End Sub

    <Fact>
    Public Sub LaPaginaSePublicaSeVisitaSeCambiaYSeBorraPorFTP()
        Dim ventana As frmPresTent = abrirVentana("WEB1")
        ' -w gives the FTP user write access, needed both to publish and to delete the page.
        iniciar("-m pyftpdlib -i 127.0.0.1 -p 18821 -d " & IO.Path.Combine(datos, "paginas") & " -w -u FTP_USER_PLACEHOLDER -P FTP_PASSWORD_PLACEHOLDER", 18821)
        Config.curConf.servidorFTPPaginas = "ftp://127.0.0.1:18821/"
        Dim pagina As New CoreBase.frmWebPage(ventana)
        pagina.txtDescripcion.Text = "Prestamos personales"
        ' publicar returns the public address of the page. Downloading it proves the upload
        ' reached the served folder.
        Dim direccion As String = pagina.publicar()
        Dim html As String = New WebClient With {.Encoding = Text.Encoding.UTF8}.DownloadString(direccion)
        Assert.Contains("Empresa WEB1", html)
        Assert.Contains("Prestamos personales", html)

        ' Respuestas answers the removal confirmation with Yes and records the closing message.
        Using respuestas As New Respuestas
            invocar(ventana, "borrarWeb")
            Assert.Contains("Su página web ha sido eliminada satisfactoriamente.", respuestas.Textos)
        End Using
        ' After removal, no file is left in the served folder.
        Assert.Empty(IO.Directory.GetFiles(IO.Path.Combine(datos, "paginas")))
        Using respuestas As New Respuestas
            ' Respuestas is there to answer any message the change raises.
            ventana.oLoans.cambiarWebPage("https://www.empresa-web1.com")
        End Using
        Assert.Equal("https://www.empresa-web1.com", ventana.oLoans.direccionDePagina())
    End Sub

    <Fact>
    Public Sub ElEnlaceDeLaPaginaLlegaPorCorreo()
        Dim ventana As frmPresTent = abrirVentana("WEB2")
        ' The aiosmtpd catcher listens on 18825, and the mail it receives is read from its output
        ' once it stops.
        Dim catcher As Process = iniciar("-m aiosmtpd -n -l 127.0.0.1:18825", 18825)
        Config.curConf.servidorSMTP = "127.0.0.1"
        Config.curConf.puertoSMTP = 18825
        ' Parameter 63 gets "007", parameter 57 gets "000", and 74 and 61 get "00". Together these
        ' make the ten digits that also appear in pagina0000000007.html.
        For Each parametro In {57, 74, 61, 63}
            ventana.oLoans.spParametrosTA.spActualizarParametro(If(parametro = 63, "007", If(parametro = 57, "000", "00")), parametro)
        Next
        ventana.oLoans.spParametrosTA.spActualizarParametro("pagina0000000007.html", 72)
        ventana.oLoans.changeParametro(Parametros.Web, "")
        ' correo is the address Respuestas types into the recipient prompt.
        Using respuestas As New Respuestas With {.correo = "cliente@example.com"}
            invocar(ventana, "enviarWebPorEmail")
            Assert.Contains("El enlace para el formulario web de la solicitud fue enviado satisfactoriamente.", respuestas.Textos)
        End Using
        ' Killing the catcher and waiting for it to exit means ReadToEnd returns all its output
        ' and does not block.
        catcher.Kill()
        catcher.WaitForExit()
        Dim correo As String = catcher.StandardOutput.ReadToEnd
        Assert.Contains("To: cliente@example.com", correo)
        ' The body starts at the first blank line after the headers and is cut at the first
        ' "-----"; the line breaks, including the two leading ones, are removed before Base64
        ' decoding.
        Dim cuerpo As String = correo.Substring(correo.IndexOf(vbLf & vbLf)).Split({"-----"}, StringSplitOptions.None)(0).Replace(vbLf, "")
        ' With parameter 181 empty the link shows the page's address.
        Assert.Contains(servicios & "paginas/pagina0000000007.html</a>", Text.Encoding.UTF8.GetString(Convert.FromBase64String(cuerpo)))
    End Sub

    <Fact>
    Public Sub LasSolicitudesDeLaWebSeCarganDelServicio()
        Dim ventana As frmPresTent = abrirVentana("WEB3")
        For Each parametro In {57, 74, 61, 63}
            ventana.oLoans.spParametrosTA.spActualizarParametro(If(parametro = 63, "008", If(parametro = 57, "000", "00")), parametro)
        Next
        ' UploadString POSTs the form under number 0000000008, which matches the "008" set above.
        ' The list then shows it with "+" turned into a space.
        Call New WebClient().UploadString(servicios & "solicitudes/0000000008", "nombre=Luis+Peña&monto=25000")
        Dim solicitudes As New CoreBase.frmWebSolicitudes(ventana)
        Assert.Equal(1, solicitudes.lstSolicitudes.Items.Count)
        Assert.Equal("Luis Peña", solicitudes.lstSolicitudes.Items(0).Text)
        ' Subitem 4 holds the amount.
        Assert.Equal("25000", solicitudes.lstSolicitudes.Items(0).SubItems(4).Text)
    End Sub

    <Fact>
    Public Sub ElSMSLlegaAlGatewayYSeVeEnElEstadoDeUso()
        Dim ventana As frmPresTent = abrirVentana("WEB4")
        ' Built before the account parameter is set, so it reports no SMS account. cargar later
        ' reloads its figures.
        Dim estado As New CoreBase.frmEstadoSMS(New CoreDB.DataBase("CLAVE"))
        Assert.Contains("No tiene cuenta SMS", estado.lblCuenta.Text)
        ventana.oLoans.changeParametro(Parametros.cuentaSMS, "CUENTA-WEB4")
        Dim envio As New CoreBase.frmEnviarSMS(ventana.oLoans)
        ' Two comma-separated numbers count as two sends.
        envio.txtNumeros.Text = "8095550001, 8095550002"
        envio.txtMensaje.Text = "Su cuota vence mañana"
        Using respuestas As New Respuestas
            invocar(envio, "cmdEnviar_Click")
            Assert.Contains("Mensaje enviado a 2 números.", respuestas.Textos)
        End Using
        ' True gives the scheduling form, the one whose dtpEnvio sets the send time.
        Dim programar As New CoreBase.frmEnviarSMS(ventana.oLoans, True)
        programar.txtNumeros.Text = "8095550003"
        programar.txtMensaje.Text = "Feliz Navidad"
        programar.dtpEnvio.Value = New Date(2026, 12, 24, 9, 0, 0)
        Using respuestas As New Respuestas
            invocar(programar, "cmdEnviar_Click")
        End Using
        estado.cargar()
        ' 2 immediate sends plus 1 scheduled send make 3. Rows 0 and 1 are the immediate pair, and
        ' row 2 is the scheduled one, shown as yyyy-MM-dd HH:mm:ss.
        Assert.Equal("Mensajes enviados: 3", estado.lblUso.Text)
        Assert.Equal("Su cuota vence mañana", estado.lstMensajes.Items(1).SubItems(1).Text)
        Assert.Equal("2026-12-24 09:00:00", estado.lstMensajes.Items(2).SubItems(3).Text)
    End Sub

    <Fact>
    Public Sub LosSeguimientosPendientesSeAbrenYSeDocumentan()
        Dim ventana As frmPresTent = abrirVentana("WEB5")
        prestamoAtrasado("P-WEB5", ventana.oConfig.curEmpleadoID, "809-555-0005")
        ' The first run opens one follow-up for the overdue loan. The second finds it already open
        ' and opens none, so runs can repeat without duplicates.
        Assert.Equal(1, New CoreDB.DataBase("CLAVE").updateSeguimientos())
        Assert.Equal(0, New CoreDB.DataBase("CLAVE").updateSeguimientos())
        Dim seguimientos As New DocPortes.Seguimientos(ventana, ventana.nombreEmpresa)
        Using respuestas As New Respuestas
            ' Respuestas answers whatever prompts the processing raises.
            seguimientos.procesarSeguimientos(ventana.oConfig.curEmpleadoID)
        End Using
        Dim documento As String = IO.File.ReadAllText(seguimientos.rutaDocumento)
        Assert.Contains("P-WEB5", documento)
        Assert.Contains("Ana G", documento)
        Assert.Contains("1,500.00", documento)
        ' Processing records one send on the follow-up.
        Assert.Equal(1, CInt(CoreDB.accesoDatos.escalar("SELECT Envios FROM seguimientos WHERE PrestamoID = 'P-WEB5'")))
    End Sub

    <Fact>
    Public Sub LosSeguimientosDeLosPrestamosElegidosLlevanSusCifrasDeHoy()
        Dim ventana As frmPresTent = abrirVentana("WEB7")
        ' Chosen in the loan list without being opened: nothing is stored as overdue yet.
        prestamoAtrasado("P-WEB7", ventana.oConfig.curEmpleadoID, Nothing)
        Dim seguimientos As New DocPortes.Seguimientos(ventana, ventana.nombreEmpresa)
        ' llenar fills the typed table that the selection processing walks, as the loan list
        ' would.
        seguimientos.curPrestamoTable = CoreDB.accesoDatos.llenar(New CoreDB.prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos")
        seguimientos.procesarSeguimientosSeleccion()
        ' Both amount cells read 1,500.00 although nothing is stored as overdue, so the figures
        ' are worked out when the document is made.
        Assert.Contains("<td align=""right"">1,500.00</td><td align=""right"">1,500.00</td>", IO.File.ReadAllText(seguimientos.rutaDocumento))
        ' Its first follow-up is opened with the document, which shows since when.
        Assert.Contains("<td>" & Date.Today.ToString("dd/MM/yyyy") & "</td><td>1</td></tr>", IO.File.ReadAllText(seguimientos.rutaDocumento))
    End Sub

    <Fact>
    Public Sub LosSeguimientosYElEstadoSeEnvianPorWhatsApp()
        Dim ventana As frmPresTent = abrirVentana("WEB6")
        prestamoAtrasado("P-WEB6", ventana.oConfig.curEmpleadoID, "809-555-0006")
        prestamoAtrasado("P-WEB6B", ventana.oConfig.curEmpleadoID, Nothing)
        ' The phone typed on the Cliente tab (clientes.Telefono) serves when telefonia has none.
        prestamoAtrasado("P-WEB6C", ventana.oConfig.curEmpleadoID, Nothing)
        CoreDB.accesoDatos.ejecutar("UPDATE clientes SET Telefono = '809-555-0066' WHERE ClienteID = (SELECT ClienteID FROM prestamos WHERE PrestamoID = 'P-WEB6C')")
        Dim seguimientos As New DocPortes.Seguimientos(ventana, ventana.nombreEmpresa)
        ' Ordering by PrestamoID fixes row 0 as P-WEB6, whose client is used below.
        seguimientos.curPrestamoTable = CoreDB.accesoDatos.llenar(New CoreDB.prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos ORDER BY PrestamoID")
        ' P-WEB6 uses its telefonia number, P-WEB6B has none, and P-WEB6C falls back to
        ' clientes.Telefono. That gives 2 sent and 1 without a number.
        seguimientos.procesarSeguimientosWhatsApp()
        Assert.Equal(2, seguimientos.enviados)
        Assert.Equal(1, seguimientos.sinNumero)
        ' The dashes are removed before sending, so 809-555-0066 is addressed as 8095550066.
        Assert.Contains("P-WEB6C", New WebClient With {.Encoding = Text.Encoding.UTF8}.DownloadString(servicios & "whatsapp/8095550066"))
        Dim recibidos As String = New WebClient With {.Encoding = Text.Encoding.UTF8}.DownloadString(servicios & "whatsapp/8095550006")
        Assert.Contains("P-WEB6", recibidos)
        Assert.Contains("1,500.00", recibidos)

        ' A statement or receipt goes as a document attached to the message.
        Dim estado As String = IO.Path.Combine(datos, "Estado P-WEB6.png")
        ' The file only needs to exist under this name; its content is not checked.
        IO.File.WriteAllBytes(estado, {137, 80, 78, 71})
        ' Looks up the WhatsApp number of row 0's client (P-WEB6), which gives 8095550006.
        ventana.oLoans.enviarImageEnWhatsApp(ventana.oLoans.retrieveWhatsAPPphoneNumber(CInt(seguimientos.curPrestamoTable(0).ClienteID)), estado)
        ' The service records the attachment by file name only, without the folder.
        Assert.Contains("""archivo"": ""Estado P-WEB6.png""", New WebClient With {.Encoding = Text.Encoding.UTF8}.DownloadString(servicios & "whatsapp/8095550006"))
    End Sub
End Class

''' <summary>
''' Answers the program's dialogs as a user would: message boxes Yes (or closed), the e-mail
''' prompt with correo, a list once with the item found by elegido (closed when none), keeping the messages' text.
''' </summary>
Public Class Respuestas
    Implements IDisposable
    ''' <summary>
    ''' Text of every message box seen, in order of appearance.
    ''' </summary>
    Public ReadOnly Textos As New List(Of String)
    ''' <summary>
    ''' The address typed into any e-mail recipient prompt. If it is left Nothing, the box stays
    ''' empty.
    ''' </summary>
    Public correo As String
    ''' <summary>
    ''' The filter for one list dialog. It is cleared after one use, so later lists are left alone.
    ''' </summary>
    Public elegido As String
    ''' <summary>
    ''' WithEvents lets reloj_Tick be bound with Handles. A Forms timer only ticks while a message
    ''' loop runs, for example while a modal dialog is up.
    ''' </summary>
    Private WithEvents reloj As New Timer With {.Interval = 100}

    Public Sub New()
        ' Starts at construction, so dialogs are answered from the moment the Using block begins.
        reloj.Start()
    End Sub

    Private Sub reloj_Tick(sender As Object, e As EventArgs) Handles reloj.Tick
        ' ToList copies OpenForms, because answering a form closes it and changes the collection.
        For Each ventana As Form In Application.OpenForms.Cast(Of Form).ToList
            If ventana.GetType().Name = "MessageBoxForm" Then
                ' The message box form is found by type name and its text read from the private
                ' field msgbox_text.
                Textos.Add(CStr(ventana.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(ventana)))
                ' The "&" mnemonic is stripped before comparing with "Yes". Setting DialogResult
                ' closes the modal box with Yes, and boxes without Yes are simply closed.
                If ventana.Controls.OfType(Of Button).Any(Function(b) b.Text.Replace("&", "") = "Yes") Then ventana.DialogResult = DialogResult.Yes Else ventana.Close()
            ElseIf TypeOf ventana Is CoreBase.frmEmailRecipient Then
                DirectCast(ventana, CoreBase.frmEmailRecipient).txtEmail.Text = correo
                ' Clicking Aceptar after filling the address confirms the prompt as a user would.
                DirectCast(ventana, CoreBase.frmEmailRecipient).cmdAceptar.PerformClick()
            ElseIf TypeOf ventana Is CoreBase.frmItemList AndAlso ventana.Visible AndAlso elegido IsNot Nothing Then
                Dim lista = DirectCast(ventana, CoreBase.frmItemList)
                lista.txtFiltro.Text = elegido
                elegido = Nothing
                ' With no match after filtering, the list is closed; otherwise the item found is
                ' chosen through elegir.
                If lista.lstItems.Items.Count = 0 Then lista.Close() Else lista.elegir()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposing the timer stops it, so dialogs after the Using block are no longer answered.
        reloj.Dispose()
    End Sub
End Class
