Namespace Global.CoreBase
    ''' <summary>
    ''' Sends one text message by SMS to the numbers written (separated by commas or lines); when
    ''' scheduling (Programar SMS), the gateway delivers it at the date and time chosen.
    ''' </summary>
    Partial Public Class frmEnviarSMS
        Private ReadOnly oLoans As ProBase.loanDocuments
        Friend txtNumeros As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Vertical}
        ''' <summary>
        ''' MaxLength caps the typed text at 160 characters, which matches the label.
        ''' </summary>
        Friend txtMensaje As New TextBox With {.Multiline = True, .MaxLength = 160}
        Friend WithEvents cmdEnviar As New Button With {.Text = "Enviar"}
        Friend WithEvents cmdCerrar As New Button With {.Text = "Cerrar"}
        ''' <summary>
        ''' Hidden unless scheduling. The custom format shows the day, month, year and the time on a
        ''' 24-hour clock.
        ''' </summary>
        Friend dtpEnvio As New DateTimePicker With {.Format = DateTimePickerFormat.Custom, .CustomFormat = "dd/MM/yyyy HH:mm", .Visible = False}
        ''' <summary>
        ''' Fixed at construction. It decides the title, the button text, whether the date picker
        ''' shows, and whether enviarSMS receives a send time.
        ''' </summary>
        Private ReadOnly programar As Boolean

        Public Sub New(ByVal loans As ProBase.loanDocuments, Optional ByVal programar As Boolean = False)
            oLoans = loans
            Me.programar = programar
            Text = If(programar, "Programar SMS", "Enviar SMS")
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False : MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(420, 250)
            Controls.Add(New Label With {.Text = "Números (separados por comas):", .Bounds = New Rectangle(12, 10, 396, 18)})
            txtNumeros.Bounds = New Rectangle(12, 30, 396, 50)
            Controls.Add(New Label With {.Text = "Mensaje (hasta 160 letras):", .Bounds = New Rectangle(12, 88, 396, 18)})
            txtMensaje.Bounds = New Rectangle(12, 108, 396, 90)
            dtpEnvio.Bounds = New Rectangle(75, 212, 140, 24)
            ' Visibility is set again from programar here, overriding the False given in the
            ' initializer.
            dtpEnvio.Visible = programar
            If programar Then Controls.Add(New Label With {.Text = "Enviar el:", .Bounds = New Rectangle(12, 216, 62, 18)})
            If programar Then cmdEnviar.Text = "Programar"
            cmdEnviar.Bounds = New Rectangle(222, 210, 90, 28)
            cmdCerrar.Bounds = New Rectangle(318, 210, 90, 28)
            Controls.AddRange({txtNumeros, txtMensaje, dtpEnvio, cmdEnviar, cmdCerrar})
            ' Setting CancelButton lets Esc close the form through cmdCerrar.
            CancelButton = cmdCerrar
        End Sub

        Private Sub cmdEnviar_Click(sender As Object, e As EventArgs) Handles cmdEnviar.Click
            Try
                ' Splits on commas, semicolons and line breaks, trims each piece and drops the
                ' blank ones. For example, "a, ;b" followed by a line break and "c" gives the
                ' three numbers a, b and c.
                Dim numeros As String() = txtNumeros.Text.Split({","c, ";"c, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(n) n.Trim).Where(Function(n) n <> "").ToArray
                For Each numero As String In numeros
                    ' Each number gets its own call. The chosen date is passed only when
                    ' scheduling; otherwise the date argument is Nothing. If one call throws, the
                    ' remaining numbers are not sent and the summary message is skipped.
                    ProBase.loanDocuments.enviarSMS(numero, txtMensaje.Text, If(programar, dtpEnvio.Value, CType(Nothing, Date?)))
                Next
                ' Counts the numbers sent to, so three numbers end the message with "a 3 números."
                Debug.debugg.handleMessage(If(programar, "Mensaje programado para el " & dtpEnvio.Value.ToString("dd/MM/yyyy HH:mm") & " a ", "Mensaje enviado a ") & numeros.Length & " números.")
            Catch ex As Exception
                ' The error is logged and the form stays open, so the user can correct the input
                ' and try again.
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
            Close()
        End Sub
    End Class
End Namespace
