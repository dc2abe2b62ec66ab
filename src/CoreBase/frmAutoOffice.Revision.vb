Namespace Global.CoreBase
    ''' <summary>
    ''' Office automation: looks for Microsoft Office (Word and Excel automation) on this PC and
    ''' says what it found; Aceptar then tells the caller, officeUpdated when Office can be
    ''' automated, officeNotUpdated when it can not.
    ''' </summary>
    Partial Public Class frmAutoOffice
        Friend WithEvents lblEstado As New Label
        Friend WithEvents cmdAceptar As New Button
        Private officeEncontrado As Boolean

        Public Sub New()
            Text = "Automatización De Office"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(400, 110)
            lblEstado.SetBounds(12, 12, 376, 54)
            cmdAceptar.SetBounds(313, 74, 75, 26)
            cmdAceptar.Text = "Aceptar"
            Controls.AddRange(New Control() {lblEstado, cmdAceptar})
            AcceptButton = cmdAceptar
        End Sub

        ''' <summary>Whether Windows knows the automation class of an Office program (for example "Excel.Application").</summary>
        Private Shared Function automatizable(ByVal programa As String) As Boolean
            Try
                Return Type.GetTypeFromProgID(programa) IsNot Nothing
            Catch ex As Exception
                Return False
            End Try
        End Function

        Private Sub frmAutoOffice_Shown(sender As Object, e As EventArgs) Handles Me.Shown
            officeEncontrado = automatizable("Word.Application") AndAlso automatizable("Excel.Application")
            lblEstado.Text = If(officeEncontrado,
                                "Microsoft Office fue encontrado; Word y Excel quedan preparados para la automatización.",
                                "No se encontró Microsoft Office (Word y Excel) en esta PC; la automatización de Office no está disponible.")
        End Sub

        Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
            Close()
            If officeEncontrado Then
                RaiseEvent officeUpdated()
            Else
                RaiseEvent officeNotUpdated()
            End If
        End Sub
    End Class
End Namespace
