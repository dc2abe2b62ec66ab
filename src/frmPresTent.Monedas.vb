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
End Class
