Namespace Global.CoreDB.ClientesDSTableAdapters
    Partial Public Class spClientesTableAdapter
        ''' <summary>The full name of a loan's client.</summary>
        Public Function spClienteNombreCompletoPrestamoID(ByVal prestamoID As String) As String
            ' Joins the names with one space and no trim, so 'Ana' and 'Ruiz' give 'Ana Ruiz'; a
            ' Nothing scalar becomes an empty string.
            Return CStr(If(accesoDatos.escalar("SELECT c.Nombres || ' ' || c.Apellidos FROM clientes c JOIN prestamos p ON p.ClienteID = c.ClienteID WHERE p.PrestamoID = @p0", prestamoID), ""))
        End Function
    End Class
End Namespace
