Imports System.Net
Imports System.Net.Mail
Imports CoreDB

Namespace Global.ProBase
    ''' <summary>
    ''' The company's web page, e-mail and WhatsApp sends. The page is hosted by the maker: its files
    ''' are published to curConf.servidorFTPPaginas and served under curConf.servidorDeServicios
    ''' "paginas/"; WhatsApp messages go through the maker's service at "whatsapp/".
    ''' </summary>
    Partial Public Class loanDocuments
        ''' <summary>Parameter 72: the page's file name on the maker's host, or a full address of the company's own page.</summary>
        Public Const parametroPaginaWeb As Integer = 72

        ''' <summary>Where the company's page is seen: its own address, or its file on the maker's host; Nothing without a page.</summary>
        Public Function direccionDePagina() As String
            Dim pagina As String = spParametrosTA.spParametroID(parametroPaginaWeb)
            If pagina = "" Then Return Nothing
            If pagina.ToLower.Contains("://") OrElse pagina.ToLower.Contains(".com") OrElse pagina.ToLower.Contains(".net") Then
                Return If(pagina.Contains("://"), pagina, "https://" & pagina)
            End If
            Return Config.curConf.servidorDeServicios & "paginas/" & pagina.Split("|"c)(0)
        End Function

        ''' <summary>Opens the company's web page in the browser.</summary>
        Public Function visitarPagina() As String
            Dim direccion As String = direccionDePagina()
            If direccion Is Nothing Then
                Debug.debugg.handleMessage("No ha creado una página web con " & Config.curConf.curPresTentType.ToString() & ". Créela desde el menú Web, Crear Página de Internet.")
                Return Nothing
            End If
            PTent.statusText.Text = "Página de Internet: " & direccion
            Process.Start("Explorer.exe", direccion)
            Return direccion
        End Function

        ''' <summary>Makes the web page the address the company gives (its own site).</summary>
        Public Sub cambiarWebPage(ByVal direccion As String)
            spParametrosTA.spActualizarParametro(direccion.Trim, parametroPaginaWeb)
            Debug.debugg.handleMessage("La dirección de su página web ahora es " & direccion.Trim & ".")
        End Sub

        ''' <summary>
        ''' Sends an e-mail. With the company's own mail account (parameters LaEmpresaServer,
        ''' LaEmpresaEmail, LaEmpresaClave) it goes through that server, with SSL if asked; without
        ''' one it goes through the program's relay, curConf.servidorSMTP:puertoSMTP.
        ''' </summary>
        Public Sub prepareEmail(ByVal boleta As Debug.emailBlock)
            Dim servidor As String = CStr(downloadParametro(coreTypes.Parametros.LaEmpresaServer, ""))
            Dim remitente As String = CStr(downloadParametro(coreTypes.Parametros.LaEmpresaEmail, ""))
            Using mensaje As New MailMessage()
                mensaje.From = New MailAddress(If(remitente = "", Config.curConf.remitenteSMTP, remitente), If(boleta.empresa, ""))
                For Each destinatario As String In boleta.recipient
                    If Not String.IsNullOrWhiteSpace(destinatario) AndAlso Not mensaje.To.Any(Function(a) a.Address.Equals(destinatario.Trim, StringComparison.OrdinalIgnoreCase)) Then
                        mensaje.To.Add(destinatario.Trim)
                    End If
                Next
                If mensaje.To.Count = 0 Then Throw New Exception("El correo no tiene destinatario.")
                mensaje.Subject = boleta.subject
                mensaje.Body = boleta.body
                mensaje.IsBodyHtml = True
                If boleta.sendAttachement AndAlso boleta.attachement <> "" Then mensaje.Attachments.Add(New Attachment(boleta.attachement))
                Using cliente As SmtpClient = If(servidor = "", New SmtpClient(Config.curConf.servidorSMTP, Config.curConf.puertoSMTP), New SmtpClient(servidor))
                    If servidor <> "" Then
                        cliente.EnableSsl = boleta.sslEnable
                        cliente.Credentials = New NetworkCredential(remitente, CStr(downloadParametro(coreTypes.Parametros.LaEmpresaClave, "")))
                    End If
                    cliente.Send(mensaje)
                End Using
            End Using
            If boleta.displaymessage Then Debug.debugg.handleMessage("El correo fue enviado a " & String.Join(", ", boleta.recipient.Where(Function(d) Not String.IsNullOrWhiteSpace(d)).Distinct) & ".")
        End Sub

        ''' <summary>The client's WhatsApp number: a telephone recorded as WhatsApp, else a mobile, else any, else the one entered with the client; 0 when none.</summary>
        Public Function retrieveWhatsAPPphoneNumber(ByVal clienteID As Integer) As Long
            Dim numero As String = Convert.ToString(accesoDatos.escalar("SELECT COALESCE((SELECT Numero FROM telefonia WHERE EntidadID = @p0 AND EntidadTipo = @p1 ORDER BY (COALESCE(Tipo, '') ILIKE '%whats%') DESC, (COALESCE(Tipo, '') ILIKE '%cel%' OR COALESCE(Tipo, '') ILIKE '%móvil%') DESC, TelefonoID LIMIT 1), " &
                                                                        "(SELECT Telefono FROM clientes WHERE ClienteID = @p0))", clienteID, CInt(coreTypes.Entidades.Clientes)))
            Dim digitos As String = New String(numero.Where(Function(c) Char.IsDigit(c)).ToArray)
            Return If(digitos = "", 0, CLng(digitos))
        End Function

        ''' <summary>
        ''' The entity's telephone numbers of a kind (tipoTelefonico, matched on the recorded Tipo), or
        ''' all of them, each with its kind, for any other kind; "" when there is none.
        ''' </summary>
        Public Function retrieveTel(ByVal entidadID As Integer, ByVal entidad As coreTypes.Entidades, ByVal tipo As Integer, Optional ByVal a4 As Boolean = False, Optional ByVal a5 As Boolean = False) As String
            Dim todos As Boolean = Not [Enum].IsDefined(GetType(coreTypes.tipoTelefonico), tipo)
            Dim numeros As DataTable = accesoDatos.llenar(New DataTable, "SELECT COALESCE(Tipo, '') AS Tipo, Numero FROM telefonia WHERE EntidadID = @p0 AND EntidadTipo = @p1 AND COALESCE(Numero, '') <> '' " &
                                                          "AND (@p2 OR COALESCE(Tipo, '') ILIKE @p3) ORDER BY TelefonoID", entidadID, CInt(entidad), todos, If(todos, "", CType(tipo, coreTypes.tipoTelefonico).ToString & "%"))
            If Not todos Then Return If(numeros.Rows.Count = 0, "", CStr(numeros.Rows(0)("Numero")))
            Return String.Join(", ", numeros.Rows.Cast(Of DataRow).Select(Function(f) (CStr(f("Tipo")) & " " & CStr(f("Numero"))).Trim))
        End Function

        ''' <summary>Sends a WhatsApp message to a number, with an image or document when archivo names one.</summary>
        Public Sub enviarMensajeEnWhatsApp(ByVal telefono As Long, ByVal texto As String, Optional ByVal archivo As String = Nothing)
            If telefono = 0 Then Throw New Exception("El cliente no tiene número de WhatsApp registrado.")
            Dim mensaje As New Text.StringBuilder("{""texto"":" & jsonTexto(texto))
            If archivo <> "" Then
                mensaje.Append(",""archivo"":" & jsonTexto(IO.Path.GetFileName(archivo)) & ",""imagen"":""" & Convert.ToBase64String(IO.File.ReadAllBytes(archivo)) & """")
            End If
            mensaje.Append("}")
            Using cliente As New WebClient With {.Encoding = Text.Encoding.UTF8}
                cliente.Headers(HttpRequestHeader.ContentType) = "application/json; charset=utf-8"
                cliente.UploadString(Config.curConf.servidorDeServicios & "whatsapp/" & telefono, "POST", mensaje.ToString)
            End Using
        End Sub

        ''' <summary>Sends a document (statement, receipt) to a client's WhatsApp.</summary>
        Public Sub enviarImageEnWhatsApp(ByVal telefono As Long, ByVal archivo As String)
            enviarMensajeEnWhatsApp(telefono, IO.Path.GetFileNameWithoutExtension(archivo) & " - " & CStr(downloadParametro(coreTypes.Parametros.NombreDeEmpresa, "")), archivo)
            PTent.statusText.Text = "Enviado por WhatsApp al " & telefono & "."
        End Sub

        ''' <summary>Writes a copy of the receipt, named with its client, among the documents of its kind; filePath names the file.</summary>
        Public Function guardarDigitalCopia(ByVal recibo As String, ByVal cliente As String, ByVal tipo As coreTypes.DigitalFilesTypes) As String
            Dim copia As String = New loanBase.Cobros(oLoans).printRecibo(recibo, coreTypes.claseDeRecibo.cuotasCobradas, coreTypes.claseDeRecibo.cuotasCobradas)
            filePath = IO.Path.Combine(carpetaDeDocumentos(tipo.ToString), String.Concat((tipo.ToString & " " & recibo & " - " & cliente).Split(IO.Path.GetInvalidFileNameChars)) & ".html")
            IO.File.Copy(copia, CStr(filePath), True)
            Return CStr(filePath)
        End Function

        ''' <summary>Sends the loan's overdue notice, from its figures in saldos, to the client's WhatsApp.</summary>
        Public Sub mensajeDeCobroPorWhatsApp(ByVal saldos As loanBase.Saldos, ByVal prestamos As TalteNo.LoanControl)
            Dim prestamo As prestamosDS.spPrestamosRow = prestamos.curPrestamoRow
            enviarMensajeEnWhatsApp(retrieveWhatsAPPphoneNumber(CInt(prestamo.ClienteID)), textoDeCobro(prestamo, saldos))
            PTent.statusText.Text = "Notificación de atraso del préstamo " & CStr(prestamo.PrestamoID) & " enviada por WhatsApp."
        End Sub

        ''' <summary>The overdue notice: client, loan, installments and amount overdue, balance.</summary>
        Public Function textoDeCobro(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal saldos As loanBase.Saldos) As String
            Dim cliente As String = Convert.ToString(accesoDatos.escalar("SELECT Nombres || ' ' || Apellidos FROM clientes WHERE ClienteID = @p0", prestamo.ClienteID))
            Dim vencido As Decimal = If(saldos Is Nothing, If(IsDBNull(prestamo.MontoVencido), 0D, CDec(prestamo.MontoVencido)), saldos.montoEnPagosAtrasados)
            Dim texto As String = "Saludos " & cliente & ". Le recordamos que su préstamo " & CStr(prestamo.PrestamoID) & " con " & CStr(downloadParametro(coreTypes.Parametros.NombreDeEmpresa, "")) &
                                  " tiene " & vencido.ToString("N2") & " en pagos atrasados"
            If saldos IsNot Nothing Then texto &= " (" & CStr(saldos.cuotasAtrasadas) & " cuotas); su balance es " & saldos.curBalance.ToString("N2")
            Return texto & ". Favor de pasar a saldar su atraso."
        End Function

        ''' <summary>Sends one SMS through the SMS gateway with the company's account (parameter cuentaSMS), at once or at the time given.</summary>
        Public Shared Sub enviarSMS(ByVal numero As String, ByVal texto As String, Optional ByVal programado As Date? = Nothing)
            Dim cuenta As String = CStr(DataBase.leerParametro(coreTypes.Parametros.cuentaSMS, ""))
            If cuenta = "" Then Throw New Exception("No tiene cuenta SMS para el envío de mensajes de textos.")
            Using cliente As New WebClient With {.Encoding = Text.Encoding.UTF8}
                cliente.QueryString.Add("producttoken", cuenta)
                cliente.QueryString.Add("body", texto)
                cliente.QueryString.Add("to", numero)
                cliente.QueryString.Add("from", CStr(DataBase.leerParametro(coreTypes.Parametros.NombreDeEmpresa, "")))
                cliente.QueryString.Add("reference", Application.ProductName)
                If programado.HasValue Then cliente.QueryString.Add("scheduledatetime", programado.Value.ToString("yyyy-MM-ddTHH:mm:00"))
                cliente.DownloadString(Config.curConf.servidorDeServicios & "sms/gateway.ashx")
            End Using
        End Sub

        Private Shared Function jsonTexto(ByVal texto As String) As String
            Dim salida As New Text.StringBuilder("""")
            For Each c As Char In If(texto, "")
                Select Case c
                    Case """"c, "\"c : salida.Append("\"c).Append(c)
                    Case Else
                        If AscW(c) < 32 Then salida.Append("\u" & AscW(c).ToString("x4")) Else salida.Append(c)
                End Select
            Next
            Return salida.Append("""").ToString
        End Function
    End Class
End Namespace
