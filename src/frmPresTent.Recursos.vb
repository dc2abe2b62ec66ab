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
End Class
