Namespace Global.CoreBase
    ''' <summary>Asks for an e-mail address: txtEmail takes it.</summary>
    Partial Public Class frmEmailRecipient
        ''' <summary>True unless the dialog was closed with Aceptar.</summary>
        Public operacionCancelada As Boolean = True
        Friend lblEmail As New Label With {.Text = "Correo electrónico:"}
        Friend WithEvents cmdAceptar As New Button
        Friend WithEvents cmdCancelar As New Button

        Public Sub New()
            ' The label, the address box and both buttons are handed to componer.
            componer(Me, lblEmail, txtEmail, cmdAceptar, cmdCancelar)
        End Sub

        ''' <summary>
        ''' This is the only place operacionCancelada becomes False, so closing the window any other
        ''' way reports a cancel.
        ''' </summary>
        Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
            operacionCancelada = False
            Close()
        End Sub

        Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
            ' Setting the flag explicitly means a reused instance still reports the cancel after
            ' an earlier Aceptar.
            operacionCancelada = True
            Close()
        End Sub
    End Class
End Namespace
