Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spCuotasTableAdapter
        ''' <summary>The due date of installment number of a loan.</summary>
        Public Function spCuotaFecha(ByVal prestamoID As String, ByVal numero As Integer) As Date
            Return CDate(accesoDatos.escalar("SELECT Fecha FROM cuotas WHERE PrestamoID = @p0 AND Numero = @p1", prestamoID, numero))
        End Function
    End Class
End Namespace
