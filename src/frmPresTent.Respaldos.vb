Partial Public Class frmPresTent
    ''' <summary>Copy DBs: a backup file of every company database on the data server, in the backup folder.</summary>
    Public Sub k()
        Try
            ' Lists databases whose names are the product name in lower case followed by an
            ' underscore. The backslash makes LIKE treat "_" literally instead of as any single
            ' character, so a product "Abc" matches "abc_x" but not "abcx".
            Dim bases As DataTable = CoreDB.accesoDatos.llenar(New DataTable, "SELECT datname FROM pg_database WHERE datname LIKE @p0 ORDER BY datname",
                                                               Application.ProductName.ToLower & "\_%")
            For Each fila As DataRow In bases.Rows
                ' Each database gets its own backup object, built with a connection string for
                ' that name; oRespaldo is left holding the last one.
                oRespaldo = New Respaldos.backuPTent(CoreDB.accesoDatos.cadenaPara(oConfig, CStr(fila(0))), CStr(fila(0)), folderForLocalBackup)
                ' Backups run one after another on this thread. An exception stops the loop, skips
                ' the remaining databases and leaves the status text unchanged.
                oRespaldo.backupDatabase()
            Next
            statusText.Text = bases.Rows.Count & " bases de datos copiadas en " & Respaldos.backuPTent.carpetaDeRespaldos(folderForLocalBackup)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>Lists the backup files in the backup folder, newest first.</summary>
    Private Sub RespaldosCreadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RespaldosCreadosToolStripMenuItem.Click
        Try
            Dim carpeta As String = Respaldos.backuPTent.carpetaDeRespaldos(folderForLocalBackup)
            ' A missing folder gives an empty list instead of an exception; only *.ptbk files are
            ' shown, newest write first.
            Dim archivos As IEnumerable(Of IO.FileInfo) = If(IO.Directory.Exists(carpeta), New IO.DirectoryInfo(carpeta).GetFiles("*.ptbk").OrderByDescending(Function(a) a.LastWriteTime), Enumerable.Empty(Of IO.FileInfo))
            If Not archivos.Any Then
                MsgBox("No se han creado respaldos en " & carpeta & ".", MsgBoxStyle.Information, "Respaldos Creados")
            Else
                ' Sizes are rounded up to whole KB, so a 1025-byte file shows as 2 KB and a
                ' 10-byte file as 1 KB.
                MsgBox("Respaldos en " & carpeta & ":" & vbCrLf & vbCrLf & String.Join(vbCrLf, archivos.Select(Function(a) a.Name & "   " & a.LastWriteTime.ToString("g") & "   " & Math.Ceiling(a.Length / 1024) & " KB")),
                       MsgBoxStyle.Information, "Respaldos Creados")
            End If
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>Lists the backup files kept on the remote backup server (curConf.servidorRespaldosFTP).</summary>
    Private Sub ArchivosGuardadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ArchivosGuardadosToolStripMenuItem.Click
        Try
            ' With no server configured, no connection is attempted.
            If String.IsNullOrEmpty(curConf.servidorRespaldosFTP) Then
                MsgBox("No hay un servidor de respaldos remotos configurado.", MsgBoxStyle.Information, "Archivos Guardados")
                Exit Sub
            End If
            Using cliente As FluentFTP.FtpClient = Respaldos.backuPTent.clienteFtp()
                ' Folders and links are dropped, keeping plain files only, ordered by the server's
                ' modification time, newest first.
                Dim archivos = cliente.GetListing(Respaldos.backuPTent.carpetaFtp()).Where(Function(a) a.Type = FluentFTP.FtpObjectType.File).OrderByDescending(Function(a) a.Modified)
                MsgBox(If(archivos.Any, "Archivos guardados en el servidor remoto:" & vbCrLf & vbCrLf & String.Join(vbCrLf, archivos.Select(Function(a) a.Name & "   " & a.Modified.ToString("g") & "   " & Math.Ceiling(a.Size / 1024) & " KB")),
                          "No hay archivos guardados en el servidor remoto."), MsgBoxStyle.Information, "Archivos Guardados")
            End Using
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
End Class
