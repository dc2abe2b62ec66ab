Namespace Global.CoreDB.ClientesDSTableAdapters
    Partial Public Class spLLamadasTableAdapter
        ''' <summary>Logs a call made to a debtor: its number (from the llamadas index), start and end, employee, client, loan and number dialled.</summary>
        Public Function Insert(ByVal llamadaID As Long, ByVal fechaIniciada As Date, ByVal fechaTerminada As Date, ByVal empleadoID As Integer, ByVal clienteID As Integer,
                               ByVal prestamoID As String, ByVal destino As String, ByVal revisada As Boolean, ByVal resultado As String) As Integer
            Return accesoDatos.ejecutar("INSERT INTO llamadas (LlamadaID, FechaIniciada, FechaTerminada, EmpleadoID, ClienteID, PrestamoID, Destino, Revisada, Resultado) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)",
                                        llamadaID, fechaIniciada, fechaTerminada, empleadoID, clienteID, prestamoID, destino, revisada, resultado)
        End Function
    End Class
End Namespace
