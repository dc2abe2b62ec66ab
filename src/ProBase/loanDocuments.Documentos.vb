Imports System.IO
Imports CoreDB
Imports coreTypes

Namespace Global.ProBase
    Partial Public Class loanDocuments
        ''' <summary>The state a loan enters when its notice or legal act is drawn up; the confirmation or voiding ends it.</summary>
        Private Shared ReadOnly estadoDelDocumento As New Dictionary(Of tipoDeDocumento, estadoDePrestamo) From {
            {tipoDeDocumento.NotificacionDeCobro, estadoDePrestamo.NotificaciónenCurso}, {tipoDeDocumento.AdvertenciaLegal, estadoDePrestamo.AdvertenciaEnCurso},
            {tipoDeDocumento.Demanda, estadoDePrestamo.DemandaEnCurso}, {tipoDeDocumento.ConsentimientoPDF, estadoDePrestamo.DemandaEnCurso},
            {tipoDeDocumento.Intimación, estadoDePrestamo.IntimacionEnCurso}, {tipoDeDocumento.EmbargoEjecutivo, estadoDePrestamo.EmbargoEnCurso},
            {tipoDeDocumento.fijacionDeEdicto, estadoDePrestamo.enEdicto}, {tipoDeDocumento.subasta, estadoDePrestamo.enSubasta}}

        ''' <summary>Title and template of each document; the acts and contracts take the TipoDeActo's.</summary>
        Private Shared ReadOnly documentos As New Dictionary(Of tipoDeDocumento, String()) From {
            {tipoDeDocumento.NotificacionDeCobro, {"Notificación de Cobro", "Notificacion"}}, {tipoDeDocumento.AdvertenciaLegal, {"Advertencia Legal", "Notificacion"}},
            {tipoDeDocumento.Advertencia, {"Advertencia Legal", "Notificacion"}}, {tipoDeDocumento.NotificaciónDeEpoca, {"Notificación de Cobro", "Notificacion"}},
            {tipoDeDocumento.Alerta, {"Alerta de Atraso", "Notificacion"}}, {tipoDeDocumento.AlertaNotificacion, {"Alerta de Atraso", "Notificacion"}},
            {tipoDeDocumento.Demanda, {"Demanda de Pago", "Notificacion"}}, {tipoDeDocumento.ConsentimientoPDF, {"Demanda de Pago", "Notificacion"}},
            {tipoDeDocumento.Intimación, {"Mandamiento de Pago", "Notificacion"}}, {tipoDeDocumento.descripcionMoratoria, {"Descripción Moratoria", "Notificacion"}},
            {tipoDeDocumento.EmbargoEjecutivo, {"Embargo Ejecutivo", "ActoLegal"}}, {tipoDeDocumento.fijacionDeEdicto, {"Fijación de Edicto", "ActoLegal"}},
            {tipoDeDocumento.subasta, {"Venta Por Subasta", "ActoLegal"}}, {tipoDeDocumento.fuerzaPublica, {"Solicitud de Fuerza Pública", "ActoLegal"}},
            {tipoDeDocumento.OposiciónATransferencia, {"Oposición a Transferencia", "ActoLegal"}}, {tipoDeDocumento.DacionEnPagoNotarial, {"Dación En Pago", "ActoLegal"}}}

        ''' <summary>Titles of the contracts whose name does not read as their menu item.</summary>
        Private Shared ReadOnly titulosDeContratos As New Dictionary(Of TipoDeActo, String) From {
            {TipoDeActo.ConsentimientoSimple, "Contrato De Préstamo"}, {TipoDeActo.ContratoDePrestamo, "Contrato De Préstamo Con Testigos"},
            {TipoDeActo.PagareNotarial, "Pagaré Notarial"}, {TipoDeActo.PagaréSimpleCapital, "Pagaré Simple - Capital"},
            {TipoDeActo.Venta, "Financiamiento De Vehículo"}, {TipoDeActo.CartaDeRecuperación, "Carta de Recuperación de Vehículo"}}

        ''' <summary>The company parameter holding the caption of each custom document, contract and act.</summary>
        Private Shared ReadOnly titulosPersonalizados As New Dictionary(Of TipoDeActo, Parametros) From {
            {TipoDeActo.DocumentoPersonalizadoUno, Parametros.DocumentoPersonalizado1}, {TipoDeActo.DocumentoPersonalizadoDos, Parametros.DocumentoPersonalizado2},
            {TipoDeActo.DocumentoPersonalizadoTres, Parametros.DocumentoPersonalizado3}, {TipoDeActo.ContratoPersonalizadoUno, Parametros.ContratoPersonalizado1},
            {TipoDeActo.ContratoPersonalizadoDos, Parametros.ContratoPersonalizado2}, {TipoDeActo.ContratoPersonalizadoTres, Parametros.ContratoPersonalizado3},
            {TipoDeActo.ActoPersonalizadoUno, Parametros.ActoPersonalizado1}, {TipoDeActo.ActoPersonalizadoDos, Parametros.ActoPersonalizado2},
            {TipoDeActo.ActoPersonalizadoTres, Parametros.ActoPersonalizado3}, {TipoDeActo.ActoPersonalizadoCuatro, Parametros.ActoPersonalizado4},
            {TipoDeActo.ActoPersonalizadoCinco, Parametros.ActoPersonalizado5}}

        ''' <summary>Folder of the document templates shipped with the program.</summary>
        Public Shared ReadOnly Property carpetaDePlantillas As String
            Get
                Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Plantillas")
            End Get
        End Property

        ''' <summary>
        ''' The text of the first model stored among those named: the company's document models
        ''' (Empresa › Documentos) or, for DocumentMode.Template, its receipt models (Empresa ›
        ''' Recibos). The models shipped with the program are stored first, so the editor shows them
        ''' and an edited one is the one used. Nothing when none is stored.
        ''' </summary>
        Public Shared Function plantilla(ByVal modo As DocumentMode, ByVal nombres As String()) As String
            guardarPlantillasDelPrograma()
            For Each nombre As String In nombres
                Dim texto As Object = accesoDatos.escalar("SELECT Contenido FROM plantillas WHERE Modo = @p0 AND Nombre = @p1", CInt(modo), nombre)
                If texto IsNot Nothing Then Return CStr(texto)
            Next
            Return Nothing
        End Function

        ''' <summary>Stores each model of carpetaDePlantillas not stored yet: Recibo as the receipt model, the rest as document models.</summary>
        Public Shared Sub guardarPlantillasDelPrograma()
            If Not Directory.Exists(carpetaDePlantillas) Then Return
            For Each archivo As String In Directory.GetFiles(carpetaDePlantillas, "*.html")
                Dim nombre As String = Path.GetFileNameWithoutExtension(archivo)
                accesoDatos.ejecutar("INSERT INTO plantillas (Modo, Nombre, Contenido) VALUES (@p0, @p1, @p2) ON CONFLICT (Modo, Nombre) DO NOTHING",
                                     CInt(If(nombre = "Recibo", DocumentMode.Template, DocumentMode.Reserved)), nombre, File.ReadAllText(archivo))
            Next
        End Sub

        ''' <summary>
        ''' Draws up a document of the loan the loan screen holds (or of the contract given) from
        ''' its template, writes it under the user's documents and opens it; returns its file. A
        ''' notice or legal act puts the loan in the state it starts; an act whose data was not
        ''' entered is not drawn up.
        ''' </summary>
        Public Function selectDoc(ByVal tipo As tipoDeDocumento, Optional ByVal contrato As loanBase.unContrato = Nothing, Optional ByVal monto As Decimal = 0D) As String
            Try
                Dim prestamo As prestamosDS.spPrestamosRow = If(contrato IsNot Nothing, contrato.PrestamoRow, PTent.ManageLoan.curPrestamoRow)
                Dim titulo As String, plantilla As String, detalle As String = ""
                If tipo = tipoDeDocumento.Contrato Then
                    Dim acto As TipoDeActo = CType(CInt(prestamo.TipoDeActo), TipoDeActo)
                    titulo = If(titulosDeContratos.ContainsKey(acto), titulosDeContratos(acto), Config.curConf.toPhrase(acto.ToString))
                    If titulosPersonalizados.ContainsKey(acto) Then titulo = Convert.ToString(downloadParametro(titulosPersonalizados(acto), titulo))
                    plantilla = acto.ToString
                    ' The loan keeps the act drawn up; a letter or custom document (past the editor's seven acts) is not stored as its act.
                    If acto <= TipoDeActo.PagaréSimple Then actualizarPrestamo(prestamo)
                Else
                    titulo = documentos(tipo)(0)
                    plantilla = documentos(tipo)(1)
                    Dim acto As actoLegalSet = actoDelDocumento(tipo)
                    If documentos(tipo)(1) = "ActoLegal" Then
                        If acto Is Nothing Then
                            Debug.debugg.handleMessage("La operación ha sido cancelada.")
                            Return Nothing
                        End If
                        detalle = acto.detalle
                    End If
                End If
                Dim archivo As String = escribirDocumento(prestamo, titulo, {If(tipo = tipoDeDocumento.Contrato, plantilla, tipo.ToString), If(tipo = tipoDeDocumento.Contrato, "Contrato", plantilla)},
                                                          detalle, contrato)
                If estadoDelDocumento.ContainsKey(tipo) Then modificarEstado(prestamo, estadoDelDocumento(tipo), CType(CInt(prestamo.Etapa), etapaDePrestamo))
                If tipo = tipoDeDocumento.NotificaciónDeEpoca OrElse tipo = tipoDeDocumento.Advertencia OrElse tipo = tipoDeDocumento.AlertaNotificacion Then
                    enviarPorEmail(prestamo, titulo, archivo)
                Else
                    abrir(archivo)
                End If
                Return archivo
            Finally
                PTent.creatingInforme = False
            End Try
        End Function

        ''' <summary>Sends the notice to the client's e-mail (the latest recorded) through prepareEmail, the company's mail account when it has one.</summary>
        Private Sub enviarPorEmail(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal titulo As String, ByVal archivo As String)
            Dim email As String = Convert.ToString(accesoDatos.escalar("SELECT EmailAddress FROM email WHERE EntidadID = @p0 AND EntidadTipo = @p1 AND EmailAddress <> '' ORDER BY EmailID DESC LIMIT 1",
                                                                       CInt(prestamo.ClienteID), Entidades.Clientes))
            If email = "" Then Throw New Exception("El cliente del Préstamo " & CStr(prestamo.PrestamoID) & " no tiene un correo registrado.")
            prepareEmail(New Debug.emailBlock With {.recipient = {email}, .subject = titulo & " - Préstamo " & CStr(prestamo.PrestamoID), .body = File.ReadAllText(archivo),
                                                    .empresa = Convert.ToString(downloadParametro(Parametros.NombreDeEmpresa, ""))})
            Debug.debugg.handleMessage("La " & titulo & " ha sido enviada a " & email & ".")
        End Sub

        ''' <summary>Text as HTML: only the markup characters are escaped (the documents are UTF-8).</summary>
        Friend Shared Function html(ByVal texto As String) As String
            Return If(texto, "").Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;")
        End Function

        ''' <summary>The data entered for a legal act (the act's dialog stores it on the main window).</summary>
        Private Function actoDelDocumento(ByVal tipo As tipoDeDocumento) As actoLegalSet
            Select Case tipo
                Case tipoDeDocumento.EmbargoEjecutivo : Return PTent.oEmbargoSet
                Case tipoDeDocumento.fijacionDeEdicto : Return PTent.oEdictoSet
                Case tipoDeDocumento.subasta : Return PTent.oSubastaSet
                Case tipoDeDocumento.fuerzaPublica : Return PTent.oFuerzaPublicaSet
                Case tipoDeDocumento.DacionEnPagoNotarial : Return PTent.oDacionEnPago
                Case tipoDeDocumento.OposiciónATransferencia
                    Return New actoLegalSet With {.Fecha = currentDate, .Descripcion = PTent.descripcionDeOposicion}
            End Select
            Return Nothing
        End Function

        ''' <summary>Draws up a lawsuit (simple or with the lawyer and notary) of the loan the loan screen holds.</summary>
        Public Function crearDemanda(ByVal tipo As tipoDeDocumento) As String
            Return selectDoc(tipo, Nothing, 0D)
        End Function

        ''' <summary>Letter certifying the loan's balance (saldo y paz when nothing is pending).</summary>
        Public Function CertificacionDeSaldo(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal ventana As TalteNo.frmPresTent) As String
            Dim archivo As String = escribirDocumento(prestamo, "Carta de Saldo y Paz", {"CartaDeSaldo"}, "", Nothing)
            abrir(archivo)
            Return archivo
        End Function

        ''' <summary>Fills the first model stored among those named with the loan's data and writes the document.</summary>
        Private Function escribirDocumento(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal titulo As String, ByVal plantillas As String(), ByVal detalle As String,
                                           ByVal contrato As loanBase.unContrato) As String
            Dim texto As String = plantilla(DocumentMode.Reserved, plantillas)
            If texto Is Nothing Then Throw New FileNotFoundException("No se encontró el modelo del documento " & titulo & " en Empresa › Documentos.")
            Dim prestamoID As String = CStr(prestamo.PrestamoID)
            ' What is left of the pending charges: less what was paid on account of them and forgiven.
            Dim q As New consulta
            Dim resto As String = restoDe(recibidoAl(q, "FALSE"))
            Dim hoy As String = q.p(currentDate)
            Dim cargos As DataTable = accesoDatos.llenar(New DataTable, "SELECT COALESCE(SUM" & resto & ", 0) AS pendiente, COALESCE(SUM(CASE WHEN v.Fecha < " & hoy & " THEN " & resto & " ELSE 0 END), 0) AS vencido, " &
                                                         "count(CASE WHEN v.Fecha < " & hoy & " AND v.TipoDeCuota = 12 THEN 1 END) AS cuotasVencidas FROM pagos_view v WHERE v.PrestamoID = " & q.p(prestamoID) &
                                                         " AND v.Estado NOT IN (" & q.p(estados.Cancelado) & ", " & q.p(estados.Inhabilitado) & ")", q.valores.ToArray)
            Dim nombre = Function(columna As String) If(prestamo.IsNull(columna), "", spEmpleadosTA.spEmpleadoNombre(CInt(prestamo(columna))))
            Dim testigo = Function(fila As RecursosHDS.spEmpleadosRow) If(fila Is Nothing, "", (Convert.ToString(fila.Nombres) & " " & Convert.ToString(fila.Apellidos)).Trim)
            Dim moneda = Function(valor As Object) FormatCurrency(If(IsDBNull(valor) OrElse valor Is Nothing, 0D, Convert.ToDecimal(valor)), 2)
            Dim campos As New Dictionary(Of String, String) From {
                {"Titulo", titulo}, {"Empresa", Convert.ToString(downloadParametro(Parametros.NombreDeEmpresa, ""))}, {"Fecha", currentDate.ToLongDateString},
                {"PrestamoID", prestamoID}, {"Cliente", spClientesTA.spClienteRetrieveNombre(CInt(prestamo.ClienteID))},
                {"Identificacion", Convert.ToString(accesoDatos.escalar("SELECT Identificacion FROM clientes WHERE ClienteID = @p0", CInt(prestamo.ClienteID)))},
                {"Direccion", Convert.ToString(accesoDatos.escalar("SELECT Direccion FROM clientes WHERE ClienteID = @p0", CInt(prestamo.ClienteID)))},
                {"CoDeudor", If(prestamo.IsNull("GaranteID"), "", spClientesTA.spClienteRetrieveNombre(CInt(prestamo.GaranteID)))},
                {"FechaPrestamo", If(prestamo.IsNull("Fecha"), "", CDate(prestamo.Fecha).ToLongDateString)}, {"Monto", moneda(prestamo.MontoAprobado)},
                {"Cuotas", Convert.ToString(prestamo.CantidadDeCuotas)}, {"MontoCuota", moneda(prestamo.MontoPorPagos)}, {"Interes", Convert.ToString(prestamo.Interes)},
                {"Pendiente", moneda(cargos.Rows(0)("pendiente"))}, {"Vencido", moneda(cargos.Rows(0)("vencido"))}, {"CuotasVencidas", Convert.ToString(cargos.Rows(0)("cuotasVencidas"))},
                {"Notario", nombre("NotarioID")}, {"Abogado", nombre("FirmaLegalID")}, {"Alguacil", nombre("AlguacilID")},
                {"Testigo1", If(contrato Is Nothing, "", testigo(contrato.curPrimerTestigo))}, {"Testigo2", If(contrato Is Nothing, "", testigo(contrato.curSegundoTestigo))}}
            For Each campo In campos
                texto = texto.Replace("{{" & campo.Key & "}}", html(campo.Value))
            Next
            texto = texto.Replace("{{Detalle}}", detalle)
            Dim archivo As String = Path.Combine(carpetaDeDocumentos("Documentos"), prestamoID & " " & titulo & ".html")
            File.WriteAllText(archivo, texto)
            Return archivo
        End Function
    End Class

    ''' <summary>The data entered for a legal act (embargo, edict, auction, public force, dación en pago).</summary>
    Public Class actoLegalSet
        Public Fecha As Date = Date.Today
        Public Lugar As String = ""
        Public Descripcion As String = ""
        Public Monto As Decimal

        ''' <summary>The act's data as lines of the document.</summary>
        Public Function detalle() As String
            Dim lineas As New List(Of String) From {"<p>Fecha: " & Fecha.ToLongDateString & "</p>"}
            If Lugar <> "" Then lineas.Add("<p>Lugar: " & loanDocuments.html(Lugar) & "</p>")
            If Descripcion <> "" Then lineas.Add("<p>Descripción: " & loanDocuments.html(Descripcion) & "</p>")
            If Monto <> 0 Then lineas.Add("<p>Monto: " & FormatCurrency(Monto, 2) & "</p>")
            Return String.Join(vbNewLine, lineas)
        End Function
    End Class

    Partial Public Class embargoSet
        Inherits actoLegalSet
    End Class
    Partial Public Class edictoSet
        Inherits actoLegalSet
    End Class
    Partial Public Class subastaSet
        Inherits actoLegalSet
    End Class
    Partial Public Class fuerzaPublicaSet
        Inherits actoLegalSet
    End Class
    Partial Public Class dacionEnPagoSet
        Inherits actoLegalSet
    End Class
End Namespace
