Namespace Global.CoreDB.RecursosHDSTableAdapters
    ''' <summary>The users (credenciales) of the company's employees.</summary>
    Partial Public Class spCredentialTableAdapter
        Public Function spCredentialIDDelete(ByVal credentialID As Integer) As Integer
            Return accesoDatos.ejecutar("DELETE FROM credenciales WHERE CredentialID = @p0", credentialID)
        End Function

        ''' <summary>Removes the users assigned to an employee.</summary>
        Public Function spDeleteEmpleadoID(ByVal empleadoID As Integer) As Integer
            Return accesoDatos.ejecutar("DELETE FROM credenciales WHERE EmpleadoID = @p0", empleadoID)
        End Function

        ''' <summary>Adds a user for an employee, with the employee's role.</summary>
        Public Function Insert(ByVal usuario As String, ByVal clave As String, ByVal empleadoID As Integer, ByVal rol As coreTypes.RecursoRol, ByVal email As String) As Integer
            Return accesoDatos.ejecutar("INSERT INTO credenciales (Usuario, Clave, EmpleadoID, Rol, Email) VALUES (@p0, @p1, @p2, @p3, @p4)",
                                        usuario, clave, empleadoID, rol, If(String.IsNullOrEmpty(email), Nothing, email))
        End Function

        ''' <summary>Changes a user's name and password when the current password matches; the rows changed.</summary>
        Public Function spCambiarCredenciales(ByVal usuario As String, ByVal clave As String, ByVal nuevoUsuario As String, ByVal nuevaClave As String) As Integer
            Return accesoDatos.ejecutar("UPDATE credenciales SET Usuario = @p2, Clave = @p3 WHERE Usuario = @p0 AND Clave = @p1", usuario, clave, nuevoUsuario, nuevaClave)
        End Function
    End Class
End Namespace
