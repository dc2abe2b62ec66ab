Namespace Global.CoreDB.cobrosDSTableAdapters
    Partial Public Class spAbonosTableAdapter
        ''' <summary>What has been paid on account of one charge in a state, by up to three kinds of payment.</summary>
        Public Function spAbonosCuotaIDMonto(ByVal cuotaID As Integer, ByVal estado As Integer, ByVal tipo As Integer, ByVal otroTipo As Integer, ByVal tercerTipo As Integer) As Decimal
            Return Convert.ToDecimal(accesoDatos.escalar("SELECT COALESCE(SUM(Abono), 0) FROM abonos WHERE CuotaID = @p0 AND Estado = @p1 AND TipoDeAbono IN (@p2, @p3, @p4)",
                                                         cuotaID, estado, tipo, otroTipo, tercerTipo))
        End Function

        Public Function spAbonadoCuotaID(ByVal cuotaID As Integer, ByVal estado As Integer, ByVal tipo As Integer, ByVal otroTipo As Integer, ByVal tercerTipo As Integer) As Decimal
            Return spAbonosCuotaIDMonto(cuotaID, estado, tipo, otroTipo, tercerTipo)
        End Function

        ''' <summary>The payments on account of one charge, leaving out one state and three kinds of payment.</summary>
        Public Function spAbonosCuotaIDTiposNotEstado(ByVal cuotaID As Integer, ByVal estado As Integer, ByVal tipo As Integer, ByVal otroTipo As Integer, ByVal tercerTipo As Integer) As cobrosDS.spAbonosDataTable
            Return accesoDatos.llenar(New cobrosDS.spAbonosDataTable, "SELECT * FROM abonos WHERE CuotaID = @p0 AND Estado <> @p1 AND TipoDeAbono NOT IN (@p2, @p3, @p4) ORDER BY FechaTransaccion, AbonoID",
                                      cuotaID, estado, tipo, otroTipo, tercerTipo)
        End Function

        ''' <summary>The payments on account, in a state, of a loan's installments.</summary>
        Public Function spAbonosPrestamoIDEstadoRows(ByVal estado As Integer, ByVal prestamoID As String) As cobrosDS.spAbonosDataTable
            Return accesoDatos.llenar(New cobrosDS.spAbonosDataTable, "SELECT a.* FROM abonos a JOIN cuotas c ON c.CuotaID = a.CuotaID WHERE c.PrestamoID = @p1 AND a.Estado = @p0 ORDER BY a.FechaTransaccion, a.AbonoID",
                                      estado, prestamoID)
        End Function
    End Class
End Namespace
