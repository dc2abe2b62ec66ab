Imports CoreBase
Imports coreTypes

Partial Public Class LoanControl
    ''' <summary>Asks for an amount, prefilled with the current one; Nothing when cancelled or not a number.</summary>
    Private Function pedirMonto(ByVal etiqueta As String, ByVal actual As Object) As Decimal?
        ' Using disposes the dialog on every exit, both Returns included; Owner ties it to the
        ' main window.
        Using entrada As New frmInput With {.Owner = PTent}
            entrada.lblMonto.Text = etiqueta
            entrada.txtMonto.Text = Convert.ToString(actual)
            entrada.ShowDialog()
            Dim monto As Decimal
            ' A cancelled dialog and text that does not parse as Decimal, in the current culture,
            ' are treated alike: a message, then Nothing.
            If entrada.operacioCancelada OrElse Not Decimal.TryParse(entrada.txtMonto.Text, monto) Then
                debugg.handleMessage("La operación ha sido cancelada.")
                Return Nothing
            End If
            Return monto
        End Using
    End Function

    ''' <summary>"Modificar Monto": a new total for the focused installment while it is unpaid.</summary>
    Private Sub ModificarMontoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificarMontoToolStripMenuItem.Click
        Try
            ' Column 3 holds the installment type; any type but Pagos makes the item do nothing.
            ' With no focused row FocusedItem is Nothing, and the Catch logs and shows the error.
            If ListCuotas.FocusedItem.SubItems(3).Text <> TipoDeCuota.Pagos Then Exit Sub
            Dim monto As Decimal? = pedirMonto("Nuevo monto de la cuota " & ListCuotas.FocusedItem.SubItems(4).Text, Nothing)
            If monto Is Nothing Then Exit Sub
            ' Column 2 carries the loan ID; the loan row is looked up so that modificarMontoCuota
            ' and distributeCuotas both work on the loan this installment belongs to.
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListCuotas.FocusedItem.SubItems(2).Text)
            PTent.statusText.Text = PTent.oLoans.modificarMontoCuota(CLng(ListCuotas.FocusedItem.Text), monto.Value, curPrestamoRow)
            distributeCuotas(curPrestamoRow)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>"Eliminar Mora": voids the pending late fees of the focused installment.</summary>
    Private Sub EliminarMoraToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminarMoraToolStripMenuItem.Click
        Try
            ' The item text gives the installment number and column 2 the loan ID; anularMora does
            ' the voiding.
            PTent.anularMora(CLng(ListCuotas.FocusedItem.Text), ListCuotas.FocusedItem.SubItems(2).Text)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>"Porcentaje Moratorio": the late-fee percentage (per 30 days) of the focused loan.</summary>
    Private Sub PorcentajeMoratorioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PorcentajeMoratorioToolStripMenuItem.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            ' A null PorcentajeMoratorio is offered as 0, so the prompt always starts with a
            ' number.
            Dim porcentaje As Decimal? = pedirMonto("Porcentaje moratorio", If(curPrestamoRow.IsNull("PorcentajeMoratorio"), 0D, curPrestamoRow.PorcentajeMoratorio))
            If porcentaje Is Nothing Then Exit Sub
            PTent.statusText.Text = PTent.oLoans.cambiarPorcentajeMoratorio(curPrestamoRow, porcentaje.Value)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub
End Class
