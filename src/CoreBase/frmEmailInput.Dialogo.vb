Namespace Global.CoreBase
    ''' <summary>Asks for an e-mail address; Cancelar leaves txtEmail empty.</summary>
    Partial Public Class frmEmailInput
        Friend WithEvents lblEmail As New Label With {.Text = "Email:"}
        Friend WithEvents cmdAceptar As New Button
        Friend WithEvents cmdCancelar As New Button

        Public Sub New()
            ' txtEmail, declared with the rest of the class, is handed to componer together with
            ' the label and both buttons.
            componer(Me, lblEmail, txtEmail, cmdAceptar, cmdCancelar)
            ' Suggestions come from txtEmail.AutoCompleteCustomSource, which the caller fills; if
            ' that source is empty, nothing is suggested.
            txtEmail.AutoCompleteSource = AutoCompleteSource.CustomSource
            txtEmail.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        End Sub

        Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
            ' Aceptar only closes the form. The caller then reads txtEmail.Text, where an empty
            ' text means cancelled or nothing typed.
            Close()
        End Sub

        Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
            txtEmail.Text = ""
            Close()
        End Sub
    End Class
End Namespace
