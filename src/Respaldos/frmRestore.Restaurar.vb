Namespace Global.Respaldos
    ''' <summary>
    ''' Restores a backup file (.ptbk, made by backuPTent) into a company database with pg_restore,
    ''' replacing the tables the file holds. Shown as a dialog, it restores at once and closes.
    ''' </summary>
    Partial Public Class frmRestore
        Private ReadOnly baseDeDatos As String
        Private ReadOnly archivo As String

        Public Sub New(ByVal dbName As String, ByVal backupFile As String)
            baseDeDatos = dbName
            archivo = backupFile
            Text = "Restaurar Datos"
            StartPosition = FormStartPosition.CenterScreen
            FormBorderStyle = FormBorderStyle.FixedDialog
            ClientSize = New Size(420, 80)
            Controls.Add(New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
                                         .Text = "Restaurando " & IO.Path.GetFileName(backupFile) & " en " & dbName & "..."})
        End Sub

        Private Sub frmRestore_Shown(sender As Object, e As EventArgs) Handles Me.Shown
            Refresh()
            restoreBackup()
            Close()
        End Sub

        Public Sub restoreBackup()
            Try
                Dim conexion As String = CoreDB.accesoDatos.cadenaPara(New Config.curConf, baseDeDatos)
                backuPTent.ejecutarHerramienta("pg_restore", conexion, "--clean --if-exists --no-owner --dbname=""" & baseDeDatos & """ """ & archivo & """")
                Npgsql.NpgsqlConnection.ClearAllPools()
                ' The configuration keeps the installation of the company restored, which a backup
                ' from another PC brings with it.
                Using restaurada As New Npgsql.NpgsqlConnection(conexion)
                    restaurada.Open()
                    Dim instalacion As Object = New Npgsql.NpgsqlCommand("SELECT InstalacionID FROM instalacion ORDER BY Fecha LIMIT 1", restaurada).ExecuteScalar
                    If instalacion IsNot Nothing Then
                        Dim configuracion As New Config.curConf
                        configuracion.InstalacionID = CStr(instalacion)
                    End If
                End Using
                MsgBox("Los datos de " & baseDeDatos & " han sido restaurados desde " & IO.Path.GetFileName(archivo) & ".", MsgBoxStyle.Information, "Restaurar Datos")
            Catch ex As Exception
                MsgBox("Los datos no se pudieron restaurar: " & ex.Message, MsgBoxStyle.Exclamation, "Restaurar Datos")
                Debug.debugg.debugLog(ex, False, Nothing)
            End Try
        End Sub
    End Class
End Namespace
