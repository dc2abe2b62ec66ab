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

    Private Sub lnkGuardarEmpresa_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkGuardarEmpresa.LinkClicked
        Try
            ExportarConexion()
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>Reaches the help menu and the data-server menu, which the layout places on these controls.</summary>
    Private Sub frmLogin_Shown_menus(sender As Object, e As EventArgs) Handles Me.Shown
        cmdPreparar.ContextMenuStrip = ServerContextMenu
        picRemoteServer.ContextMenuStrip = ServerContextMenu
    End Sub

    Private Sub lnkAsistencia_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAsistencia.LinkClicked
        ContextMenuAyuda.Show(lnkAsistencia, New Point(0, lnkAsistencia.Height))
    End Sub

    ''' <summary>The company manager, as F5 opens it.</summary>
    Private Sub lnkMultiEmpresas_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkMultiEmpresas.LinkClicked
        frmLogin_KeyDown(Me, New KeyEventArgs(Keys.F5))
    End Sub

    ''' <summary>Ends the program when another instance asks it to close (curConf.closePresTent).</summary>
    Private Sub tmrAutoClose_Tick(sender As Object, e As EventArgs) Handles tmrAutoClose.Tick
        Try
            If curConf.closePresTent Then
                tmrAutoClose.Enabled = False
                End
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>Keeps the window's position as "Left|Top".</summary>
    Private Sub frmLogin_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged
        Try
            curConf.presTentPos = Me.Left & "|" & Me.Top
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>The data repair buttons all run the one repair routine.</summary>
    Private Sub cmdFix_Click(sender As Object, e As EventArgs) Handles cmdFix.Click, cmdFix2.Click, cmdFix3.Click, cmdFix4.Click
        fixCmdSub()
    End Sub

    ''' <summary>Opens the maker's price page, where a licence is bought by card, as Otros Planes does in the main window.</summary>
    Private Sub ComprarConTarjetaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ComprarConTarjetaToolStripMenuItem.Click
        Try
            Dim codigo As Integer = 0
            Integer.TryParse(Debug.debugg.codigoDeAfiliado, codigo)
            Shell("Explorer.exe https://www.proveedor.example/" & If(codigo > 100, codigo & "/", "") & "ComprarTalteNoOferta.aspx")
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True)
        End Try
    End Sub
End Class
