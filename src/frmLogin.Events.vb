Partial Public Class frmLogin
    Public Delegate Sub doRefreshEventHandler(ByVal statusMessage As String)
    Public Delegate Sub PrepareConnectionsEventHandler()
    Public Delegate Sub doUpdateRegsEventHandler()
    Public Delegate Sub updateInfoEventHandler()

    ''' <summary>
    ''' Shows the splash that the main window's constructor fills while it loads.
    ''' </summary>
    Private Sub showSplash()
        If IsNothing(nextSplash) OrElse nextSplash.IsDisposed Then nextSplash = New SplashScreen
        nextSplash.Show()
        nextSplash.Refresh()
    End Sub

    ''' <summary>Saves the connection file of the configured company for other PCs.</summary>
    Private Sub ExportarConexion()
        oDataBase.exportarConfiguracion()
    End Sub
End Class
