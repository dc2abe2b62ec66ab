Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spPagosViewTableAdapter
        ''' <summary>What is charged on a loan, in order of number, leaving out the charges in one state.</summary>
        Public Function spPagosViewPrestamoIDNoEstado(ByVal prestamoID As String, ByVal estado As Integer) As prestamosDS.spPagosViewDataTable
            Return accesoDatos.llenar(New prestamosDS.spPagosViewDataTable, "SELECT * FROM pagos_view WHERE PrestamoID = @p0 AND Estado <> @p1 ORDER BY Numero, TipoDeCuota, PagoID", prestamoID, estado)
        End Function
    End Class
End Namespace
