Partial Public Class frmLogin
    ''' <summary>The free-licence offer, as the main window's Adquirir Licencia Gratis makes it.</summary>
    Private Sub AdquirirLicenciaGratisToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AdquirirLicenciaGratisToolStripMenuItem.Click
        Try
            If curConf.ODeLiGrTries >= 3 Then
                MsgBox("La oferta de licencia gratis ya no puede ser acreditada.")
                Return
            End If
            curConf.ofertaCorriente = 245
            Dim adquirirLicenciaGratis As New CoreBase.frmEmailPotentials(New loanBase.loanManager, 1)
            adquirirLicenciaGratis.ShowDialog()
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>Data-hosting activation, as the main window's activarHospedaje does it.</summary>
    Private Sub ActivarHospedajeDeDatosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActivarHospedajeDeDatosToolStripMenuItem.Click
        Try
            Dim activacion As New CoreBase.frmActivar(True)
            activacion.Owner = Me
            activacion.instalacionID = CInt(Val(oDataBase.oConfig.InstalacionID))
            activacion.txtEndFolder.Text = curConf.PresTentReg
            activacion.ShowDialog()
            oDataBase.proActivationHospedaje("HOSTING_ACTIVATION_KEY_PLACEHOLDER", activacion.txtEndFolder.Text)
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>The answer of an activation started from this window (the main window shows its own in the status bar).</summary>
    Private Sub oDataBase_regMessage(msg As String, acreditada As Boolean) Handles oDataBase.regMessage
        If Visible Then Debug.debugg.handleMessage(msg)
    End Sub
End Class
