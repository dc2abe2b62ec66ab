Namespace Global.CoreDB
    Partial Public Class DataBase
        ''' <summary>
        ''' Brings the follow-ups up to date: the active loans' stored balances are brought to today, then
        ''' one is opened for every loan with an amount overdue that has none open, and the open ones of
        ''' loans no longer overdue are closed. Returns how many it opened.
        ''' </summary>
        Public Function updateSeguimientos() As Integer
            Return actualizarSeguimientos()
        End Function

        Friend Shared Function actualizarSeguimientos() As Integer
            Dim calculo As New loanBase.loanManager
            For Each prestamo As prestamosDS.spPrestamosRow In accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos WHERE Etapa IN (@p0, @p1)",
                                                                                 coreTypes.etapaDePrestamo.Activo, coreTypes.etapaDePrestamo.Legal)
                calculo.calcularSaldo(prestamo, calculo.currentDate, False, True, New loanBase.Saldos, True)
            Next
            accesoDatos.ejecutar("UPDATE seguimientos s SET Estado = 1 WHERE Estado = 0 AND NOT EXISTS (SELECT 1 FROM prestamos p WHERE p.PrestamoID = s.PrestamoID AND p.MontoVencido > 0)")
            Return accesoDatos.ejecutar("INSERT INTO seguimientos (PrestamoID, ClienteID, EmpleadoID) SELECT p.PrestamoID, p.ClienteID, p.EmpleadoID FROM prestamos p " &
                                        "WHERE p.MontoVencido > 0 AND NOT EXISTS (SELECT 1 FROM seguimientos s WHERE s.PrestamoID = p.PrestamoID AND s.Estado = 0)")
        End Function
    End Class
End Namespace
