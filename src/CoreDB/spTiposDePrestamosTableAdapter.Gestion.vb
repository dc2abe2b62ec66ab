Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spTiposDePrestamosTableAdapter
        ''' <summary>The loan type with that ID.</summary>
        Public Function spTipoDePrestamoIDRow(ByVal tipoDePrestamoID As Object) As prestamosDS.spTiposDePrestamosDataTable
            ' CInt turns the Object argument into an Integer before it is bound to @p0, so a
            ' numeric string also works; non-numeric text throws before the query runs.
            Return accesoDatos.llenar(New prestamosDS.spTiposDePrestamosDataTable, "SELECT * FROM tipos_de_prestamos WHERE TipoDePrestamoID = @p0", CInt(tipoDePrestamoID))
        End Function

        ''' <summary>The loan type with that name.</summary>
        Public Function spTipoDePrestamoRow(ByVal nombre As String) As prestamosDS.spTiposDePrestamosDataTable
            ' The name must equal Nombre exactly, so the table may come back empty, or hold
            ' several rows if names repeat.
            Return accesoDatos.llenar(New prestamosDS.spTiposDePrestamosDataTable, "SELECT * FROM tipos_de_prestamos WHERE Nombre = @p0", nombre)
        End Function
    End Class
End Namespace
