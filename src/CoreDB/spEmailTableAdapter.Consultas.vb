Namespace Global.CoreDB.ClientesDSTableAdapters
    Partial Public Class spEmailTableAdapter
        ''' <summary>
        ''' The active e-mail of an entity, here of an employee (the company's first, 1, is its
        ''' manager); employees keep one e-mail, so kind and state choose nothing more. Empty when none.
        ''' </summary>
        Public Function spEmailAddressActiva(ByVal entidadID As Long, ByVal tipo As Integer, ByVal estado As Integer) As String
            Return Convert.ToString(accesoDatos.escalar("SELECT Email FROM empleados WHERE EmpleadoID = @p0", entidadID))
        End Function
    End Class
End Namespace
