Namespace Global.CoreDB.ClientesDSTableAdapters
    Partial Public Class spEmailTableAdapter
        ''' <summary>
        ''' Stores a new e-mail row. An employee's e-mail is also the one their user's password is
        ''' recovered with (DataBase.recuperarClave reads it from the credential).
        ''' </summary>
        Public Function Update(ByVal fila As ClientesDS.spEmailRow) As Integer
            fila.EmailID = accesoDatos.escalar("INSERT INTO email (EmailAddress, EntidadID, EntidadTipo, Estado, Fecha) VALUES (@p0, @p1, @p2, @p3, COALESCE(@p4, current_date)) RETURNING EmailID",
                                               fila.EmailAddress, fila.EntidadID, fila.EntidadTipo, fila.Estado, fila.Fecha)
            If CInt(fila.EntidadTipo) = coreTypes.coreEnumerations.entidadTipo.empleado Then
                accesoDatos.ejecutar("UPDATE credenciales SET Email = @p0 WHERE EmpleadoID = @p1", fila.EmailAddress, fila.EntidadID)
            End If
            fila.AcceptChanges()
            Return 1
        End Function
    End Class
End Namespace
