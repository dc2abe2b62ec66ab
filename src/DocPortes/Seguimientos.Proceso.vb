Imports CoreDB

Namespace Global.DocPortes
    ''' <summary>
    ''' Follow-ups of loans with amounts overdue (table seguimientos, opened by
    ''' DataBase.updateSeguimientos): a follow-up document for the loans in curPrestamoTable, or a
    ''' WhatsApp message to each client. Every follow-up sent is recorded. Progress goes out through
    ''' actualizarEstatus; with nobody listening it is shown on the main window's status bar.
    ''' </summary>
    Partial Public Class Seguimientos
        Private ReadOnly pTent As TalteNo.frmPresTent
        Private ReadOnly empresa As String
        ''' <summary>The document procesarSeguimientosSeleccion wrote last.</summary>
        Public Property rutaDocumento As String
        ''' <summary>Messages procesarSeguimientosWhatsApp sent, and loans skipped for want of a number.</summary>
        Public Property enviados As Integer
        Public Property sinNumero As Integer

        Public Sub New(ByVal presTent As TalteNo.frmPresTent, ByVal empresa As String)
            pTent = presTent
            Me.empresa = empresa
        End Sub

        ''' <summary>Brings the follow-ups up to date and makes the document of the employee's pending ones.</summary>
        Public Sub procesarSeguimientos(ByVal empleadoID As Integer)
            DataBase.actualizarSeguimientos()
            curPrestamoTable = accesoDatos.llenar(New prestamosDS.spPrestamosDataTable,
                "SELECT p.* FROM prestamos p JOIN seguimientos s ON s.PrestamoID = p.PrestamoID AND s.Estado = 0 WHERE p.EmpleadoID = @p0 OR s.EmpleadoID = @p0 ORDER BY s.Fecha, p.PrestamoID", empleadoID)
            If curPrestamoTable.Count = 0 Then
                Debug.debugg.handleMessage("No tiene seguimientos pendientes.")
                Exit Sub
            End If
            avanzar(0, "Preparando " & curPrestamoTable.Count & " seguimientos pendientes.", curPrestamoTable.Count)
            procesarSeguimientosSeleccion()
        End Sub

        ''' <summary>Writes the follow-up document of the loans in curPrestamoTable, with their figures brought to today, and opens it.</summary>
        Public Sub procesarSeguimientosSeleccion()
            Try
                Dim html As New System.Text.StringBuilder
                Dim h = Function(v As Object) System.Net.WebUtility.HtmlEncode(Convert.ToString(v))
                Dim dinero = Function(v As Object) If(IsDBNull(v) OrElse v Is Nothing, 0D, CDec(v)).ToString("N2")
                html.AppendLine("<!DOCTYPE html><html><head><meta charset=""utf-8""><title>Seguimientos</title></head><body>")
                html.AppendLine("<h1>" & h(empresa) & "</h1><h2>Seguimientos de Préstamos, " & Now.ToString("dd/MM/yyyy HH:mm") & "</h2>")
                html.AppendLine("<table border=""1"" cellpadding=""4""><tr><th>Préstamo</th><th>Cliente</th><th>Teléfono</th><th>Vencido</th><th>Balance</th><th>Último pago</th><th>Seguimiento desde</th><th>Envíos</th></tr>")
                Dim n As Integer = 0
                For Each prestamo As prestamosDS.spPrestamosRow In curPrestamoTable.Rows
                    pTent.oLoans.actualizarCuota(prestamo, pTent.oLoans.currentDate)
                    Dim envios As Integer = registrarEnvio(prestamo)
                    Dim datos As DataTable = accesoDatos.llenar(New DataTable,
                        "SELECT (SELECT c.Nombres || ' ' || c.Apellidos FROM clientes c WHERE c.ClienteID = @p1) AS Cliente, " &
                        "COALESCE((SELECT t.Numero FROM telefonia t WHERE t.EntidadID = @p1 AND t.EntidadTipo = @p2 ORDER BY t.TelefonoID LIMIT 1), (SELECT c.Telefono FROM clientes c WHERE c.ClienteID = @p1)) AS Telefono, " &
                        "(SELECT s.Fecha FROM seguimientos s WHERE s.PrestamoID = @p0 AND s.Estado = 0 LIMIT 1) AS Desde", prestamo.PrestamoID, prestamo.ClienteID, CInt(coreTypes.Entidades.Clientes))
                    Dim fila As DataRow = datos.Rows(0)
                    html.AppendLine("<tr><td>" & h(prestamo.PrestamoID) & "</td><td>" & h(fila("Cliente")) & "</td><td>" & h(fila("Telefono")) & "</td><td align=""right"">" & dinero(prestamo.MontoVencido) &
                                    "</td><td align=""right"">" & dinero(prestamo.BalanceCorriente) & "</td><td>" & fecha(prestamo.ultimoPago) & "</td><td>" & fecha(fila("Desde")) & "</td><td>" & envios & "</td></tr>")
                    n += 1
                    avanzar(n, "Seguimiento " & n & " de " & curPrestamoTable.Count & ": " & CStr(prestamo.PrestamoID), curPrestamoTable.Count)
                Next
                html.AppendLine("</table><p>Préstamos en seguimiento: " & n & "</p></body></html>")
                Dim carpeta As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), Application.ProductName, "Seguimientos")
                IO.Directory.CreateDirectory(carpeta)
                rutaDocumento = IO.Path.Combine(carpeta, "Seguimientos " & Now.ToString("yyyy-MM-dd HHmmss") & ".html")
                IO.File.WriteAllText(rutaDocumento, html.ToString)
                avanzar(n, "Documento de seguimientos: " & rutaDocumento, n)
                Try
                    Process.Start("Explorer.exe", """" & rutaDocumento & """")
                Catch exAbrir As Exception
                    ' Without a program for HTML files the document stays where the status bar says.
                    Debug.debugg.debugLog(exAbrir)
                End Try
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        ''' <summary>Sends the overdue notice of each loan with amounts overdue to its client's WhatsApp, with the progress on the status bar.</summary>
        Public Sub procesarSeguimientosWhatsApp()
            Dim n As Integer = 0
            Try
                For Each prestamo As prestamosDS.spPrestamosRow In curPrestamoTable.Rows
                    n += 1
                    ' Only a loan with an amount overdue today gets a notice.
                    pTent.oLoans.actualizarCuota(prestamo, pTent.oLoans.currentDate)
                    If Not IsDBNull(prestamo.MontoVencido) AndAlso CDec(prestamo.MontoVencido) > 0 Then
                        Dim telefono As Long = pTent.oLoans.retrieveWhatsAPPphoneNumber(CInt(prestamo.ClienteID))
                        If telefono = 0 Then
                            sinNumero += 1
                        Else
                            pTent.oLoans.enviarMensajeEnWhatsApp(telefono, pTent.oLoans.textoDeCobro(prestamo, Nothing))
                            registrarEnvio(prestamo)
                            enviados += 1
                        End If
                    End If
                    avanzar(n, "Seguimiento por WhatsApp " & n & " de " & curPrestamoTable.Count & ": " & CStr(prestamo.PrestamoID), curPrestamoTable.Count)
                Next
                avanzar(curPrestamoTable.Count, "Seguimientos por WhatsApp enviados: " & enviados & If(sinNumero > 0, "; sin número de WhatsApp: " & sinNumero, "") & ".", curPrestamoTable.Count)
            Catch ex As Exception
                avanzar(curPrestamoTable.Count, "Seguimientos por WhatsApp interrumpidos en el préstamo " & n & ": " & ex.Message, curPrestamoTable.Count)
                Debug.debugg.debugLog(ex)
            End Try
        End Sub

        ''' <summary>Records one follow-up sent for the loan (opening it if none is open); returns how many it has had.</summary>
        Private Function registrarEnvio(ByVal prestamo As prestamosDS.spPrestamosRow) As Integer
            Dim envios As Object = accesoDatos.escalar("UPDATE seguimientos SET Envios = Envios + 1, UltimoEnvio = now() WHERE PrestamoID = @p0 AND Estado = 0 RETURNING Envios", prestamo.PrestamoID)
            If envios Is Nothing Then
                envios = accesoDatos.escalar("INSERT INTO seguimientos (PrestamoID, ClienteID, EmpleadoID, UltimoEnvio, Envios) VALUES (@p0, @p1, @p2, now(), 1) RETURNING Envios",
                                             prestamo.PrestamoID, prestamo.ClienteID, prestamo.EmpleadoID)
            End If
            Return CInt(envios)
        End Function

        Private Shared Function fecha(ByVal valor As Object) As String
            Return If(IsDBNull(valor) OrElse valor Is Nothing, "", CDate(valor).ToString("dd/MM/yyyy"))
        End Function

        ''' <summary>Reports progress: to whoever handles actualizarEstatus, else on the main window's status bar (hidden when done).</summary>
        Private Sub avanzar(ByVal valor As Integer, ByVal mensaje As String, ByVal total As Integer)
            If actualizarEstatusEvent IsNot Nothing Then
                RaiseEvent actualizarEstatus(valor, mensaje)
                Exit Sub
            End If
            If pTent Is Nothing OrElse pTent.IsDisposed Then Exit Sub
            Dim mostrar As Action = Sub()
                                        pTent.statusText.Text = mensaje
                                        pTent.statusProgressBar.Maximum = Math.Max(total, 1)
                                        pTent.statusProgressBar.Value = Math.Min(valor, pTent.statusProgressBar.Maximum)
                                        pTent.statusProgressBar.Visible = valor < total
                                        pTent.Refresh()
                                    End Sub
            If pTent.InvokeRequired Then pTent.Invoke(mostrar) Else mostrar()
        End Sub
    End Class
End Namespace
