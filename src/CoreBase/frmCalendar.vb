Namespace Global.CoreBase
    ''' <summary>
    ''' Asks for a date. Aceptar writes it to the configuration (selectedDate) and marks that a date
    ''' was chosen (selectedaDate); closing otherwise cancels. calendarTopText heads the dialog.
    ''' </summary>
    Partial Public Class frmCalendar
        Inherits System.Windows.Forms.Form
        Public operacionCancelada As Boolean = True
        Public setHasta As Boolean
        Private ReadOnly oConfig As Config.curConf
        Friend WithEvents calendario As New MonthCalendar With {.MaxSelectionCount = 1, .Location = New Point(12, 12)}
        Friend WithEvents cmdAceptar As New Button With {.Text = "Aceptar"}
        Friend WithEvents cmdCancelar As New Button With {.Text = "Cancelar"}

        Public Sub New(ByVal configuracion As Config.curConf, ByVal fecha As Date)
            oConfig = configuracion
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.Manual
            calendario.SetDate(fecha)
            ClientSize = New Size(calendario.Width + 24, calendario.Height + 56)
            cmdAceptar.SetBounds(ClientSize.Width - 168, calendario.Bottom + 12, 75, 26)
            cmdCancelar.SetBounds(ClientSize.Width - 87, calendario.Bottom + 12, 75, 26)
            Controls.AddRange(New Control() {calendario, cmdAceptar, cmdCancelar})
            AcceptButton = cmdAceptar
            CancelButton = cmdCancelar
        End Sub

        ''' <summary>Each showing starts cancelled, headed by the caption the caller set (Desde, Hasta…).</summary>
        Private Sub frmCalendar_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
            If Not Visible Then Return
            Text = oConfig.calendarTopText & "Fecha"
            operacionCancelada = True
            oConfig.selectedaDate = False
        End Sub

        Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
            oConfig.selectedDate = calendario.SelectionStart.Date
            oConfig.selectedaDate = True
            operacionCancelada = False
            Close()
        End Sub

        Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
            Close()
        End Sub

        ''' <summary>A cancelled pick clears the caption, as the callers do after a chosen date.</summary>
        Private Sub frmCalendar_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
            If operacionCancelada Then oConfig.calendarTopText = ""
        End Sub
    End Class
End Namespace
