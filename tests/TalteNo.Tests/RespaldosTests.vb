Imports System.Net
Imports System.Reflection
Imports coreTypes

''' <summary>Backups of the company data, their restore and lists, copies, remote backups and the data repair.</summary>
<Collection("BaseDeDatos")>
Public Class RespaldosTests
    Private ReadOnly fixture As BaseDeDatosFixture
    Private Const Privado As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    Public Sub New(fixture As BaseDeDatosFixture)
        Me.fixture = fixture
    End Sub

    ''' <summary>Signs in as frmLogin.authenticate does and builds the main window, with the backup folder set in the company's parameter.</summary>
    Private Function abrirVentana(codigo As String, ByRef carpeta As String) As frmPresTent
        fixture.crearEmpresa(codigo)
        carpeta = IO.Path.Combine(IO.Path.GetTempPath, "talteno-respaldos-" & Guid.NewGuid.ToString("N"))
        CoreDB.accesoDatos.ejecutar("INSERT INTO parametros (ParametroID, Valor) VALUES (@p0, @p1)", Parametros.carpeta_de_respaldo_windows, carpeta)
        Dim login As New frmLogin
        Dim credencial = login.oDataBase.authenticateMember(New credentias With {.usuario = "admin", .clave = "secreto"})
        login.oDataBase.oConfig.curUsuario = "admin"
        login.oDataBase.oConfig.curEmpleadoCargo = credencial.mRecursoRol
        login.oDataBase.oConfig.curEmpleadoID = credencial.EmpleadoID
        Return New frmPresTent(login.oDataBase.oConfig, login)
    End Function

    Private Shared Function esperarArchivos(carpeta As String, patron As String, cuantos As Integer) As String()
        For i As Integer = 1 To 300
            If IO.Directory.Exists(carpeta) AndAlso IO.Directory.GetFiles(carpeta, patron).Length >= cuantos Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Threading.Thread.Sleep(300)
        Return IO.Directory.GetFiles(carpeta, patron)
    End Function

    Private Shared Function nombreDeEmpresa() As String
        Return CStr(CoreDB.accesoDatos.escalar("SELECT Valor FROM parametros WHERE ParametroID = @p0", Parametros.NombreDeEmpresa))
    End Function

    <Fact>
    Public Sub ElRespaldoDiarioSeListaYSuRestauracionDevuelveLosDatos()
        Dim carpeta As String = Nothing
        Dim ventana As frmPresTent = abrirVentana("RESP1", carpeta)
        Dim datos As String = IO.Path.Combine(IO.Path.GetTempPath, "talteno-servicios-" & Guid.NewGuid.ToString("N"))
        Dim script As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/servicios.py"))
        Dim servicios As Process = Process.Start(New ProcessStartInfo("python3", """" & script & """ --puerto 18766 --datos " & datos) With {.UseShellExecute = False})
        Try
            BaseDeDatosFixture.esperarPuerto(18766)
            Config.curConf.servidorDeServicios = "http://127.0.0.1:18766/"
            Config.curConf.doUPdates = True
            For Each servicio As String In {"soporte/", "hospedaje/"}
                Call New WebClient().UploadString("http://127.0.0.1:18766/" & servicio & New Config.curConf().InstalacionID, "PUT", "30")
            Next
            ' The first tick of the timer, with support up to date, backs up to the folder the parameter names.
            Dim asistencia As New CoreBase.frmAsistencia(New loanBase.loanManager, "Empresa RESP1", " ") With {.clienteAlDia = True}
            GetType(frmPresTent).GetProperty("oFrmAsistencia", Privado).SetValue(ventana, asistencia)
            GetType(frmPresTent).GetMethod("tmrBackup_Tick", Privado).Invoke(ventana, {Nothing, EventArgs.Empty})
            Dim archivo As String = Assert.Single(esperarArchivos(carpeta, "talteno_resp1_*.ptbk", 1))
            Assert.StartsWith("Respaldo creado", ventana.statusText.Text)

            ' Respaldos Creados lists it.
            Using mensajes As New Mensajes
                GetType(frmPresTent).GetMethod("RespaldosCreadosToolStripMenuItem_Click", Privado).Invoke(ventana, {Nothing, EventArgs.Empty})
                Assert.Contains(mensajes.Textos, Function(t) t.Contains(IO.Path.GetFileName(archivo)))
            End Using

            ' Behind the licence check, the data changed after the backup comes back with the restore.
            CoreDB.accesoDatos.ejecutar("UPDATE parametros SET Valor = 'Otra' WHERE ParametroID = @p0", Parametros.NombreDeEmpresa)
            Using mensajes As New Mensajes
                Call New Respaldos.frmRestore("talteno_resp1", archivo).restoreBackup()
                Assert.Contains(mensajes.Textos, Function(t) t.Contains("han sido restaurados"))
            End Using
            Assert.Equal("Empresa RESP1", nombreDeEmpresa())
        Finally
            Config.curConf.doUPdates = False
            servicios.Kill()
            ventana.Dispose()
        End Try
    End Sub

    ''' <summary>A restore of a file that is no backup says so and leaves the data as it was.</summary>
    <Fact>
    Public Sub UnArchivoQueNoEsRespaldoNoSeRestaura()
        fixture.crearEmpresa("RESP4")
        Dim archivo As String = IO.Path.GetTempFileName
        IO.File.WriteAllText(archivo, "no es un respaldo")
        Using mensajes As New Mensajes
            Call New Respaldos.frmRestore("talteno_resp4", archivo).restoreBackup()
            Assert.Contains(mensajes.Textos, Function(t) t.StartsWith("Los datos no se pudieron restaurar"))
        End Using
        Assert.Equal("Empresa RESP4", nombreDeEmpresa())
    End Sub

    <Fact>
    Public Sub CopyDBsCopiaLasEmpresasYLasGuardaEnElServidorRemoto()
        Dim carpeta As String = Nothing
        Dim ventana As frmPresTent = abrirVentana("RESP2", carpeta)
        Dim remota As String = IO.Directory.CreateDirectory(carpeta & "-ftp").FullName
        Dim ftp As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m pyftpdlib -w -i 127.0.0.1 -p 18722 -d " & remota & " -u respaldos -P clave") With {.UseShellExecute = False})
        Try
            BaseDeDatosFixture.esperarPuerto(18722)
            Config.curConf.servidorRespaldosFTP = "ftp://respaldos:clave@127.0.0.1:18722/respaldos/"
            ' With remote backups, every company database is copied to the folder and to the FTP server.
            Dim empresas As Integer = CInt(CoreDB.accesoDatos.escalar("SELECT COUNT(*) FROM pg_database WHERE datname LIKE 'talteno\_%'"))
            ventana.k()
            Assert.Equal(empresas, IO.Directory.GetFiles(carpeta, "*.ptbk").Length)
            Assert.Contains(IO.Path.GetFileName(IO.Directory.GetFiles(carpeta, "talteno_resp2_*.ptbk").Single),
                            IO.Directory.GetFiles(IO.Path.Combine(remota, "respaldos")).Select(Function(a) IO.Path.GetFileName(a)))

            ' Archivos Guardados lists what the remote server keeps.
            Using mensajes As New Mensajes
                GetType(frmPresTent).GetMethod("ArchivosGuardadosToolStripMenuItem_Click", Privado).Invoke(ventana, {Nothing, EventArgs.Empty})
                Assert.Contains(mensajes.Textos, Function(t) t.Contains("talteno_resp2_"))
            End Using
        Finally
            Config.curConf.servidorRespaldosFTP = ""
            ftp.Kill()
            ventana.Dispose()
        End Try
    End Sub

    ''' <summary>An installment whose receipt recorded more than it is worth gets one receipt of its amount under a new number.</summary>
    <Fact>
    Public Sub LaReparacionDaUnReciboNuevoALaCuotaCobradaDeMas()
        fixture.crearEmpresa("RESP3")
        CoreDB.accesoDatos.ejecutar("INSERT INTO prestamos (PrestamoID, OficinaID, Etapa, MontoPorPagos) VALUES ('P-1', 1, 5, 100)")
        Dim cuota As Integer = CInt(CoreDB.accesoDatos.escalar("INSERT INTO cuotas (PrestamoID, Numero, Fecha, Monto, Principal, Recibo, FechaSaldada) VALUES ('P-1', 1, now(), 100, 80, 'R9', now()) RETURNING CuotaID"))
        For i As Integer = 1 To 2
            CoreDB.accesoDatos.ejecutar("INSERT INTO recibos (Recibo, PrestamoID, CuotaID, CuotaNumero, Monto, TipoDeCobro, Fecha) VALUES ('R9', 'P-1', @p0, 1, 100, 0, now())", cuota)
        Next
        CoreDB.accesoDatos.ejecutar("INSERT INTO moras (PrestamoID, Numero, Fecha, Recibo) VALUES ('P-1', 1, now(), 'R9')")
        ' P-2: receipt R20 pays installment 1 and R21 only 40 on account of installment 2; the 140 received pay one installment.
        CoreDB.accesoDatos.ejecutar("INSERT INTO prestamos (PrestamoID, OficinaID, Etapa, MontoPorPagos) VALUES ('P-2', 1, 5, 100)")
        CoreDB.accesoDatos.ejecutar("INSERT INTO cuotas (PrestamoID, Numero, Fecha, Monto, Principal, Estado) VALUES ('P-2', 1, now(), 100, 80, 0), ('P-2', 2, now(), 100, 80, @p0)", estados.Cancelado)
        CoreDB.accesoDatos.ejecutar("INSERT INTO recibos (Recibo, PrestamoID, CuotaNumero, Monto, TipoDeCobro, CobradoPorEID, Fecha) VALUES ('R20', 'P-2', 1, 100, 0, 1, now()), ('R21', 'P-2', 2, 40, 0, 1, now() + interval '1 day')")

        Dim login As New frmLogin
        Using mensajes As New Mensajes
            GetType(frmLogin).GetMethod("fixCmdSub", Privado).Invoke(login, Nothing)
            Assert.Contains("La Reparación ha terminado.", mensajes.Textos)
        End Using
        Dim recibos As DataTable = CoreDB.accesoDatos.llenar(New DataTable, "SELECT Recibo, Monto, OficinaID FROM recibos WHERE CuotaID = @p0", cuota)
        Assert.Equal(1, recibos.Rows.Count)
        Assert.Equal("R0000002", recibos.Rows(0)("Recibo"))
        Assert.Equal(100D, recibos.Rows(0)("Monto"))
        Assert.Equal(1, recibos.Rows(0)("OficinaID"))
        Assert.Equal("R0000002", CoreDB.accesoDatos.escalar("SELECT Recibo FROM cuotas WHERE CuotaID = @p0", cuota))
        Assert.Equal("R0000002", CoreDB.accesoDatos.escalar("SELECT Recibo FROM moras"))
        Assert.Equal({"R20", Nothing}, CoreDB.accesoDatos.llenar(New DataTable, "SELECT Recibo FROM cuotas WHERE PrestamoID = 'P-2' ORDER BY Numero").Rows.Cast(Of DataRow).Select(Function(f) If(IsDBNull(f(0)), Nothing, CStr(f(0)))))
        login.Dispose()
    End Sub
End Class
