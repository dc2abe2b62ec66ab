Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spPrestamosTableAdapter
        ''' <summary>The loans of a client in any of the six stages given and in the currency given.</summary>
        Public Function spPrestamosClienteIDEtapasMoneda(ByVal clienteID As Integer, ByVal e1 As coreTypes.Etapa, ByVal e2 As coreTypes.Etapa, ByVal e3 As coreTypes.Etapa,
                                                         ByVal e4 As coreTypes.Etapa, ByVal e5 As coreTypes.Etapa, ByVal e6 As coreTypes.Etapa, ByVal moneda As String) As prestamosDS.spPrestamosDataTable
            Return accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos WHERE ClienteID = @p0 AND Etapa IN (@p1, @p2, @p3, @p4, @p5, @p6) AND Moneda IS NOT DISTINCT FROM @p7 ORDER BY Fecha",
                                      clienteID, e1, e2, e3, e4, e5, e6, moneda)
        End Function
    End Class
End Namespace
