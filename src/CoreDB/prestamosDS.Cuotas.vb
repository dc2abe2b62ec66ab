Namespace Global.CoreDB
    Partial Public Class prestamosDS
        Partial Public Class spCuotasDataTable
            ''' <summary>
            ''' Passes the CuotaID column name to the inherited buscar and returns its result typed
            ''' as spCuotasRow.
            ''' </summary>
            Public Function FindByCuotaID(valor As Object) As spCuotasRow
                Return buscar("CuotaID", valor)
            End Function
        End Class
    End Class
End Namespace
