Namespace Global.CoreDB
    Partial Public Class DataBase
        ''' <summary>
        ''' Brings the follow-ups up to date: opens one for every loan with an amount overdue that has
        ''' none open, and closes the open ones of loans no longer overdue. Returns how many it opened.
        ''' </summary>
        Public Function updateSeguimientos() As Integer
            Return actualizarSeguimientos()
        End Function

        Friend Shared Function actualizarSeguimientos() As Integer
            accesoDatos.ejecutar("UPDATE seguimientos s SET Estado = 1 WHERE Estado = 0 AND NOT EXISTS (SELECT 1 FROM prestamos p WHERE p.PrestamoID = s.PrestamoID AND p.MontoVencido > 0)")
            Return accesoDatos.ejecutar("INSERT INTO seguimientos (PrestamoID, ClienteID, EmpleadoID) SELECT p.PrestamoID, p.ClienteID, p.EmpleadoID FROM prestamos p " &
                                        "WHERE p.MontoVencido > 0 AND NOT EXISTS (SELECT 1 FROM seguimientos s WHERE s.PrestamoID = p.PrestamoID AND s.Estado = 0)")
        End Function
    End Class
End Namespace
