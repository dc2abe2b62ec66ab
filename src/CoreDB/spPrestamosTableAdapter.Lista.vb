Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spPrestamosTableAdapter
        ''' <summary>How many loans the company has.</summary>
        Public Function spPrestamosCount() As Integer
            ' No filter is applied, so every stage and currency is counted.
            Return CInt(accesoDatos.escalar("SELECT count(*) FROM prestamos"))
        End Function
    End Class
End Namespace
