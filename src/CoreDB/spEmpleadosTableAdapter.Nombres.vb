Namespace Global.CoreDB.RecursosHDSTableAdapters
    Partial Public Class spEmpleadosTableAdapter
        ''' <summary>The full name of an employee; empty when there is none.</summary>
        Public Function spEmpleadoNombre(ByVal empleadoID As Integer) As String
            Return Convert.ToString(accesoDatos.escalar("SELECT trim(Nombres || ' ' || COALESCE(Apellidos, '')) FROM empleados WHERE EmpleadoID = @p0", empleadoID))
        End Function
    End Class
End Namespace
