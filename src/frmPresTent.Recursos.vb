Partial Public Class frmPresTent
    ''' <summary>Empresa › Monedas: the currency list of the exchange window.</summary>
    Private Sub MonedasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MonedasToolStripMenuItem.Click
        Try
            Dim monedas As New CoreBase.frmMonedaCambios(Me, oConfig.curEmpleadoID, agregarTipoDeMonedas, editarTipoDeMonedas, cambiarEstadoTipoDeMonedas, revisarCambios, editarTasa, anularComprobante) With {.Owner = Me}
            monedas.tabMonedas.SelectedIndex = 0
            monedas.Show()
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>Entering the Contabilidad tab shows the accounts and entries as they are now.</summary>
    Private Sub TabContabilidad_Enter(sender As Object, e As EventArgs) Handles TabContabilidad.Enter
        Try
            If progLoaded Then oContabilidadControl.cargar()
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>Préstamos › Tipo De Préstamos: the loan types, as the loan screen's "Tipo" link opens them.</summary>
    Private Sub TipoDePréstamosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TipoDePréstamosToolStripMenuItem.Click
        Try
            Using tipos As Form = New CoreBase.frmTipoDePrestamos(Me, oLoans.oLoans, True)
                tipos.ShowDialog(Me)
            End Using
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>Préstamos › Límite de Créditos: the credit line of the client chosen.</summary>
    Private Sub ManejarCréditosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManejarCréditosToolStripMenuItem.Click
        Try
            Using clientes As New CoreBase.frmItemList(oLoans.coreDataCopy, oConfig, coreTypes.loadingOption.Clientes)
                clientes.ShowDialog(Me)
                If Not clientes.operacionCancelada Then switchToManejarLineaDeCredito(CInt(clientes.individualID))
            End Using
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True)
        End Try
    End Sub
End Class
