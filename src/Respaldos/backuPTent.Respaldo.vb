Namespace Global.Respaldos
    ''' <summary>
    ''' Backs a company database up to a file (.ptbk, PostgreSQL's pg_dump custom format) in the backup
    ''' folder, and copies the file to the remote backup server (curConf.servidorRespaldosFTP) when one
    ''' is set. Each step is told through statusMessage.
    ''' </summary>
    Partial Public Class backuPTent
        Private ReadOnly conexion As String
        Private ReadOnly baseDeDatos As String
        Private ReadOnly carpeta As String

        Public Sub New(ByVal dbConnect As String, ByVal dbName As String, ByVal folder As String)
            conexion = dbConnect
            baseDeDatos = dbName
            carpeta = folder
        End Sub

        Public Sub backupDatabase()
            Try
                Dim destino As String = carpetaDeRespaldos(carpeta)
                RaiseEvent statusMessage("Respaldando los datos de " & baseDeDatos & "...")
                IO.Directory.CreateDirectory(destino)
                Dim archivo As String = IO.Path.Combine(destino, baseDeDatos & "_" & Now.ToString("yyyyMMdd_HHmmss") & ".ptbk")
                Try
                    ejecutarHerramienta("pg_dump", conexion, "--format=custom --file=""" & archivo & """ """ & baseDeDatos & """")
                Catch
                    ' pg_dump leaves the file it began; a failed backup must not look like one.
                    IO.File.Delete(archivo)
                    Throw
                End Try
                RaiseEvent statusMessage("Respaldo creado: " & archivo)
                If Not String.IsNullOrEmpty(Config.curConf.servidorRespaldosFTP) Then
                    RaiseEvent statusMessage("Enviando el respaldo al servidor de respaldos remotos...")
                    Using cliente As FluentFTP.FtpClient = clienteFtp()
                        cliente.UploadFile(archivo, carpetaFtp() & IO.Path.GetFileName(archivo), FluentFTP.FtpRemoteExists.Overwrite, True)
                    End Using
                    RaiseEvent statusMessage("Respaldo creado y guardado en el servidor remoto: " & IO.Path.GetFileName(archivo))
                End If
            Catch ex As Exception
                RaiseEvent statusMessage("No se pudo crear el respaldo: " & ex.Message)
                Debug.debugg.debugLog(ex, False, Nothing)
            End Try
        End Sub

        ''' <summary>
        ''' The backup folder: the one given, else the company's carpeta_de_respaldo_windows parameter,
        ''' else Respaldos in the user's documents.
        ''' </summary>
        Public Shared Function carpetaDeRespaldos(ByVal carpeta As String) As String
            If String.IsNullOrEmpty(carpeta) Then carpeta = Convert.ToString(CoreDB.DataBase.leerParametro(Parametros.carpeta_de_respaldo_windows, ""))
            If String.IsNullOrEmpty(carpeta) Then carpeta = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Respaldos")
            Return carpeta
        End Function

        ''' <summary>The remote backup server, as curConf.servidorRespaldosFTP gives it (ftp://user:password@host:port/folder/), connected.</summary>
        Public Shared Function clienteFtp() As FluentFTP.FtpClient
            Dim direccion As New Uri(Config.curConf.servidorRespaldosFTP)
            Dim usuario As String() = Uri.UnescapeDataString(direccion.UserInfo).Split({":"c}, 2)
            Dim cliente As New FluentFTP.FtpClient(direccion.Host, usuario(0), If(usuario.Length > 1, usuario(1), ""), If(direccion.Port > 0, direccion.Port, 21))
            cliente.Connect()
            Return cliente
        End Function

        Public Shared Function carpetaFtp() As String
            Dim ruta As String = New Uri(Config.curConf.servidorRespaldosFTP).AbsolutePath
            Return If(ruta.EndsWith("/"), ruta, ruta & "/")
        End Function

        ''' <summary>Runs a PostgreSQL tool (pg_dump, pg_restore) against the server of the connection string; its error text becomes the exception's.</summary>
        Friend Shared Sub ejecutarHerramienta(ByVal programa As String, ByVal conexion As String, ByVal argumentos As String)
            Dim datos As New Npgsql.NpgsqlConnectionStringBuilder(conexion)
            Dim inicio As New ProcessStartInfo(programa, String.Format("--host={0} --port={1} --username=""{2}"" --no-password {3}", datos.Host, datos.Port, datos.Username, argumentos)) With {
                .UseShellExecute = False, .RedirectStandardError = True, .CreateNoWindow = True}
            If Not String.IsNullOrEmpty(datos.Password) Then inicio.EnvironmentVariables("PGPASSWORD") = datos.Password
            Using proceso As Process = Process.Start(inicio)
                Dim errores As String = proceso.StandardError.ReadToEnd
                proceso.WaitForExit()
                If proceso.ExitCode <> 0 Then Throw New Exception(programa & ": " & errores.Trim)
            End Using
        End Sub
    End Class
End Namespace
