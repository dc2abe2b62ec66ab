Namespace Global.CoreBase
    ''' <summary>
    ''' The parameters dialog of a report: the range (Desde, Hasta) and Generar, which writes the
    ''' report through the main window's loanDocuments and closes.
    ''' </summary>
    Public MustInherit Class frmRangoDeReporte
        Inherits Form
        ''' <summary>
        ''' Kept for subclasses, whose generar uses the main window and the loan manager.
        ''' </summary>
        Protected ReadOnly PTent As TalteNo.frmPresTent
        Protected ReadOnly oLoans As loanBase.loanManager
        Friend WithEvents dtpDesde As New DateTimePicker With {.Format = DateTimePickerFormat.Short}
        Friend WithEvents dtpHasta As New DateTimePicker With {.Format = DateTimePickerFormat.Short}
        Friend WithEvents cmdGenerar As New Button With {.Text = "Generar"}
        Friend WithEvents cmdCancelar As New Button With {.Text = "Cancelar"}

        ''' <summary>
        ''' Subclasses supply the title together with the main window and manager they need.
        ''' </summary>
        Protected Sub New(ByVal titulo As String, ByVal presTent As TalteNo.frmPresTent, ByVal manager As loanBase.loanManager)
            PTent = presTent
            oLoans = manager
            Text = titulo
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(300, 120)
            ' The default range comes from the main window's loan manager date, not the system
            ' clock and not the manager argument. For example, if that date is the 17th of a
            ' month, Desde becomes the 1st of that month and Hasta the 17th.
            Dim hoy As Date = presTent.oLoans.currentDate
            dtpDesde.Value = New Date(hoy.Year, hoy.Month, 1)
            dtpHasta.Value = hoy
            Controls.AddRange(New Control() {New Label With {.Text = "Desde", .Location = New Point(12, 15), .AutoSize = True}, dtpDesde,
                                             New Label With {.Text = "Hasta", .Location = New Point(12, 47), .AutoSize = True}, dtpHasta, cmdGenerar, cmdCancelar})
            dtpDesde.SetBounds(80, 12, 200, 24)
            dtpHasta.SetBounds(80, 44, 200, 24)
            cmdGenerar.SetBounds(124, 82, 75, 26)
            cmdCancelar.SetBounds(205, 82, 75, 26)
            ' Enter runs Generar and Esc runs Cancelar.
            AcceptButton = cmdGenerar
            CancelButton = cmdCancelar
        End Sub

        ''' <summary>
        ''' Each report subclass writes its output here. Both dates arrive with no time of day.
        ''' </summary>
        Protected MustOverride Sub generar(ByVal desde As Date, ByVal hasta As Date)

        Private Sub cmdGenerar_Click(sender As Object, e As EventArgs) Handles cmdGenerar.Click
            Try
                ' .Date drops the time part. Close runs only after generar returns. If generar
                ' throws, the error is logged, the dialog stays open and the user can adjust the
                ' range.
                generar(dtpDesde.Value.Date, dtpHasta.Value.Date)
                Close()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
            Close()
        End Sub
    End Class
End Namespace
