Namespace Global.CoreBase
    ''' <summary>Asks for a description: lblDescripcion says of what, txtInput takes it.</summary>
    Partial Public Class frmDescInput
        Friend WithEvents cmdAceptar As New Button
        Friend WithEvents cmdCancelar As New Button

        Public Sub New()
            componer(Me, lblDescripcion, txtInput, cmdAceptar, cmdCancelar)
        End Sub

        ''' <summary>
        ''' Closes with txtInput unchanged, so the typed text stays in the box after closing.
        ''' </summary>
        Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
            Close()
        End Sub

        Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
            ' Cancelling empties the box first, so a cancelled dialog and one accepted with an
            ' empty box both leave txtInput empty.
            txtInput.Clear()
            Close()
        End Sub
    End Class
End Namespace
