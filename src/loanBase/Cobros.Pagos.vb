Imports System.IO
Imports System.Net
Imports CoreDB
Imports coreTypes

Namespace Global.loanBase
    Partial Public Class Cobros
        ''' <summary>The table, key column and amount column of each kind of charge (TipoDeCuota of pagos_view).</summary>
        Private Shared ReadOnly tablaDeCargo As New Dictionary(Of TipoDeCobro, String()) From {
            {TipoDeCobro.pagoACuota, {"cuotas", "CuotaID"}}, {TipoDeCobro.PagoAMora, {"moras", "MoraID"}},
            {TipoDeCobro.pagoASeguro, {"seguros_pagos", "SeguroPagoID"}}, {TipoDeCobro.Gastos, {"costos_legales", "CostosLegalesID"}},
            {TipoDeCobro.PagosAImpuestosACuotas, {"impuestos", "ImpuestoID"}}}

        ''' <summary>The abonos kind the installment list reads for each kind of charge.</summary>
        Private Shared ReadOnly tipoDeAbono As New Dictionary(Of TipoDeCobro, tipoDeCuotas) From {
            {TipoDeCobro.pagoACuota, tipoDeCuotas.PagoACuota}, {TipoDeCobro.PagoAMora, tipoDeCuotas.PagoAMora},
            {TipoDeCobro.pagoASeguro, tipoDeCuotas.PagoADeducidosIDs}, {TipoDeCobro.Gastos, tipoDeCuotas.PagoACostosIDs},
            {TipoDeCobro.PagosAImpuestosACuotas, tipoDeCuotas.PagoADeducidosIDs}}

        ''' <summary>The abonos (alias a) made on a charge of pagos_view (alias v): its id and the kind tipoDeAbono gives its TipoDeCuota.</summary>
        Friend Shared ReadOnly abonosDeSQL As String = "a.CuotaID = v.PagoID AND a.TipoDeAbono = CASE v.TipoDeCuota" &
            String.Concat(From t In tipoDeAbono Select " WHEN " & CInt(t.Key) & " THEN " & CInt(t.Value)) & " END"

        ''' <summary>
        ''' The abonos that count made on late fees removed since (Eliminar Mora, Estado 5), which pagos_view leaves out: what
        ''' was paid on them stays collected, as a late fee (TipoDeCuota 13) of the fee's loan (PrestamoID, PagoID, Fecha).
        ''' </summary>
        Friend Shared ReadOnly abonosDeMorasAnuladasSQL As String = "SELECT m.PrestamoID, m.MoraID AS PagoID, m.Fecha, " & CInt(TipoDeCobro.PagoAMora) & " AS TipoDeCuota, a.Recibo, a.FechaTransaccion, a.Abono " &
            "FROM abonos a JOIN moras m ON m.MoraID = a.CuotaID AND a.TipoDeAbono = " & CInt(tipoDeCuotas.PagoAMora) & " WHERE m.Estado = " & CInt(estados.Anulado) & " AND a.Estado = " & CInt(estados.Adelantada)

        ''' <summary>What is left of a charge of pagos_view (alias v) after its discount and its abonos that count (@p1 = estados.Adelantada).</summary>
        Private Shared ReadOnly restoSQL As String = "v.Monto - COALESCE(v.Descuento, 0) - COALESCE((SELECT SUM(a.Abono) FROM abonos a WHERE " & abonosDeSQL & " AND a.Estado = @p1), 0)"

        ''' <summary>What each kind of charge is called on the payment form and the receipt.</summary>
        Private Shared ReadOnly nombreDeCargo As New Dictionary(Of TipoDeCobro, String) From {
            {TipoDeCobro.pagoACuota, "Cuota"}, {TipoDeCobro.PagoAMora, "Mora"}, {TipoDeCobro.pagoASeguro, "Seguro"},
            {TipoDeCobro.Gastos, "Gasto/Cargo"}, {TipoDeCobro.PagosAImpuestosACuotas, "Impuesto"}, {TipoDeCobro.Ninguna, "Otros Ingresos"}}

        Public Shared Function concepto(ByVal tipo As TipoDeCobro) As String
            Return If(nombreDeCargo.ContainsKey(tipo), nombreDeCargo(tipo), Config.curConf.toPhrase(tipo.ToString))
        End Function

        Public ReadOnly Property oLoans As loanManager

        Public Sub New(ByVal loans As loanManager)
            oLoans = loans
        End Sub

        ''' <summary>
        ''' The charges of a loan still to be paid, in the order a payment settles them: by due date,
        ''' and on one date costs, late fees, insurance and taxes before the installment. resto is what
        ''' is left of each after its discount and the abonos made on it.
        ''' </summary>
        Public Function pendientes(ByVal prestamoID As String) As DataTable
            Return accesoDatos.llenar(New DataTable,
                "SELECT v.PagoID, v.TipoDeCuota, v.Numero, v.Fecha, v.Monto, v.Principal, " &
                restoSQL & " AS resto " &
                "FROM pagos_view v WHERE v.PrestamoID = @p0 AND v.Estado NOT IN (@p2, @p3) " &
                "ORDER BY v.Fecha, CASE v.TipoDeCuota WHEN 8 THEN 0 WHEN 13 THEN 1 WHEN 14 THEN 2 WHEN 15 THEN 3 ELSE 4 END, v.Numero, v.PagoID",
                prestamoID, estados.Adelantada, estados.Cancelado, estados.Inhabilitado)
        End Function

        ''' <summary>
        ''' Applies a payment to the loan's pending charges in the order of pendientes: each charge it
        ''' covers is marked paid (Cancelado) with the receipt's number and date, the one it reaches in
        ''' part gets an abono. Every charge touched becomes a line of the receipt; on an installment the
        ''' interest is paid before the capital and the interest paid is the line's Ingreso, on other
        ''' charges the whole line is income. Given a kind and number (soloTipo, soloNumero), only that
        ''' charge is paid. Returns what was left over after every charge was paid.
        ''' </summary>
        Public Function aplicarPago(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal monto As Decimal, ByVal fecha As Date, ByVal recibo As String,
                                    ByVal empleadoID As Integer, Optional ByVal formaDeCobro As Integer = 0, Optional ByVal soloTipo As Integer? = Nothing, Optional ByVal soloNumero As Integer = 0) As Decimal
            Dim resto As Decimal = monto
            For Each cargo As DataRow In pendientes(CStr(prestamo.PrestamoID)).Rows
                If resto <= 0 Then Exit For
                Dim tipo As TipoDeCobro = CType(CInt(cargo("TipoDeCuota")), TipoDeCobro)
                If soloTipo.HasValue AndAlso (tipo <> soloTipo.Value OrElse CInt(cargo("Numero")) <> soloNumero) Then Continue For
                Dim debe As Decimal = Convert.ToDecimal(cargo("resto"))
                If debe <= 0 OrElse Not tablaDeCargo.ContainsKey(tipo) Then Continue For
                Dim pago As Decimal = Math.Min(resto, debe)
                Dim ingreso As Decimal = pago
                If tipo = TipoDeCobro.pagoACuota Then
                    ' What is left of the installment's interest: the part of the total above its capital not yet paid.
                    Dim interesPendiente As Decimal = Math.Max(0D, debe - Convert.ToDecimal(cargo("Principal")))
                    ingreso = Math.Min(pago, interesPendiente)
                End If
                If pago = debe Then
                    accesoDatos.ejecutar("UPDATE " & tablaDeCargo(tipo)(0) & " SET Estado = @p1, FechaSaldada = @p2, Recibo = @p3 WHERE " & tablaDeCargo(tipo)(1) & " = @p0",
                                         cargo("PagoID"), estados.Cancelado, fecha, recibo)
                Else
                    accesoDatos.ejecutar("INSERT INTO abonos (CuotaID, TipoDeAbono, Abono, Estado, FechaTransaccion, Recibo) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                         cargo("PagoID"), tipoDeAbono(tipo), pago, estados.Adelantada, fecha, recibo)
                End If
                accesoDatos.ejecutar("INSERT INTO recibos (Recibo, PrestamoID, CuotaID, CuotaNumero, Monto, Ingreso, OficinaID, CobradoPorEID, EmpleadoID, Estado, FormaDeCobro, TipoDeCobro, Fecha, FechaRegistrado) " &
                                     "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p7, @p8, @p9, @p10, @p11, now())",
                                     recibo, CStr(prestamo.PrestamoID), cargo("PagoID"), cargo("Numero"), pago, ingreso, If(prestamo.IsNull("OficinaID"), Nothing, prestamo.OficinaID),
                                     empleadoID, estados.Cancelado, formaDeCobro, tipo, fecha)
                resto -= pago
            Next
            If resto < monto Then accesoDatos.ejecutar("UPDATE prestamos SET ultimoPago = GREATEST(ultimoPago, @p1) WHERE PrestamoID = @p0", CStr(prestamo.PrestamoID), fecha)
            Return resto
        End Function

        ''' <summary>Records an income outside the loans (Otros Ingresos) as a receipt of one line.</summary>
        Public Sub registrarOtroIngreso(ByVal concepto As String, ByVal monto As Decimal, ByVal fecha As Date, ByVal recibo As String, ByVal empleadoID As Integer, ByVal oficinaID As Object)
            accesoDatos.ejecutar("INSERT INTO recibos (Recibo, Monto, Ingreso, OficinaID, CobradoPorEID, EmpleadoID, Estado, TipoDeCobro, Fecha, FechaRegistrado, Concepto) " &
                                 "VALUES (@p0, @p1, @p1, @p2, @p3, @p3, @p4, @p5, @p6, now(), @p7)",
                                 recibo, monto, oficinaID, empleadoID, estados.Cancelado, TipoDeCobro.Ninguna, fecha, concepto)
        End Sub

        ''' <summary>
        ''' Annuls a receipt: its lines become annulled (Inhabilitado), its abonos too, and each charge it
        ''' paid in full is pending again. Returns how many lines it had.
        ''' </summary>
        Public Function anularRecibo(ByVal recibo As String) As Integer
            Dim lineas As DataTable = accesoDatos.llenar(New DataTable, "SELECT CuotaID, TipoDeCobro FROM recibos WHERE Recibo = @p0 AND Estado = @p1", recibo, estados.Cancelado)
            For Each linea As DataRow In lineas.Rows
                Dim tipo As TipoDeCobro = CType(CInt(linea("TipoDeCobro")), TipoDeCobro)
                If tablaDeCargo.ContainsKey(tipo) Then
                    accesoDatos.ejecutar("UPDATE " & tablaDeCargo(tipo)(0) & " SET Estado = @p1, FechaSaldada = NULL, Recibo = NULL WHERE " & tablaDeCargo(tipo)(1) & " = @p0 AND Recibo = @p2",
                                         linea("CuotaID"), estados.Adelantada, recibo)
                End If
            Next
            accesoDatos.ejecutar("UPDATE abonos SET Estado = @p1 WHERE Recibo = @p0", recibo, estados.Inhabilitado)
            accesoDatos.ejecutar("UPDATE recibos SET Estado = @p1 WHERE Recibo = @p0", recibo, estados.Inhabilitado)
            Return lineas.Rows.Count
        End Function

        ''' <summary>
        ''' Applies a receipt again as it was recorded: its lines and abonos count again, and each charge
        ''' it paid in full that is still pending (a line with no abono of the receipt, or a charge its abonos
        ''' now cover, as one a restructuring closed at its payments on account) is paid with it, at the
        ''' receipt's date; a charge removed or paid by another receipt since is left alone. The lines are
        ''' read before anything is written, pagos_view before recibos, the order in which the schema update
        ''' (updateDBVersion, run at sign-in beside the re-processing) replaces the one and alters the other.
        ''' </summary>
        Public Function restablecerRecibo(ByVal recibo As String, ByVal estado As Integer) As Integer
            Dim lineas As DataTable = accesoDatos.llenar(New DataTable,
                "SELECT r.CuotaID, r.TipoDeCobro, r.Fecha, EXISTS (SELECT 1 FROM abonos a WHERE a.Recibo = r.Recibo AND " & abonosDeSQL & ") AS abono, " &
                "CASE WHEN v.Estado NOT IN (@p2, @p3) THEN " & restoSQL & " - COALESCE((SELECT SUM(a.Abono) FROM abonos a WHERE a.Recibo = r.Recibo AND " & abonosDeSQL & " AND a.Estado <> @p1), 0) END AS resto " &
                "FROM pagos_view v RIGHT JOIN recibos r ON v.PagoID = r.CuotaID AND v.TipoDeCuota = r.TipoDeCobro WHERE r.Recibo = @p0",
                recibo, estados.Adelantada, estados.Cancelado, estados.Inhabilitado)
            accesoDatos.ejecutar("UPDATE abonos SET Estado = @p1 WHERE Recibo = @p0", recibo, estados.Adelantada)
            For Each linea As DataRow In lineas.Rows
                Dim tipo As TipoDeCobro = CType(CInt(linea("TipoDeCobro")), TipoDeCobro)
                If Not IsDBNull(linea("resto")) AndAlso (Not CBool(linea("abono")) OrElse Convert.ToDecimal(linea("resto")) <= 0) AndAlso tablaDeCargo.ContainsKey(tipo) Then
                    accesoDatos.ejecutar("UPDATE " & tablaDeCargo(tipo)(0) & " SET Estado = @p1, FechaSaldada = @p2, Recibo = @p3 WHERE " & tablaDeCargo(tipo)(1) & " = @p0",
                                         linea("CuotaID"), estados.Cancelado, linea("Fecha"), recibo)
                End If
            Next
            accesoDatos.ejecutar("UPDATE recibos SET Estado = @p1 WHERE Recibo = @p0", recibo, estado)
            Return lineas.Rows.Count
        End Function

        ''' <summary>
        ''' Writes the receipt as a page under the user's documents (Recibos) and opens it: the loan, the
        ''' client, the date and each charge paid with its capital and interest. nuevoRecibo prints it as
        ''' issued, any other kind marks it as a copy. Returns the file written.
        ''' </summary>
        Public Function printRecibo(ByVal recibo As String, ByVal clase As claseDeRecibo, ByVal contenido As claseDeRecibo) As String
            Dim lineas As DataTable = accesoDatos.llenar(New DataTable,
                "SELECT r.*, TRIM(c.Nombres || ' ' || c.Apellidos) AS Cliente FROM recibos r LEFT JOIN prestamos p ON p.PrestamoID = r.PrestamoID " &
                "LEFT JOIN clientes c ON c.ClienteID = p.ClienteID WHERE r.Recibo = @p0 ORDER BY r.Fecha, r.CuotaNumero", recibo)
            If lineas.Rows.Count = 0 Then Throw New Exception("No existe el recibo " & recibo & ".")
            Dim primera As DataRow = lineas.Rows(0)
            Dim texto = Function(valor As Object) WebUtility.HtmlEncode(Convert.ToString(valor))
            Dim html As New Text.StringBuilder
            Dim total As Decimal = 0
            For Each linea As DataRow In lineas.Rows
                Dim monto As Decimal = Convert.ToDecimal(linea("Monto"))
                Dim ingreso As Decimal = If(IsDBNull(linea("Ingreso")), 0D, Convert.ToDecimal(linea("Ingreso")))
                html.Append("<tr><td>" & texto(If(IsDBNull(linea("Concepto")), concepto(CType(CInt(linea("TipoDeCobro")), TipoDeCobro)), linea("Concepto"))) & "</td><td>" & texto(linea("CuotaNumero")) &
                            "</td><td>" & texto(FormatCurrency(monto - ingreso, 2)) & "</td><td>" & texto(FormatCurrency(ingreso, 2)) & "</td><td>" & texto(FormatCurrency(monto, 2)) & "</td></tr>")
                total += monto
            Next
            ' The receipt model of Empresa › Recibos (Plantillas/Recibo.html until edited).
            Dim modelo As String = ProBase.loanDocuments.plantilla(DocumentMode.Template, {"Recibo"})
            If modelo Is Nothing Then Throw New FileNotFoundException("No se encontró el modelo Recibo en Empresa › Recibos.")
            html = New Text.StringBuilder(modelo.Replace("{{Recibo}}", texto(recibo)).Replace("{{Copia}}", If(clase = claseDeRecibo.nuevoRecibo, "", " (copia)")).
                Replace("{{Anulado}}", If(CInt(primera("Estado")) = estados.Inhabilitado, "<h3>ANULADO</h3>", "")).Replace("{{PrestamoID}}", texto(primera("PrestamoID"))).Replace("{{Cliente}}", texto(primera("Cliente"))).
                Replace("{{Fecha}}", texto(CDate(primera("Fecha")).ToShortDateString)).Replace("{{Total}}", texto(FormatCurrency(total, 2))).Replace("{{Lineas}}", html.ToString))
            Dim archivo As String = Path.Combine(ProBase.loanDocuments.carpetaDeDocumentos("Recibos"),
                                                 "Recibo-" & String.Concat(recibo.Split(Path.GetInvalidFileNameChars)) & If(clase = claseDeRecibo.nuevoRecibo, "", "-copia") & ".html")
            File.WriteAllText(archivo, html.ToString)
            Try
                Process.Start("Explorer.exe", """" & archivo & """")
            Catch ex As Exception
                ' No program to open pages with: the receipt stays written in its folder.
                Debug.debugg.debugLog(ex, False, archivo)
            End Try
            Return archivo
        End Function
    End Class
End Namespace
