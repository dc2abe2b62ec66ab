Imports coreTypes
Imports CoreDB

''' <summary>Starts the tests' own PostgreSQL cluster and points the configuration at it.</summary>
Public Class BaseDeDatosFixture
    ''' <summary>
    ''' The port comes from TALTENO_PG_PUERTO and falls back to 55432. CInt throws if the variable
    ''' holds something that is not a number, so the fixture fails before any test runs.
    ''' </summary>
    Public Shared ReadOnly Puerto As Integer = CInt(If(Environment.GetEnvironmentVariable("TALTENO_PG_PUERTO"), "55432"))

    Public Sub New()
        ' Climbs five directories up from the test output directory to the repository root, where
        ' scripts/db-start lives.
        Dim script As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../scripts/db-start"))
        ' The script gets a data directory and a port. The default port uses
        ' /tmp/talteno-tests/pg, while another port gets its own directory (55433 gives
        ' /tmp/talteno-tests/pg55433), so clusters on different ports do not share data.
        Dim proceso As Process = Process.Start(New ProcessStartInfo("bash", """" & script & """ /tmp/talteno-tests/pg" & If(Puerto = 55432, "", CStr(Puerto)) & " " & Puerto) With {.UseShellExecute = False})
        proceso.WaitForExit()
        ' A failed start throws here, which makes every test in the BaseDeDatos collection fail
        ' with this message.
        If proceso.ExitCode <> 0 Then Throw New InvalidOperationException("scripts/db-start falló")
        ' No reference to this instance is kept. The port reaches later DataBase objects only
        ' through whatever configuration curConf persists.
        Dim configuracion As New Config.curConf
        configuracion.puertoDB = Puerto
    End Sub

    ''' <summary>Waits until a server started by a test listens on each port (up to 20 s each).</summary>
    Public Shared Sub esperarPuerto(ParamArray puertos() As Integer)
        For Each numero As Integer In puertos
            ' Each port gets its own 20-second deadline, so waiting for two ports can take up to
            ' 40 seconds.
            Dim limite As Date = Now.AddSeconds(20)
            Do
                Try
                    ' Opening the connection is the whole check; it is closed at once and the loop
                    ' is left.
                    Using cliente As New Net.Sockets.TcpClient("127.0.0.1", numero)
                    End Using
                    Exit Do
                Catch ex As Net.Sockets.SocketException When Now < limite
                    Threading.Thread.Sleep(100)
                End Try
            Loop
        Next
    End Sub

    ''' <summary>Creates a company as the first-run wizard does and returns its database object.</summary>
    Public Function crearEmpresa(codigo As String) As DataBase
        Dim db As New DataBase("CLAVE", True)
        ' Every company gets the admin / secreto sign-in the tests use, and the name "Empresa "
        ' plus the code, which the tests read back. Under the default "CLAVE" configuration, the
        ' code PRUEBA1 ends up in the database talteno_prueba1.
        db.prepareDataBase(codigo, "Empresa " & codigo, "Calle 1", "1-01-00000-1", "Ana", "Pérez", "8095550000", "8295550000",
                           RecursoRol.Administrador, "ana@example.com", "admin", "secreto", "Santo Domingo", "República Dominicana",
                           "Distrito Nacional", "Cédula", "cédula de identidad", "001-0000000-1", Nothing, "República Dominicana", Nothing, False)
        db.crearEmpresa()
        Return db
    End Function
End Class

''' <summary>
''' xUnit builds one BaseDeDatosFixture for every class tagged "BaseDeDatos" and runs those classes
''' one after another, so the cluster starts once and the shared configuration is never used by two
''' tests at once.
''' </summary>
<CollectionDefinition("BaseDeDatos")>
Public Class BaseDeDatosCollection
    Implements ICollectionFixture(Of BaseDeDatosFixture)
End Class

