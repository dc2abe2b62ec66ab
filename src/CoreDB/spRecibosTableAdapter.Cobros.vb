Namespace Global.CoreDB.cobrosDSTableAdapters
    Partial Public Class spRecibosTableAdapter
        ''' <summary>The receipt lines dated from a day on, in a state.</summary>
        Public Function spRecibosDesdeEstado(ByVal desde As Date, ByVal estado As Integer) As cobrosDS.spRecibosDataTable
            Return accesoDatos.llenar(New cobrosDS.spRecibosDataTable, "SELECT * FROM recibos WHERE Fecha >= @p0 AND Estado = @p1 ORDER BY Fecha, Recibo", desde, estado)
        End Function
    End Class
End Namespace
