Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spSegurosTableAdapter
        ''' <summary>The insurance of a loan.</summary>
        Public Function spSegurosPrestamoID(ByVal prestamoID As String) As prestamosDS.spSegurosDataTable
            ' Sorting by SeguroID returns the loan's policies in key order.
            Return accesoDatos.llenar(New prestamosDS.spSegurosDataTable, "SELECT * FROM seguros WHERE PrestamoID = @p0 ORDER BY SeguroID", prestamoID)
        End Function

        ''' <summary>
        ''' It uses the same filter as spSegurosPrestamoID, so it matches that list's row count at
        ''' the moment it runs.
        ''' </summary>
        Public Function spSegurosPrestamoIDCount(ByVal prestamoID As String) As Integer
            Return CInt(accesoDatos.escalar("SELECT count(*) FROM seguros WHERE PrestamoID = @p0", prestamoID))
        End Function
    End Class
End Namespace
