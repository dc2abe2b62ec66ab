Namespace Global.Debug
    ''' <summary>
    ''' Remote assistance: what the technician asks for to reach this PC (the installation and the
    ''' computer's name); the support request itself is sent from Asistencia.
    ''' </summary>
    Partial Public Class frmAcRemoto
        Public Sub New()
            Text = "Asistencia Remota"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(360, 110)
            Controls.Add(New Label With {.Text = "Para recibir asistencia remota, indique al técnico:", .Left = 12, .Top = 12, .Width = 336})
            Controls.Add(New Label With {.Text = "Instalación: " & New Config.curConf().InstalacionID, .Left = 24, .Top = 36, .Width = 324})
            Controls.Add(New Label With {.Text = "Equipo: " & Environment.MachineName, .Left = 24, .Top = 56, .Width = 324})
            Dim cmdCerrar As New Button With {.Text = "Cerrar", .Left = 273, .Top = 78, .Width = 75, .DialogResult = DialogResult.OK}
            Controls.Add(cmdCerrar)
            AcceptButton = cmdCerrar
        End Sub
    End Class
End Namespace
