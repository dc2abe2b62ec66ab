Namespace Global.CoreBase
    ''' <summary>Lets the user take part in improving the program by sending error reports (debugg.enableDebugging).</summary>
    Partial Public Class frmEnableDebug
        Friend WithEvents chkParticipar As New CheckBox
        Friend WithEvents cmdAceptar As New Button

        Public Sub New()
            Text = "Participar en Mejorar"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(340, 80)
            chkParticipar.SetBounds(12, 12, 316, 24)
            chkParticipar.Text = "Enviar los reportes de errores para mejorar " & Application.ProductName
            ' The box starts at the current debugg.enableDebugging, so accepting without a change
            ' keeps the setting.
            chkParticipar.Checked = Debug.debugg.enableDebugging
            cmdAceptar.SetBounds(253, 46, 75, 26)
            cmdAceptar.Text = "Aceptar"
            Controls.AddRange(New Control() {chkParticipar, cmdAceptar})
            ' Setting AcceptButton makes Enter act like clicking Aceptar.
            AcceptButton = cmdAceptar
        End Sub

        Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
            ' The choice is written only on Aceptar; closing the window any other way leaves
            ' enableDebugging unchanged.
            Debug.debugg.enableDebugging = chkParticipar.Checked
            Close()
        End Sub
    End Class
End Namespace