''' <summary>A new company can be signed into with the credential it was created with.</summary>
<Collection("BaseDeDatos")>
Public Class EmpresaTests
    Private ReadOnly fixture As BaseDeDatosFixture

    Public Sub New(fixture As BaseDeDatosFixture)
        Me.fixture = fixture
    End Sub

    <Fact>
    Public Sub LaEmpresaCreadaAceptaSuAdministradorYRechazaOtraClave()
        Dim db As DataBase = fixture.crearEmpresa("PRUEBA1")

        ' The one-argument constructor connects through the configuration saved by crearEmpresa,
        ' not through the db object above.
        Dim conectada As New DataBase("CLAVE")
        Assert.Equal("talteno_prueba1", conectada.oConfig.dataBase)
        Assert.NotNull(conectada.oConfig.InstalacionID)
        ' The stored installation ID is text, and the connected object exposes it as a number;
        ' both must agree.
        Assert.Equal(CInt(conectada.oConfig.InstalacionID), conectada.curInstalationID)
        Dim valida = conectada.authenticateMember(New credentias With {.usuario = "admin", .clave = "secreto"})
        Assert.Equal(RecursoRol.Administrador, valida.mRecursoRol)
        Assert.True(valida.EmpleadoID > 0)
        ' A wrong password does not throw; it comes back with the role RecursoRol.fail.
        Dim invalida = conectada.authenticateMember(New credentias With {.usuario = "admin", .clave = "otra"})
        Assert.Equal(RecursoRol.fail, invalida.mRecursoRol)
        Assert.Equal("Empresa PRUEBA1", conectada.downloadParametro(Parametros.NombreDeEmpresa, "Nombre de Empresa"))
    End Sub

    <Fact>
    Public Sub ElNombreDelEncargadoCompletadoNoVuelveAPedirLosDatos()
        fixture.crearEmpresa("PRUEBA11")
        ' Puts the placeholder name back into parameter 4 and clears updatedInfo, so infoUpdate
        ' treats the manager's data as incomplete and opens the company form.
        DataBase.guardarParametro(4, "Encargado Nombre")
        Config.curConf.updatedInfo = False
        Dim login As New frmLogin
        ' infoUpdate shows the company form modally. Its message loop still raises this WinForms
        ' timer, whose handler plays the user. Mensajes collects message texts (it exposes them as
        ' Textos).
        Using mensajes As New Mensajes, reloj As New Timer With {.Interval = 100}
            AddHandler reloj.Tick, Sub()
                                       ' ToList takes a snapshot, because submitting the form can
                                       ' close it and change Application.OpenForms during the
                                       ' loop.
                                       For Each datos In Application.OpenForms.OfType(Of ProBase.frmEmpresa).Where(Function(f) f.Visible).ToList
                                           ' Ticks that arrive before the form has loaded its
                                           ' company data do nothing.
                                           If datos.txtEmpresa.Text = "" Then Continue For
                                           If datos.txtNombres.Enabled AndAlso datos.txtNombres.Text = "Encargado Nombre" Then datos.txtNombres.Text = "Ana"
                                           ' Calls the private link handler by reflection, as a
                                           ' click would.
                                           datos.GetType().GetMethod("lnkCrearEmpresa_LinkClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(datos, {Nothing, Nothing})
                                       Next
                                   End Sub
            reloj.Start()
            login.GetType().GetMethod("infoUpdate", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(login, Nothing)
        End Using
        ' The name typed into the form was stored in parameter 4, and the check is marked as done.
        Assert.Equal("Ana", DataBase.leerParametro(4, ""))
        Assert.True(Config.curConf.updatedInfo)
        ' On a PC whose company data are already complete (one imported from another PC) the check passes without the form.
        Config.curConf.updatedInfo = False
        ' No timer runs this time, so the call returns with updatedInfo set only because parameter
        ' 4 already holds a real name.
        Using New Mensajes
            login.GetType().GetMethod("infoUpdate", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(login, Nothing)
        End Using
        Assert.True(Config.curConf.updatedInfo)
        login.Dispose()
    End Sub
End Class

''' <summary>The connection file, or a backup, carries the company to another PC.</summary>
<Collection("BaseDeDatos")>
Public Class ArchivoDeConexionTests
    Private ReadOnly fixture As BaseDeDatosFixture

    Public Sub New(fixture As BaseDeDatosFixture)
        Me.fixture = fixture
    End Sub

    <Fact>
    Public Sub OtraPCEntraConElArchivoExportadoYRechazaUnArchivoAjeno()
        Dim origen As DataBase = fixture.crearEmpresa("PRUEBA3")
        ' Points the exported text at the loopback address, so the "other PC" below can reach the
        ' same cluster.
        origen.oConfig.hostingServer = "127.0.0.1"
        Dim texto As String = origen.textoDeConfiguracion()
        Try
            ' A new, unique configuration root acts as another PC with nothing stored yet. The
            ' Finally block restores the default root, even when an assert fails.
            Config.curConf.softwareRegRoot = "OtraPC" & Guid.NewGuid.ToString("N")
            Dim destino As New DataBase("CLAVE", False)
            ' Assert.Throws(Of Exception) passes only when the thrown type is exactly Exception,
            ' not a subclass. The rejected text must also leave the database name empty.
            Assert.Throws(Of Exception)(Sub() destino.cargarConfiguracion("servidor=x"))
            Assert.Equal("", destino.oConfig.dataBase)
            destino.cargarConfiguracion(texto)
            ' A fresh curConf reads the database name that cargarConfiguracion saved under the new
            ' root.
            Assert.Equal("talteno_prueba3", New Config.curConf().dataBase)
            Assert.Equal(RecursoRol.Administrador, New DataBase("CLAVE").authenticateMember(New credentias With {.usuario = "admin", .clave = "secreto"}).mRecursoRol)
        Finally
            Config.curConf.softwareRegRoot = ""
        End Try
    End Sub

    ''' <summary>A backup made on one PC is imported, as the wizard does it, on a PC with no company yet, which then signs in with its data and installation.</summary>
    <Fact>
    Public Sub OtraPCSinEmpresaImportaUnRespaldo()
        Dim origen As DataBase = fixture.crearEmpresa("PRUEBA4")
        Dim instalacion As String = origen.oConfig.InstalacionID
        Dim carpeta As String = IO.Path.Combine(IO.Path.GetTempPath, "talteno-importar-" & Guid.NewGuid.ToString("N"))
        ' The backup goes into its own temporary folder, so Assert.Single can insist on exactly
        ' one .ptbk file.
        Call New Respaldos.backuPTent(origen.curConection, "talteno_prueba4", carpeta).backupDatabase()
        Dim archivo As String = Assert.Single(IO.Directory.GetFiles(carpeta, "*.ptbk"))
        Try
            Config.curConf.softwareRegRoot = "OtraPC" & Guid.NewGuid.ToString("N")
            ' Clears the shared connection string, so the next DataBase builds one from the empty
            ' configuration instead of reusing the one for the company PRUEBA4.
            accesoDatos.cadenaDeConexion = Nothing
            Dim nueva As New DataBase("CLAVE", True)
            ' The new configuration root does not have the fixture's port, so it is set here.
            nueva.oConfig.puertoDB = BaseDeDatosFixture.Puerto
            ' With no company yet, the backup folder parameter is unset, so the default passed in
            ' comes back.
            Assert.Equal("C:\0Respaldos", nueva.downloadParametro(Parametros.ParameterFolderForLocalBackup, "C:\0Respaldos"))
            nueva.prepareDataBase("PRUEBA5", "Empresa Demo SRL", "Direccion Demo", "1", "Encargado", "Apellidos", "1", "1", RecursoRol.Administrador, "demo@example.com",
                                  "undemo", "undemo", "Ciudad", "País", "Ciudad", "Cédula", "cédula", "000-1234567-1", Nothing, "País", Nothing, False)
            ' Creates the PRUEBA5 company first, as the wizard does, so the restore has a database
            ' to work on.
            nueva.crearEmpresa()
            Using New Mensajes
                Call New Respaldos.frmRestore(nueva.retrieveDataBase, archivo).restoreBackup()
            End Using
            ' The restore brought back the installation ID of the original PC, and the sign-in
            ' below uses the data from PRUEBA4, not the ones typed for PRUEBA5.
            Assert.Equal(instalacion, New Config.curConf().InstalacionID)
            Dim conectada As New DataBase("CLAVE")
            Assert.Equal("Empresa PRUEBA4", conectada.downloadParametro(Parametros.NombreDeEmpresa, ""))
            Assert.Equal(RecursoRol.Administrador, conectada.authenticateMember(New credentias With {.usuario = "admin", .clave = "secreto"}).mRecursoRol)
        Finally
            Config.curConf.softwareRegRoot = ""
        End Try
    End Sub
End Class
