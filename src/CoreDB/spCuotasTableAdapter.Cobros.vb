Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spCuotasTableAdapter
        ''' <summary>A loan's installments in their order.</summary>
        Public Function spCuotasPrestamoID(ByVal prestamoID As String) As prestamosDS.spCuotasDataTable
            Return accesoDatos.llenar(New prestamosDS.spCuotasDataTable, "SELECT * FROM cuotas WHERE PrestamoID = @p0 ORDER BY Numero, CuotaID", prestamoID)
        End Function

        ''' <summary>The installment with this ID (a table of one row, none when there is no such installment).</summary>
        Public Function spCuotaID(ByVal cuotaID As Long) As prestamosDS.spCuotasDataTable
            Return accesoDatos.llenar(New prestamosDS.spCuotasDataTable, "SELECT * FROM cuotas WHERE CuotaID = @p0", cuotaID)
        End Function
    End Class
End Namespace
