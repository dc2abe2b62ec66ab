Namespace Global.CoreBase
    ''' <summary>Chooses the program's font size; each change is shown at once and Aceptar keeps it.</summary>
    Partial Public Class frmSize
        Friend WithEvents nudTamano As New NumericUpDown
        Friend WithEvents cmdAceptar As New Button

        Public Sub New(ByVal fuente As Font)
            Text = "Tamaño"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(220, 80)
            Controls.Add(New Label With {.Text = "Tamaño de letra:", .Left = 12, .Top = 15, .Width = 110})
            nudTamano.SetBounds(126, 12, 80, 22)
            ' Minimum and Maximum are set before Value so that Value can be any size from 6 to 20.
            ' Setting Minimum already raises ValueChanged, before anyone outside has subscribed.
            nudTamano.Minimum = 6
            nudTamano.Maximum = 20
            ' The current font size is rounded to a whole number, for example 8.25 becomes 8.
            nudTamano.Value = CDec(Math.Round(fuente.Size))
            cmdAceptar.SetBounds(131, 46, 75, 26)
            cmdAceptar.Text = "Aceptar"
            Controls.AddRange(New Control() {nudTamano, cmdAceptar})
            AcceptButton = cmdAceptar
        End Sub

        Private Sub nudTamano_ValueChanged(sender As Object, e As EventArgs) Handles nudTamano.ValueChanged
            ' Listeners get the new whole size at once, so the change is previewed before Aceptar.
            RaiseEvent cambiarFont(CInt(nudTamano.Value))
        End Sub

        Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
            ' The chosen size is stored in the shared configuration. Closing any other way leaves
            ' the stored value unchanged, but nothing here undoes sizes already sent.
            Config.curConf.presTentWindowsSize = CSng(nudTamano.Value)
            Close()
        End Sub
    End Class
End Namespace
