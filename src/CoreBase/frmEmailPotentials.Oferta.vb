Imports System.Net

Namespace Global.CoreBase
    ''' <summary>
    ''' The free-licence offer: the user names e-mails of people who may be interested in the
    ''' program, and the request goes with them to the maker's licence service, which decides on
    ''' the offer (curConf.ofertaCorriente). Every request counts as a try (curConf.ODeLiGrTries).
    ''' </summary>
    Partial Public Class frmEmailPotentials
        Friend WithEvents txtEmails As New TextBox
        Friend WithEvents cmdEnviar As New Button
        ''' <summary>
        ''' The offer number passed by the caller, sent after curConf.ofertaCorriente in the form
        ''' "current/offer".
        ''' </summary>
        Private ReadOnly oferta As Integer

        ''' <summary>
        ''' Builds the dialog; of the arguments, only the offer number is kept.
        ''' </summary>
        Public Sub New(ByVal oLoans As loanBase.loanManager, ByVal oferta As Integer)
            Me.oferta = oferta
            Text = "Adquirir Licencia Gratis"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(380, 220)
            Controls.Add(New Label With {.Text = "Correos de personas interesadas (uno por línea):", .Left = 12, .Top = 12, .Width = 356})
            txtEmails.Multiline = True
            txtEmails.ScrollBars = ScrollBars.Vertical
            txtEmails.SetBounds(12, 34, 356, 140)
            cmdEnviar.SetBounds(293, 184, 75, 26)
            cmdEnviar.Text = "Enviar"
            Controls.AddRange(New Control() {txtEmails, cmdEnviar})
        End Sub

        Private Sub cmdEnviar_Click(sender As Object, e As EventArgs) Handles cmdEnviar.Click
            ' Splits on line breaks, commas, semicolons and spaces and drops the empty pieces, so
            ' "a@x, b@y" gives two addresses.
            Dim correos As String() = txtEmails.Text.Split({vbCr, vbLf, ",", ";", " "}, StringSplitOptions.RemoveEmptyEntries)
            If correos.Length = 0 Then
                Debug.debugg.handleMessage("Escriba al menos un correo.")
                Return
            End If
            ' The try is counted before the request, so it counts even when sending fails.
            Config.curConf.ODeLiGrTries += 1
            Try
                Using cliente As New WebClient With {.Encoding = System.Text.Encoding.UTF8}
                    ' Posts plain text in three lines: the installation ID from a new curConf
                    ' instance, the offer as current/requested, and the addresses joined by ", ".
                    cliente.UploadString(Config.curConf.servidorDeServicios & "licencias/gratis",
                                         "Instalación: " & New Config.curConf().InstalacionID & vbLf & "Oferta: " & Config.curConf.ofertaCorriente & "/" & oferta & vbLf & "Correos: " & String.Join(", ", correos))
                End Using
                Debug.debugg.handleMessage("Su solicitud de licencia gratis ha sido enviada.")
                Close()
            Catch ex As WebException When TypeOf ex.Response Is HttpWebResponse
                Debug.debugg.handleMessage("La oferta de licencia gratis no fue acreditada.")
                Close()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub
    End Class
End Namespace
