Partial Public Class frmPresTent
    ''' <summary>The training videos page, the one the login's Videos item opens.</summary>
    Private Sub VideosDeEntrenamientosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VideosDeEntrenamientosToolStripMenuItem.Click
        Try
            Shell("Explorer.exe https://www.lendersuite.example/VideosDemos/", AppWinStyle.NormalFocus)
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>Loads the applications received through the company's web page, as Web › Cargar Solicitudes.</summary>
    Private Sub SolicitudesWebToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SolicitudesWebToolStripMenuItem.Click
        Try
            cargarSolicitudes()
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>The offer page of the web services, beside the backup and hosting offers.</summary>
    Private Sub ServiciosWebToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ServiciosWebToolStripMenuItem.Click
        Try
            Shell("Explorer.exe https://vendor.example/Web-Ofertas.aspx", AppWinStyle.NormalFocus)
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
End Class
