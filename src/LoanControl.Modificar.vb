Imports coreTypes

''' <summary>The loan menu's Refinanciar Préstamo, Modificar Pagos, Agregar Cuotas and Agregar Seguro, on the focused loan.</summary>
Partial Public Class LoanControl

    Private Sub RefinanciarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefinanciarToolStripMenuItem.Click
        Try
            Dim oForm As New CoreBase.frmRefinanciar(PTent, curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text), tipoDeRestructuracion.Refinanciamiento, oCoreCredit)
            oForm.Owner = PTent : oForm.ShowDialog()
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>"Modificar Pagos": one new amount for every pending installment of the focused loan.</summary>
    Private Sub ModificarPagosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificarPagosToolStripMenuItem.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            Dim monto As Decimal? = pedirMonto("Nuevo monto de las cuotas pendientes", If(curPrestamoRow.IsNull("MontoPorPagos"), Nothing, curPrestamoRow.MontoPorPagos))
            If monto Is Nothing Then Exit Sub
            For Each cuota As CoreDB.prestamosDS.spCuotasRow In PTent.oLoans.spCuotasTA.spCuotasPrestamoID(curPrestamoRow.PrestamoID)
                If cuota.Estado <> estados.Cancelado AndAlso cuota.Estado <> estados.Inhabilitado Then
                    PTent.statusText.Text = PTent.oLoans.modificarMontoCuota(cuota.CuotaID, monto.Value, curPrestamoRow)
                End If
            Next
            ' The loan's payment amount follows, so Agregar Cuotas and this dialog use the new one.
            CoreDB.accesoDatos.ejecutar("UPDATE prestamos SET MontoPorPagos = @p1 WHERE PrestamoID = @p0", CStr(curPrestamoRow.PrestamoID), monto.Value)
            updatePrestamoList(CStr(curPrestamoRow.PrestamoID))
            distributeCuotas(curPrestamoRow)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>"Agregar Cuotas": installments added after the focused loan's last one.</summary>
    Private Sub AgregarCuotasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AgregarCuotasToolStripMenuItem.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            Dim cuotas As Decimal? = pedirMonto("Cuotas a agregar", 1)
            If cuotas Is Nothing Then Exit Sub
            PTent.statusText.Text = PTent.oLoans.agregarCuotas(curPrestamoRow, CInt(cuotas.Value))
            updatePrestamoList(CStr(curPrestamoRow.PrestamoID))
            distributeCuotas(curPrestamoRow)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>"Agregar Seguro": the insurance dialog of the loan editor, for the focused loan already made.</summary>
    Private Sub AgregarSeguroToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AgregarSeguroToolStripMenuItem.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            Dim contrato As New loanBase.unContrato(PTent.oLoans.coreDataCopy, curPrestamoRow, Nothing, Nothing)
            oSeguros = New CoreBase.frmSeguro(contrato) With {.Owner = PTent}
            If oSeguros.ShowDialog() <> DialogResult.OK Then Exit Sub
            PTent.statusText.Text = PTent.oLoans.agregarSeguro(contrato)
            distributeCuotas(curPrestamoRow)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub
End Class
