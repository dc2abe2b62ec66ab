Imports System.Net.Mail
Imports CoreDB
Imports coreTypes

Namespace Global.ProBase
    ''' <summary>
    ''' The documents of selected loans (statements, schedules, history, summary, profile), written
    ''' by the report writer and opened, or sent by e-mail to the clients of the loans.
    ''' </summary>
    Partial Public Class loanDocuments
        Private Shared Function comoTabla(ByVal prestamos As Object) As prestamosDS.spPrestamosDataTable
            If TypeOf prestamos Is prestamosDS.spPrestamosDataTable Then Return CType(prestamos, prestamosDS.spPrestamosDataTable)
            Dim tabla As New prestamosDS.spPrestamosDataTable
            tabla.ImportRow(CType(prestamos, DataRow))
            Return tabla
        End Function

        ''' <summary>Writes a document of the loans; when it is to be sent, mails it to each loan's client instead of opening it.</summary>
        Private Function documento(ByVal prestamos As prestamosDS.spPrestamosDataTable, ByVal email As Boolean, ByVal escribir As Func(Of String)) As String
            paraEnviar = email
            Dim archivo As String
            Try
                archivo = escribir()
            Finally
                paraEnviar = False
            End Try
            If email Then enviarDocumento(prestamos, archivo)
            Return archivo
        End Function

        Private Sub enviarDocumento(ByVal prestamos As prestamosDS.spPrestamosDataTable, ByVal archivo As String)
            Dim destinos As DataTable = accesoDatos.llenar(New DataTable, "SELECT DISTINCT e.EmailAddress FROM prestamos p JOIN email e ON e.EntidadID = p.ClienteID AND e.EntidadTipo = @p1 " &
                                                           "WHERE p.PrestamoID = ANY(@p0) AND e.EmailAddress IS NOT NULL", (From fila In prestamos Select CStr(fila.PrestamoID)).ToArray, CInt(Entidades.Clientes))
            If destinos.Rows.Count = 0 Then
                Debug.debugg.handleMessage("El cliente no tiene un email registrado.")
                Return
            End If
            Using cliente As New SmtpClient(Config.curConf.servidorSMTP, Config.curConf.puertoSMTP)
                For Each destino As DataRow In destinos.Rows
                    Using mensaje As New MailMessage(Config.curConf.remitenteSMTP, CStr(destino(0)), IO.Path.GetFileNameWithoutExtension(archivo), "Adjunto encontrará el documento de su préstamo.")
                        mensaje.Attachments.Add(New Attachment(archivo))
                        cliente.Send(mensaje)
                    End Using
                Next
            End Using
            Debug.debugg.handleMessage("El documento fue enviado a " & String.Join(", ", destinos.Rows.Cast(Of DataRow).Select(Function(f) CStr(f(0)))) & ".")
        End Sub

        ''' <summary>The report writer; its rutaDocDeEstado is the statement procesarEstadoDePrestamos wrote last.</summary>
        Public ReadOnly Property oReportes As New reporteArchivo

        ''' <summary>Estado de Préstamos: the balances of the loans at the date; the breakdown templates list their charges one by one.</summary>
        Public Function procesarEstadoDePrestamos(ByVal prestamos As Object, ByVal presTent As TalteNo.frmPresTent, ByVal mostrar As Boolean, ByVal plantilla As templateFiles,
                                                  ByVal fecha As Date, ByVal email As Boolean) As String
            Dim tabla As prestamosDS.spPrestamosDataTable = comoTabla(prestamos)
            Dim conDesglose As Boolean = {templateFiles.state3, templateFiles.state4, templateFiles.CarteraConDesglose, templateFiles.rptestadodecuentacliente}.Contains(plantilla)
            oReportes.rutaDocDeEstado = documento(tabla, email, Function()
                                               Dim q As New consulta
                                               If conDesglose Then Return desgloseDeCargos("Estado de Préstamo y Desglose", "Al " & fecha.ToShortDateString, prestamosDe(q, tabla), q, fecha)
                                               Return desgloseDePrestamos("Estado de Préstamos", "Al " & fecha.ToShortDateString, prestamosDe(q, tabla), q, fecha)
                                           End Function)
            Return oReportes.rutaDocDeEstado
        End Function

        ''' <summary>Detalles de Saldos: what is pending of each charge of the loans at the date, shown (the item asks nothing about e-mail).</summary>
        Public Function procesarDesgloseSaldosEnPrestamos(ByVal prestamos As Object, ByVal presTent As TalteNo.frmPresTent, ByVal mostrar As Boolean, ByVal plantilla As templateFiles,
                                                          ByVal fecha As Date, ByVal email As Boolean) As String
            Dim tabla As prestamosDS.spPrestamosDataTable = comoTabla(prestamos)
            Return documento(tabla, False, Function()
                                               Dim q As New consulta
                                               Return desgloseDeCargos("Detalles de Saldos", "Al " & fecha.ToShortDateString, prestamosDe(q, tabla) & " AND NOT {pagada}", q, fecha)
                                           End Function)
        End Function

        ''' <summary>Cronograma: the schedule of the loan (installments only when Simple, taxes only for Impuestos).</summary>
        Public Function itinerarioDePagos(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal tipo As tipoDeItinerario) As String
            Dim q As New consulta
            Dim filtro As String = " AND v.PrestamoID = " & q.p(CStr(prestamo.PrestamoID))
            If tipo = tipoDeItinerario.Simple Then filtro &= " AND v.TipoDeCuota = 12"
            If tipo = tipoDeItinerario.Impuestos Then filtro &= " AND v.TipoDeCuota = 15"
            Return desgloseDeCargos("Cronograma de Pagos " & CStr(prestamo.PrestamoID), "Al " & currentDate.ToShortDateString, filtro, q, currentDate)
        End Function

        ''' <summary>Historial: every collection of the loan by receipt.</summary>
        Public Function detallesDePrestamo(ByVal prestamoID As String) As String
            Dim q As New consulta
            Return desgloseDeCobros("Historial de Préstamo " & prestamoID, "Al " & currentDate.ToShortDateString, " AND p.PrestamoID = " & q.p(prestamoID), q, False)
        End Function

        ''' <summary>Resumen: the loans with what they collected, owe and have overdue today.</summary>
        Public Function resumenDePrestamo(ByVal prestamos As prestamosDS.spPrestamosDataTable) As String
            Dim q As New consulta
            Return desgloseDePrestamos("Resumen de Préstamos", "Al " & currentDate.ToShortDateString, prestamosDe(q, prestamos), q, currentDate)
        End Function

        ''' <summary>Perfil: the client of each loan with the loan's terms and standing today (what is left of its charges).</summary>
        Public Function procesarPerfilDePrestamos(ByVal prestamos As prestamosDS.spPrestamosDataTable, Optional ByVal email As Boolean = False) As String
            Return documento(prestamos, email, Function()
                                                   Dim q As New consulta
                                                   Dim hoy As String = q.p(currentDate)
                                                   Dim resto As String = restoDe(recibidoAl(q, "FALSE"))
                                                   Dim sql As String = "SELECT " & clienteSQL & " AS ""Cliente"", cl.Identificacion AS ""Identificación"", cl.Telefono AS ""Teléfono"", cl.Direccion AS ""Dirección"", " &
                                                       "p.PrestamoID AS ""Préstamo"", p.Fecha::date AS ""Fecha"", p.CantidadDeCuotas AS ""Cuotas"", COALESCE(p.MontoPrestamo, 0) AS ""Prestado"", " &
                                                       "(SELECT COALESCE(SUM" & resto & ", 0) FROM pagos_view v WHERE v.PrestamoID = p.PrestamoID AND v.Estado NOT IN (1, 2)) AS ""Balance"", " &
                                                       "(SELECT COALESCE(SUM" & resto & ", 0) FROM pagos_view v WHERE v.PrestamoID = p.PrestamoID AND v.Estado NOT IN (1, 2) AND v.Fecha < " & hoy & ") AS ""Vencido"" " &
                                                       "FROM prestamos p" & unirSQL & "WHERE TRUE" & prestamosDe(q, prestamos) & " ORDER BY 1, 5"
                                                   Return emitir("Perfil de Préstamos", "Al " & currentDate.ToShortDateString, sql, q)
                                               End Function)
        End Function
    End Class
End Namespace
