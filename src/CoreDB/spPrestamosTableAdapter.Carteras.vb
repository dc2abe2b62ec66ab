Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spPrestamosTableAdapter
        ''' <summary>The loans placed in a portfolio (cartera), in a currency (loans with none count as the current one).</summary>
        Public Function spPrestamosAgrupados(ByVal carteraID As Integer, ByVal moneda As String) As prestamosDS.spPrestamosDataTable
            Return accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT p.* FROM prestamos p JOIN carteras_prestamos cp ON cp.PrestamoID = p.PrestamoID " &
                                      "WHERE cp.CarteraID = @p0 AND COALESCE(p.Moneda, @p1) = @p1 ORDER BY p.Fecha, p.PrestamoID", carteraID, If(moneda, ""))
        End Function
    End Class
End Namespace
