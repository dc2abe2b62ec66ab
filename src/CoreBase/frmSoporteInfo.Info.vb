Namespace Global.CoreBase
    ''' <summary>Servicio Técnico: the installation's licence level and the days of technical support left.</summary>
    Partial Public Class frmSoporteInfo
        Friend WithEvents lblLicencia As New Label
        Friend WithEvents lblSoporte As New Label
        Friend WithEvents lblNota As New Label
        Friend WithEvents cmdCerrar As New Button

        Public Sub New(ByVal licencia As Short, ByVal diasRestantes As Double, ByVal nota As String, ByVal fecha As Date, ByVal datos As CoreDB.coreData)
            Text = "Servicio Técnico"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(380, 130)
            ' A level of 0 is shown as no activated licence.
            lblLicencia.Text = If(licencia = 0, "Sin licencia activada.", "Licencia de nivel " & licencia & ".")
            ' Floor rounds toward the past. For example, 2.7 gives 2 days left, while -3.2 gives
            ' -4, shown as expired 4 days ago. Values from 0 up to just under 1 give 0, shown as
            ' expired 0 days ago.
            Dim dias As Integer = CInt(Math.Floor(diasRestantes))
            lblSoporte.Text = If(dias > 0, "Le quedan " & dias & " días de soporte técnico.", "Su soporte técnico está vencido desde hace " & -dias & " días.")
            lblNota.Text = "Soporte: " & nota & "    Fecha: " & fecha.ToShortDateString
            For Each etiqueta As Label In {lblLicencia, lblSoporte, lblNota}
                ' The count of controls already added sets each top. Labels are added one by one
                ' into an empty form, so they land at 12, 36 and 60.
                etiqueta.SetBounds(12, 12 + Controls.Count * 24, 356, 18)
                Controls.Add(etiqueta)
            Next
            cmdCerrar.SetBounds(293, 94, 75, 26)
            cmdCerrar.Text = "Cerrar"
            Controls.Add(cmdCerrar)
            ' Esc closes the form.
            CancelButton = cmdCerrar
        End Sub

        Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
            Close()
        End Sub
    End Class
End Namespace
