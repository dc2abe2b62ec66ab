Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spPagosViewTableAdapter
        ''' <summary>What is charged on a loan, leaving out the charges in one state: the installments in order of number, each followed by its late fees, insurance and taxes, then the costs and charges, last an insurance numbered 0 (the installment list puts each amount on its installment's row, then inserts that insurance's row at the top).</summary>
        Public Function spPagosViewPrestamoIDNoEstado(ByVal prestamoID As String, ByVal estado As Integer) As prestamosDS.spPagosViewDataTable
            Return accesoDatos.llenar(New prestamosDS.spPagosViewDataTable, "SELECT * FROM pagos_view WHERE PrestamoID = @p0 AND Estado <> @p1 ORDER BY TipoDeCuota = 14 AND Numero = 0, TipoDeCuota = 8, Numero, TipoDeCuota, PagoID", prestamoID, estado)
        End Function
    End Class
End Namespace
