Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spGarantiasTableAdapter
        ''' <summary>The assets a client offers as collateral.</summary>
        Public Function spGarantiasClienteID(ByVal clienteID As Integer) As prestamosDS.spGarantiasDataTable
            ' Sorting by GarantiaID returns a client's assets in key order.
            Return accesoDatos.llenar(New prestamosDS.spGarantiasDataTable, "SELECT * FROM garantias WHERE ClienteID = @p0 ORDER BY GarantiaID", clienteID)
        End Function

        ''' <summary>
        ''' CInt turns a Nothing estado into 0, and a garantiaID beyond the Integer range makes CInt
        ''' throw OverflowException before the statement runs.
        ''' </summary>
        Public Function spGarantiaUpdateEstado(ByVal estado As Object, ByVal garantiaID As Long) As Integer
            Return accesoDatos.ejecutar("UPDATE garantias SET Estado = @p0 WHERE GarantiaID = @p1", CInt(estado), CInt(garantiaID))
        End Function

        ''' <summary>Writes an asset's condition, state and details back.</summary>
        Public Function Update(ByVal fila As prestamosDS.spGarantiasRow) As Integer
            ' Arguments follow the @p order: condition, state, quantity, unit value and article,
            ' then the key. CInt rounds a fractional Cantidad before it is stored.
            Return accesoDatos.ejecutar("UPDATE garantias SET Condicion = @p0, Estado = @p1, Cantidad = @p2, ValorUnidad = @p3, Articulo = @p4 WHERE GarantiaID = @p5",
                                        CInt(fila.Condicion), CInt(fila.Estado), CInt(fila.Cantidad), CDec(fila.ValorUnidad), CStr(fila.Articulo), CInt(fila.GarantiaID))
        End Function
    End Class
End Namespace
