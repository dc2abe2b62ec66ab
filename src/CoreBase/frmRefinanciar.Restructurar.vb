Namespace Global.CoreBase
    ''' <summary>
    ''' Restructures a loan (renegotiate, refinance, re-credit): shows what it owes and spreads it,
    ''' with any amount lent again, over the installments chosen from a first date.
    ''' </summary>
    Partial Public Class frmRefinanciar
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' The main window, which supplies oLoans, oConfig, statusText and ManageLoan for the
        ''' restructuring.
        ''' </summary>
        Private ReadOnly PTent As TalteNo.frmPresTent
        Private ReadOnly prestamo As CoreDB.prestamosDS.spPrestamosRow
        ''' <summary>
        ''' The restructuring kind. It picks the title and decides whether the extra amount field is
        ''' shown.
        ''' </summary>
        Private ReadOnly tipo As coreTypes.tipoDeRestructuracion
        Friend lblDeuda As New Label
        Friend nudCuotas As New NumericUpDown With {.Minimum = 1, .Maximum = 600}
        Friend dtpPrimera As New DateTimePicker With {.Format = DateTimePickerFormat.Long}
        Friend txtAdicional As New TextBox With {.Text = "0"}
        Friend WithEvents cmdAceptar As New Button With {.Text = "Aceptar"}
        Friend WithEvents cmdCancelar As New Button With {.Text = "Cancelar"}

        Public Sub New(ByVal ventana As TalteNo.frmPresTent, ByVal prestamo As CoreDB.prestamosDS.spPrestamosRow, ByVal tipo As coreTypes.tipoDeRestructuracion, ByVal credito As Object)
            PTent = ventana
            Me.prestamo = prestamo
            Me.tipo = tipo
            ' Revolver gives "Reacreditar" and Refinanciamiento gives "Refinanciar". Any other
            ' value gives "Renegociar".
            Text = If(tipo = coreTypes.tipoDeRestructuracion.Revolver, "Reacreditar", If(tipo = coreTypes.tipoDeRestructuracion.Refinanciamiento, "Refinanciar", "Renegociar")) &
                   " Préstamo " & CStr(prestamo.PrestamoID)
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False : MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ' Element 0 is shown as the pending total and element 1 as the pending capital.
            Dim deuda As Decimal() = ventana.oLoans.deudaPendiente(CStr(prestamo.PrestamoID))
            lblDeuda.Text = "Pendiente: " & FormatCurrency(deuda(0), 2) & "   Capital pendiente: " & FormatCurrency(deuda(1), 2)
            lblDeuda.SetBounds(12, 12, 420, 18)
            ' Defaults to the number of the loan's installments that are neither Cancelado nor
            ' Inhabilitado. Math.Max raises a zero count to 1, because the box's Minimum is 1 and
            ' a lower Value is rejected.
            nudCuotas.Value = Math.Max(1, CInt(accesoDatosCuotas(prestamo)))
            ' The first installment defaults to one month after today's system date.
            dtpPrimera.Value = Date.Today.AddMonths(1)
            ' y is the top of the next row. Each added row moves it down 30 pixels.
            Dim y As Integer = 40
            ' The third row exists only for Revolver. For other kinds its label is Nothing and the
            ' row is skipped, so txtAdicional is never shown and keeps "0". With three rows y ends
            ' at 130, giving buttons at 136 and a height of 172. With two rows y ends at 100,
            ' giving buttons at 106 and a height of 142.
            For Each fila In {Tuple.Create("Cuotas:", CType(nudCuotas, Control)), Tuple.Create("Primera cuota:", CType(dtpPrimera, Control)),
                              Tuple.Create(If(tipo = coreTypes.tipoDeRestructuracion.Revolver, "Monto a reacreditar:", Nothing), CType(txtAdicional, Control))}
                If fila.Item1 Is Nothing Then Continue For
                Controls.Add(New Label With {.Text = fila.Item1, .Bounds = New Rectangle(12, y + 3, 130, 18)})
                fila.Item2.SetBounds(146, y, 286, 22)
                Controls.Add(fila.Item2)
                y += 30
            Next
            cmdAceptar.SetBounds(276, y + 6, 75, 26) : cmdCancelar.SetBounds(357, y + 6, 75, 26)
            Controls.AddRange({lblDeuda, cmdAceptar, cmdCancelar})
            ClientSize = New Size(444, y + 42)
            AcceptButton = cmdAceptar : CancelButton = cmdCancelar
        End Sub

        Private Shared Function accesoDatosCuotas(ByVal prestamo As CoreDB.prestamosDS.spPrestamosRow) As Object
            ' Counts the loan's installments whose Estado is not one of the two excluded states.
            ' The loan ID is bound as text.
            Return CoreDB.accesoDatos.escalar("SELECT count(*) FROM cuotas WHERE PrestamoID = @p0 AND Estado NOT IN (@p1, @p2)", CStr(prestamo.PrestamoID), coreTypes.estados.Cancelado, coreTypes.estados.Inhabilitado)
        End Function

        Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
            Try
                Dim adicional As Decimal
                ' Accepts currency formatting in the current culture, such as a symbol and
                ' thousands separators. Text that fails to parse counts as 0 extra.
                If Not Decimal.TryParse(txtAdicional.Text, Globalization.NumberStyles.Currency, Threading.Thread.CurrentThread.CurrentCulture, adicional) Then adicional = 0
                ' The manager returns a text describing the result. It is shown both in the status
                ' bar and as a message.
                Dim texto As String = PTent.oLoans.restructurarPrestamo(prestamo, tipo, CInt(nudCuotas.Value), dtpPrimera.Value.Date, adicional, PTent.oConfig.curEmpleadoID)
                PTent.statusText.Text = texto
                Debug.debugg.handleMessage(texto)
                ' The main window redistributes the loan's installments after the restructuring.
                ' Close runs only when every step succeeds. Otherwise the error is logged and the
                ' dialog stays open.
                PTent.ManageLoan.distributeCuotas(prestamo)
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
