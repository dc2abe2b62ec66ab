Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spPrestamosTableAdapter
        ''' <summary>The loans a director oversees in any of the six stages given, in the currency given.</summary>
        Public Function spPrestamosEtapasDirectorIDMoneda(ByVal directorID As Integer, ByVal e1 As Integer, ByVal e2 As Integer, ByVal e3 As Integer, ByVal e4 As Integer,
                                                          ByVal e5 As Integer, ByVal e6 As Integer, ByVal moneda As String) As prestamosDS.spPrestamosDataTable
            Return accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos WHERE DirectorID = @p0 AND Etapa IN (@p1, @p2, @p3, @p4, @p5, @p6) AND Moneda IS NOT DISTINCT FROM @p7 ORDER BY PrestamoID",
                                      directorID, e1, e2, e3, e4, e5, e6, moneda)
        End Function

        ''' <summary>The loans an account executive manages in any of the eight stages given, in the currency given.</summary>
        Public Function spPrestamosEtapasEjecutivoIDMoneda(ByVal ejecutivoID As Integer, ByVal e1 As Integer, ByVal e2 As Integer, ByVal e3 As Integer, ByVal e4 As Integer,
                                                           ByVal e5 As Integer, ByVal e6 As Integer, ByVal e7 As Integer, ByVal e8 As Integer, ByVal moneda As String) As prestamosDS.spPrestamosDataTable
            Return accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos WHERE EjecutivoID = @p0 AND Etapa IN (@p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8) AND Moneda IS NOT DISTINCT FROM @p9 ORDER BY PrestamoID",
                                      ejecutivoID, e1, e2, e3, e4, e5, e6, e7, e8, moneda)
        End Function

        ''' <summary>The loans an employee (loan officer) handles in any of the eight stages given, in the currency given.</summary>
        Public Function spPrestamosEtapasEmpleadoIDMoneda(ByVal empleadoID As Integer, ByVal e1 As Integer, ByVal e2 As Integer, ByVal e3 As Integer, ByVal e4 As Integer,
                                                          ByVal e5 As Integer, ByVal e6 As Integer, ByVal e7 As Integer, ByVal e8 As Integer, ByVal moneda As String) As prestamosDS.spPrestamosDataTable
            Return accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos WHERE EmpleadoID = @p0 AND Etapa IN (@p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8) AND Moneda IS NOT DISTINCT FROM @p9 ORDER BY PrestamoID",
                                      empleadoID, e1, e2, e3, e4, e5, e6, e7, e8, moneda)
        End Function

        ''' <summary>All loans in any of the eight stages given, in the currency given.</summary>
        Public Function spPrestamosEtapasMoneda(ByVal e1 As Integer, ByVal e2 As Integer, ByVal e3 As Integer, ByVal e4 As Integer,
                                                ByVal e5 As Integer, ByVal e6 As Integer, ByVal e7 As Integer, ByVal e8 As Integer, ByVal moneda As String) As prestamosDS.spPrestamosDataTable
            Return accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos WHERE Etapa IN (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7) AND Moneda IS NOT DISTINCT FROM @p8 ORDER BY PrestamoID",
                                      e1, e2, e3, e4, e5, e6, e7, e8, moneda)
        End Function

        ''' <summary>The loans in legal with the law firm given, in either of two stages and the currency given.</summary>
        Public Function spPrestamosEnLegalAbogadoIDMoneda(ByVal abogadoID As Integer, ByVal e1 As Integer, ByVal e2 As Integer, ByVal moneda As String) As prestamosDS.spPrestamosDataTable
            Return accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos WHERE FirmaLegalID = @p0 AND Etapa IN (@p1, @p2) AND Moneda IS NOT DISTINCT FROM @p3 ORDER BY PrestamoID",
                                      abogadoID, e1, e2, moneda)
        End Function
    End Class
End Namespace
