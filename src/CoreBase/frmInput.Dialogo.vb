Namespace Global.CoreBase
    ''' <summary>Asks for one value: lblMonto says which, txtMonto takes it.</summary>
    Partial Public Class frmInput
        ''' <summary>True unless the dialog was closed with Aceptar.</summary>
        Public operacioCancelada As Boolean = True
        ''' <summary>
        ''' Both buttons exist before the constructor runs, so componer gets them ready to place
        ''' next to the label and the text box.
        ''' </summary>
        Friend WithEvents cmdAceptar As New Button
        Friend WithEvents cmdCancelar As New Button

        Public Sub New()
            ' This is the default prompt. lblMonto is Friend, so a caller can overwrite the text
            ' before showing the dialog.
            lblMonto.Text = "Monto:"
            componer(Me, lblMonto, txtMonto, cmdAceptar, cmdCancelar)
        End Sub

        Private Sub frmInput_Shown(sender As Object, e As EventArgs) Handles Me.Shown
            ' The flag is reset on every showing. A dialog shown again after an earlier Aceptar
            ' therefore starts as cancelled, and closing it with the title bar counts as a cancel.
            operacioCancelada = True
        End Sub

        Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
            ' This is the only place that clears the flag. The caller checks operacioCancelada
            ' after the dialog closes, before it trusts txtMonto.Text.
            operacioCancelada = False
            Close()
        End Sub

        Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
            operacioCancelada = True
            Close()
        End Sub
    End Class
End Namespace
