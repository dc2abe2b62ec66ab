Namespace Global.Debug
    ''' <summary>About the program: its logo, name and version, and the company database in use (lblDBName).</summary>
    Partial Public Class frmACerca
        Friend WithEvents logoPictureBox As New PictureBox

        ''' <summary>
        ''' Builds the dialog in code; lblDBName comes from the other part of the class and is
        ''' positioned here, but nothing here sets its text.
        ''' </summary>
        Public Sub New()
            Text = "Acerca de " & Application.ProductName
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(360, 140)
            logoPictureBox.SetBounds(12, 12, 96, 96)
            logoPictureBox.SizeMode = PictureBoxSizeMode.Zoom
            ' Labels start at x 120 with width 228 and end at 348, which leaves on the 360-wide
            ' client area the same 12-pixel margin the logo has on the left.
            Dim lblProducto As New Label With {.Text = Application.ProductName & " " & Application.ProductVersion, .Left = 120, .Top = 20, .Width = 228}
            Controls.Add(New Label With {.Text = "Base de datos:", .Left = 120, .Top = 50, .Width = 228})
            lblDBName.SetBounds(120, 70, 228, 20)
            Dim cmdCerrar As New Button With {.Text = "Cerrar", .Left = 273, .Top = 108, .Width = 75, .DialogResult = DialogResult.OK}
            Controls.AddRange(New Control() {logoPictureBox, lblProducto, lblDBName, cmdCerrar})
            AcceptButton = cmdCerrar
        End Sub
    End Class
End Namespace
