Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spTiposDePrestamosTableAdapter
        ''' <summary>The active loan types.</summary>
        Public Function spTiposDePrestamos() As prestamosDS.spTiposDePrestamosDataTable
            ' Only rows with Estado = 0 come back, ordered by TipoDePrestamoID; accesoDatos.llenar
            ' fills the new typed table and returns it.
            Return accesoDatos.llenar(New prestamosDS.spTiposDePrestamosDataTable, "SELECT * FROM tipos_de_prestamos WHERE Estado = 0 ORDER BY TipoDePrestamoID")
        End Function
    End Class
End Namespace
