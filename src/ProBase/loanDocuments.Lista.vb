Imports CoreDB
Imports coreTypes

Namespace Global.ProBase
    Partial Public Class loanDocuments
        ''' <summary>The loan column each kind of list compares with the filter value.</summary>
        Private Shared ReadOnly columnaDeApartacion As New Dictionary(Of apartaciones, String) From {
            {apartaciones.estado, "Estado"}, {apartaciones.porEstado, "Estado"}, {apartaciones.VisiblesEnPrestamos, "Estado"},
            {apartaciones.etapa, "Etapa"}, {apartaciones.etapaDePrestamo, "Etapa"}, {apartaciones.CorrientesYaSaldados, "Etapa"},
            {apartaciones.Cliente, "ClienteID"}, {apartaciones.clienteID, "ClienteID"}, {apartaciones.Clientes, "ClienteID"},
            {apartaciones.centeredClientePrestamos, "ClienteID"}, {apartaciones.yes, "ClienteID"},
            {apartaciones.frecuencia, "FrecuenciaDePagos"}, {apartaciones.PrestamosDiarios, "FrecuenciaDePagos"},
            {apartaciones.monto, "MontoAprobado"}, {apartaciones.pagos, "MontoPorPagos"}, {apartaciones.termino, "Termino"},
            {apartaciones.terminoDePago, "Termino"}, {apartaciones.cuotas, "CantidadDeCuotas"},
            {apartaciones.FechaIncurrimiento, "Incurrimiento"}, {apartaciones.prestamos_incurrimiento, "Incurrimiento"},
            {apartaciones.tipoDePrestamo, "TipoDePrestamo"}, {apartaciones.garanteNombre, "GaranteID"},
            {apartaciones.oficina, "OficinaID"}, {apartaciones.Proximas, "OficinaID"}, {apartaciones.RepPrestamoPrestamos, "EmpleadoID"}}

        ''' <summary>The amount filters: the column and how it compares with the amount asked for.</summary>
        Private Shared ReadOnly comparacionDeApartacion As New Dictionary(Of apartaciones, String) From {
            {apartaciones.porIncobrables_menor, "MontoPrestamo <"}, {apartaciones.CostoLegal_mayor, "MontoPrestamo >"},
            {apartaciones.pendientesDeCobro_menor, "BalanceCorriente <"}, {apartaciones.pendientesDeCobro_mayor, "BalanceCorriente >"},
            {apartaciones.pendientesDeGarantia_menor, "MontoVencido <"}, {apartaciones.pendientesDeGarantia_mayor, "MontoVencido >"},
            {apartaciones.prestado, "MontoPrestamo >="}, {apartaciones.montoPrestado, "MontoPrestamo >"},
            {apartaciones.cuotas_mayor_que, "CantidadDeCuotas >"}, {apartaciones.cuotas_menor_que, "CantidadDeCuotas <"}}

        ''' <summary>The lists that ask which of a loan's charges are paid in, or fall due in, a month or a year.</summary>
        Private Shared ReadOnly periodoDeApartacion As New Dictionary(Of apartaciones, String) From {
            {apartaciones.mesDePago, "Estado = @p1 AND date_trunc('month', FechaSaldada) = date_trunc('month', @p0::timestamp)"},
            {apartaciones.añoDePago, "Estado = @p1 AND extract(year FROM FechaSaldada) = @p0"},
            {apartaciones.mesVencido, "Estado <> @p1 AND date_trunc('month', Fecha) = date_trunc('month', @p0::timestamp)"},
            {apartaciones.AñoVencido, "Estado <> @p1 AND extract(year FROM Fecha) = @p0"}}

        ''' <summary>
        ''' The loans a list shows, by the kind of list and its filter value: without a filter
        ''' (apartaciones.activos) the active loans. The signed-in role sees all loans as
        ''' administrator or director, otherwise those the employee manages. A specific search keeps
        ''' the table it was given. The counters are for the supervisors' group summary.
        ''' </summary>
        Public Function refilter(ByVal tabla As prestamosDS.spPrestamosDataTable, ByVal filtro As Object, ByVal tipo As apartaciones, Optional ByVal filtroDos As Object = 0,
                                 Optional ByRef prestamosCount As Integer = 0, Optional ByRef alDiaCount As Integer = 0, Optional ByRef promedioDias As Decimal = 0, Optional ByRef dias As Integer = 0) As prestamosDS.spPrestamosDataTable
            ' The list is built as a SQL condition on the prestamos table plus its values. Each
            ' value's place in valores is its number: the first one added becomes @p0, the next
            ' @p1. The role filter further down relies on that count.
            Dim condicion As String
            Dim valores As New List(Of Object)
            ' A specific search reloads the loans already in tabla by their codes, so the rows
            ' come back from the database again. For codes A and B the condition reads PrestamoID
            ' = ANY(@p0) with @p0 = {"A", "B"}. An empty table gives an empty array, and so no
            ' loans.
            If tipo = apartaciones.specificPrestamo Then
                condicion = "PrestamoID = ANY(@p0)"
                valores.Add((From fila In tabla Select CStr(fila.PrestamoID)).ToArray)
            ElseIf columnaDeApartacion.ContainsKey(tipo) Then
                ' Equality kinds, several of which share a column: clienteID with filter 57 gives
                ' ClienteID = @p0 with @p0 = 57. The filter goes through Convert.ToDecimal, so it
                ' must be numeric; a text that is not a number throws.
                condicion = columnaDeApartacion(tipo) & " = @p0"
                valores.Add(Convert.ToDecimal(filtro))
            ElseIf comparacionDeApartacion.ContainsKey(tipo) Then
                ' Each entry holds exactly one space between the column and the operator, and
                ' Replace turns that space into a NULL-safe comparison: "MontoVencido >" becomes
                ' COALESCE(MontoVencido, 0) > @p0. A loan with no value therefore counts as 0, so
                ' it passes a "less than" filter with a positive amount and fails a "greater than"
                ' one.
                condicion = "COALESCE(" & comparacionDeApartacion(tipo).Replace(" ", ", 0) ") & " @p0"
                valores.Add(Convert.ToDecimal(filtro))
            ElseIf periodoDeApartacion.ContainsKey(tipo) Then
                ' Period kinds pick loans by their charges in pagos_view. @p0 is the filter and
                ' @p1 the paid state. The month and year conditions compare with @p1 using = (paid
                ' in that period) or <> (due in it and still unpaid).
                condicion = "PrestamoID IN (SELECT PrestamoID FROM pagos_view WHERE " & periodoDeApartacion(tipo) & ")"
                ' Order matters: the filter must be added before estados.Cancelado so that it
                ' lands on @p0. A Date stays a Date for the month conditions, which cast it to
                ' timestamp. Anything else becomes a decimal, which the year conditions compare
                ' with extract(year …).
                valores.AddRange({If(TypeOf filtro Is Date, filtro, Convert.ToDecimal(filtro)), estados.Cancelado})
            Else
                Select Case tipo
                    Case apartaciones.Grupos
                        ' A group here is a portfolio: the loans linked to the CarteraID in
                        ' carteras_prestamos.
                        condicion = "PrestamoID IN (SELECT PrestamoID FROM carteras_prestamos WHERE CarteraID = @p0)"
                        valores.Add(Convert.ToInt32(filtro))
                    Case apartaciones.mes
                        ' Loans whose Fecha falls in the calendar month of the filter date,
                        ' whatever its day.
                        condicion = "date_trunc('month', Fecha) = date_trunc('month', @p0::timestamp)"
                        valores.Add(CDate(filtro))
                    Case apartaciones.cuotasPagadas
                        ' Counts each loan's installments in state Cancelado in cuotas. With
                        ' filter 3, only loans with exactly three paid installments remain.
                        condicion = "(SELECT count(*) FROM cuotas c WHERE c.PrestamoID = prestamos.PrestamoID AND c.Estado = @p1) = @p0"
                        valores.AddRange({Convert.ToInt32(filtro), estados.Cancelado})
                    Case apartaciones.PorcentajeDeCobro
                        ' The collected share is compared by cross-multiplying, so no division
                        ' happens. Collected 300 and balance 700 with filter 25 gives 30000 >=
                        ' 25000, and the loan is kept; with filter 40, 40000 > 30000, and it is
                        ' dropped. The second part leaves out loans with nothing collected and
                        ' nothing owed, which would otherwise pass as 0 >= 0.
                        condicion = "COALESCE(MontoCobrado, 0) * 100 >= @p0 * (COALESCE(MontoCobrado, 0) + COALESCE(BalanceCorriente, 0)) AND COALESCE(MontoCobrado, 0) + COALESCE(BalanceCorriente, 0) > 0"
                        valores.Add(Convert.ToDecimal(filtro))
                    Case apartaciones.vencidos, apartaciones.enTérmino
                        ' Both kinds take active loans: vencidos those whose FechaTermino is
                        ' before currentDate, enTérmino the rest. A loan with no FechaTermino
                        ' fails both comparisons in SQL and appears in neither list.
                        condicion = "Etapa = @p0 AND FechaTermino " & If(tipo = apartaciones.vencidos, "<", ">=") & " @p1"
                        valores.AddRange({etapaDePrestamo.Activo, currentDate})
                    Case apartaciones.prestamos_corrientes
                        ' Active loans with nothing overdue; a missing MontoVencido counts as
                        ' zero.
                        condicion = "Etapa = @p0 AND COALESCE(MontoVencido, 0) = 0"
                        valores.Add(etapaDePrestamo.Activo)
                    Case apartaciones.PrestamosSinCancelar
                        ' Every loan outside the three closed stages, whatever stage it is in.
                        condicion = "Etapa NOT IN (@p0, @p1, @p2)"
                        valores.AddRange({etapaDePrestamo.Saldado, etapaDePrestamo.Cancelado, etapaDePrestamo.CerradoPagado})
                    Case apartaciones.pendientes, apartaciones.confirmados, apartaciones.anulados, apartaciones.prestamos_castigados, apartaciones.prestamos_incobrables
                        ' The states behind each status list. The map is built on each call and is
                        ' read only for these five kinds.
                        Dim estadosDeLista As New Dictionary(Of apartaciones, estadoDePrestamo()) From {
                            {apartaciones.pendientes, {estadoDePrestamo.Solicitado, estadoDePrestamo.SolicitudDePrestamo}},
                            {apartaciones.confirmados, {estadoDePrestamo.Aprobado, estadoDePrestamo.PrestamoPorDesembolsar}},
                            {apartaciones.anulados, {estadoDePrestamo.Anulado}},
                            {apartaciones.prestamos_castigados, {estadoDePrestamo.RetiradoPerdido}},
                            {apartaciones.prestamos_incobrables, {estadoDePrestamo.RetiradoPerdiendo, estadoDePrestamo.RetiradoPorBancaRota}}}
                        condicion = "Estado = ANY(@p0)"
                        ' The enum values go as an Integer array, so ANY(@p0) compares Estado with
                        ' each of them.
                        valores.Add(estadosDeLista(tipo).Select(Function(e) CInt(e)).ToArray)
                    Case apartaciones.fechaDeDesembolso, apartaciones.fechaDeAprobación
                        condicion = "Fecha >= @p0 AND Fecha < @p1"
                        ' A range of whole days, from the start of the first date to before the
                        ' day after the second, so equal dates give that one day. These kinds need
                        ' filtroDos as a date as well as filtro.
                        valores.AddRange({CDate(filtro).Date, CDate(filtroDos).Date.AddDays(1)})
                    Case apartaciones.fechaDeCancelación
                        ' The same whole-day range, on the date the loan was settled.
                        condicion = "FechaSaldado >= @p0 AND FechaSaldado < @p1"
                        valores.AddRange({CDate(filtro).Date, CDate(filtroDos).Date.AddDays(1)})
                    Case apartaciones.enColeccion, apartaciones.enLegal
                        ' enColeccion and enLegal give the same list: loans in the Legal stage.
                        condicion = "Etapa = @p0"
                        valores.Add(etapaDePrestamo.Legal)
                    Case apartaciones.conGarante
                        condicion = "GaranteID IS NOT NULL"
                    Case apartaciones.porCobrar
                        ' Active loans whose collected amount is still zero or missing.
                        condicion = "Etapa = @p0 AND COALESCE(MontoCobrado, 0) = 0"
                        valores.Add(etapaDePrestamo.Activo)
                    Case apartaciones.Todas, apartaciones.Todos
                        ' No condition of its own: every loan, subject only to the role filter
                        ' below.
                        condicion = "TRUE"
                    Case Else
                        ' Any other kind, activos among them, lists the active loans.
                        condicion = "Etapa = @p0"
                        valores.Add(etapaDePrestamo.Activo)
                End Select
            End If
            ' The role filter is added after the list's own condition, so its parameter takes the
            ' next free number.
            Dim cargo As RecursoRol = PTent.oConfig.curEmpleadoCargo
            If cargo <> RecursoRol.Administrador AndAlso cargo <> RecursoRol.Director Then
                ' valores.Count is the number the employee ID will get: after one filter value it
                ' is @p1, and after none (conGarante, Todas) it is @p0. One placeholder serves
                ' both columns, so a loan the employee either manages or is executive of is kept.
                condicion &= " AND (EmpleadoID = @p" & valores.Count & " OR EjecutivoID = @p" & valores.Count & ")"
                valores.Add(PTent.oConfig.curEmpleadoID)
            End If
            ' Only the built condition decides the rows; the tabla passed in is read only by a
            ' specific search. Rows come ordered by Fecha, then PrestamoID.
            Dim prestamos As prestamosDS.spPrestamosDataTable = accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos WHERE " & condicion & " ORDER BY Fecha, PrestamoID", valores.ToArray)
            ' prestamosCount is the number of loans found. alDiaCount counts those with
            ' MontoVencido zero or missing, the same rule the prestamos_corrientes list uses.
            prestamosCount = prestamos.Count
            alDiaCount = (From fila In prestamos Where fila.IsNull("MontoVencido") OrElse fila.MontoVencido = 0).Count
            ' promedioDias and dias are always returned as 0.
            promedioDias = 0 : dias = 0
            Return prestamos
        End Function

        ''' <summary>
        ''' Lists the loans as icons named by their code (overdue ones in red, settled ones grey) and
        ''' adds up the figures of the totals line as calcularSaldo (Info Corriente) works them out at
        ''' today's date: lent; what is owed, current and overdue (and over 90 and 180 days) of the
        ''' installments, and their capital, less what was forgiven and paid on account of them; what
        ''' the installments collected, payments on account included (cobrado), and the fees (moras),
        ''' costs (gastosPagados) and insurance and taxes (cargosAlDia) collected; the costs owed
        ''' (gastosPendiente) and the overdue shares.
        ''' </summary>
        Public Sub renderFill(ByVal lista As ListView, ByVal tabla As prestamosDS.spPrestamosDataTable, ByRef alDia As Integer, ByRef vencidos As Integer, ByRef saldados As Integer,
                              ByRef moras As Decimal, ByRef totalPendiente As Decimal, ByRef saldo As Decimal, ByRef cobrado As Decimal, ByRef recordcount As Integer,
                              ByRef gastosPagados As Decimal, ByRef totalCorriente As Decimal, ByRef atrasado As Decimal, ByRef atrasado90 As Decimal, ByRef cargosAlDia As Decimal,
                              ByRef capitalAtrasado90 As Decimal, ByRef capitalAtrasado180 As Decimal, ByRef gastosPendiente As Decimal, ByRef capitalPendiente As Decimal,
                              ByRef porcentaje90 As Decimal, ByRef porcentaje180 As Decimal, ByVal columna As ColumnHeader,
                              ByRef curCapitalAtrasado90 As Decimal, ByRef curCapitalAtrasado180 As Decimal, ByRef curCapitalPendiente As Decimal)
            ' One reading of currentDate sets every cut-off of the query (today, 90 and 180 days
            ' back), so the three overdue brackets agree with each other.
            Dim hoy As Date = currentDate
            ' Parameters are positional and must stay in this order: @p0 the loan codes, @p1
            ' Cancelado, @p2 to @p4 the cut-offs, @p5 the counted state of payments on account,
            ' @p6 Inhabilitado (left out), and @p7 to @p11 the kinds of charge. For each unpaid
            ' charge, abonado is what payments on account brought, resto is what is left, and
            ' capital is what is left of the principal, with interest paid first. Monto 120,
            ' Principal 100 and abonado 30 give resto 90 and capital 100 - (30 - 20) = 90.
            ' Payments on account of voided late fees come in as paid rows.
            Dim cuotas As DataTable = accesoDatos.llenar(New DataTable,
                "WITH v AS (SELECT v.*, CASE WHEN v.Estado = @p1 THEN 0 ELSE COALESCE((SELECT SUM(a.Abono) FROM abonos a WHERE " & loanBase.Cobros.abonosDeSQL & " AND a.Estado = @p5), 0) END AS abonado " &
                "FROM pagos_view v WHERE v.PrestamoID = ANY(@p0) AND v.Estado <> @p6), " &
                "c AS (SELECT PrestamoID, TipoDeCuota, TipoDeCuota = @p7 AS cuota, Estado <> @p1 AS pendiente, Fecha, Monto - COALESCE(Descuento, 0) - abonado AS resto, " &
                "Principal - GREATEST(abonado - Monto + Principal, 0) AS capital, CASE WHEN Estado = @p1 THEN Monto - COALESCE(Descuento, 0) ELSE abonado END AS pagado FROM v " &
                "UNION ALL SELECT PrestamoID, TipoDeCuota, false, false, Fecha, 0, 0, Abono FROM (" & loanBase.Cobros.abonosDeMorasAnuladasSQL & ") r WHERE PrestamoID = ANY(@p0)) " &
                "SELECT PrestamoID, " &
                "SUM(CASE WHEN cuota AND pendiente THEN resto ELSE 0 END) AS pendiente, " &
                "SUM(CASE WHEN cuota AND pendiente THEN capital ELSE 0 END) AS capitalPendiente, " &
                "SUM(CASE WHEN cuota THEN pagado ELSE 0 END) AS cobrado, " &
                "SUM(CASE WHEN TipoDeCuota = @p8 THEN pagado ELSE 0 END) AS moras, " &
                "SUM(CASE WHEN TipoDeCuota = @p9 THEN pagado ELSE 0 END) AS gastosPagados, " &
                "SUM(CASE WHEN TipoDeCuota IN (@p10, @p11) THEN pagado ELSE 0 END) AS cargosAlDia, " &
                "SUM(CASE WHEN TipoDeCuota = @p9 AND pendiente THEN resto ELSE 0 END) AS gastosPendiente, " &
                "SUM(CASE WHEN cuota AND pendiente AND Fecha < @p2 THEN resto ELSE 0 END) AS atrasado, " &
                "SUM(CASE WHEN cuota AND pendiente AND Fecha < @p3 THEN resto ELSE 0 END) AS atrasado90, " &
                "SUM(CASE WHEN cuota AND pendiente AND Fecha < @p3 THEN capital ELSE 0 END) AS capital90, " &
                "SUM(CASE WHEN cuota AND pendiente AND Fecha < @p4 THEN capital ELSE 0 END) AS capital180 " &
                "FROM c GROUP BY PrestamoID",
                (From fila In tabla Select CStr(fila.PrestamoID)).ToArray, estados.Cancelado, hoy, hoy.AddDays(-90), hoy.AddDays(-180), estados.Adelantada, estados.Inhabilitado,
                TipoDeCobro.pagoACuota, TipoDeCobro.PagoAMora, TipoDeCobro.Gastos, TipoDeCobro.pagoASeguro, TipoDeCobro.PagosAImpuestosACuotas)
            ' Sums by loan code. A loan with no charges in the query has no entry here.
            Dim sumasPorPrestamo As Dictionary(Of String, DataRow) = cuotas.Rows.Cast(Of DataRow).ToDictionary(Function(f) CStr(f("PrestamoID")))
            ' Painting is suspended while the items are added; EndUpdate below restores it.
            lista.BeginUpdate()
            For Each prestamo As prestamosDS.spPrestamosRow In tabla
                Dim sumas As DataRow = Nothing
                ' When the loan has no sums, sumas stays Nothing and cifra gives 0 for every
                ' figure.
                sumasPorPrestamo.TryGetValue(CStr(prestamo.PrestamoID), sumas)
                Dim cifra = Function(nombre As String) If(sumas Is Nothing, 0D, Convert.ToDecimal(sumas(nombre)))
                Dim item As ListViewItem = lista.Items.Add(CStr(prestamo.PrestamoID))
                ' A loan is counted once. It is settled (grey) when it has charges and nothing
                ' pending; otherwise overdue (red) when anything was due before today; otherwise
                ' current. A loan with no charges at all counts as current, not settled.
                If cifra("pendiente") = 0 AndAlso sumas IsNot Nothing Then
                    saldados += 1
                    item.ForeColor = Color.Gray
                ElseIf cifra("atrasado") > 0 Then
                    vencidos += 1
                    item.ForeColor = Color.Red
                Else
                    alDia += 1
                End If
                ' The counters and totals are only added to here, never reset, so the caller must
                ' zero them before a fresh list or they build up across calls.
                recordcount += 1
                ' saldo adds the amount lent; a missing MontoPrestamo adds 0.
                saldo += If(prestamo.IsNull("MontoPrestamo"), 0D, CDec(prestamo.MontoPrestamo))
                moras += cifra("moras")
                totalPendiente += cifra("pendiente")
                cobrado += cifra("cobrado")
                gastosPagados += cifra("gastosPagados")
                cargosAlDia += cifra("cargosAlDia")
                gastosPendiente += cifra("gastosPendiente")
                ' The current part is what is pending but not yet due: 500 pending with 200
                ' overdue adds 300.
                totalCorriente += cifra("pendiente") - cifra("atrasado")
                atrasado += cifra("atrasado")
                atrasado90 += cifra("atrasado90")
                capitalAtrasado90 += cifra("capital90")
                capitalAtrasado180 += cifra("capital180")
                capitalPendiente += cifra("capitalPendiente")
            Next
            lista.EndUpdate()
            ' The cur… copies receive the same totals as their counterparts.
            curCapitalPendiente = capitalPendiente
            curCapitalAtrasado90 = capitalAtrasado90
            curCapitalAtrasado180 = capitalAtrasado180
            ' Shares of pending capital overdue by more than 90 and 180 days: 250 of 1000 gives
            ' 25. With no pending capital the division is skipped, and both percentages keep the
            ' values the caller passed.
            If capitalPendiente > 0 Then
                porcentaje90 = capitalAtrasado90 / capitalPendiente * 100
                porcentaje180 = capitalAtrasado180 / capitalPendiente * 100
            End If
        End Sub

        ''' <summary>
        ''' Looks for what the loan search asks: by an identification format (its number, dashes and spaces
        ''' aside), by a client's names, number or birth date, or by a loan's code, plate or receipt. Returns
        ''' {1, the client} for one client, {count, the clients} for several, {-1, the loans} for loans
        ''' and {0, Nothing} when nothing is found.
        ''' </summary>
        Public Function buscarCliente(ByVal campo As Object, ByVal texto As String, ByVal esFormatoDeID As Boolean) As Object()
            ' condicion selects clients and prestamos selects loans. Each path sets only one of
            ' them, and whichever is set picks the query below.
            Dim condicion As String = Nothing
            ' The search value is the trimmed text, replaced by a Date or an Integer where the
            ' field needs one.
            Dim valor As Object = texto.Trim
            Dim prestamos As String = Nothing
            If esFormatoDeID Then
                ' Dashes and spaces are dropped on both sides, so 001-234 5 matches 0012345. @p1
                ' is campo, the identification format, passed as the second value of the clients
                ' query.
                condicion = "IDFormatID = @p1 AND regexp_replace(Identificacion, '[- ]', '', 'g') = regexp_replace(@p0, '[- ]', '', 'g')"
            Else
                Select Case CStr(campo)
                    ' ILIKE matches the text anywhere in the field, ignoring case. A % or _ typed
                    ' in the text acts as a wildcard.
                    Case "Nombres" : condicion = "Nombres ILIKE '%' || @p0 || '%'"
                    Case "Apellidos" : condicion = "Apellidos ILIKE '%' || @p0 || '%'"
                    ' Searching the joined names lets a text that spans first and last names
                    ' match.
                    Case "Nombre Completo" : condicion = "(Nombres || ' ' || Apellidos) ILIKE '%' || @p0 || '%'"
                    ' CDate throws when the text is not a date.
                    Case "Fecha De Nacimiento" : condicion = "FechaDeNacimiento = @p0" : valor = CDate(valor).Date
                    Case "Préstamo" : prestamos = "PrestamoID = @p0"
                    Case "Placa" : prestamos = "Placa = @p0"
                    ' Receipt searches find the loans that have a charge with that receipt in
                    ' pagos_view. Final de Recibo matches receipts ending with the text.
                    Case "Número de Recibo" : prestamos = "PrestamoID IN (SELECT PrestamoID FROM pagos_view WHERE Recibo = @p0)"
                    Case "Final de Recibo" : prestamos = "PrestamoID IN (SELECT PrestamoID FROM pagos_view WHERE Recibo LIKE '%' || @p0)"
                    Case Else
                        ' "Número de <cliente>"; no alias is kept, so Alias/Apodo finds nothing.
                        Dim numero As Integer
                        ' Any other field must read "Número de …" and come with an integer text.
                        ' Otherwise the search ends as not found, without running a query.
                        If Not CStr(campo).StartsWith("Número de ") OrElse Not Integer.TryParse(valor, numero) Then Return {0, Nothing}
                        condicion = "ClienteID = @p0" : valor = numero
                End Select
            End If
            If prestamos IsNot Nothing Then
                ' Loan searches take only valor, as @p0, and return -1 as the flag, so callers
                ' tell loans from clients by the sign.
                Dim encontrados As prestamosDS.spPrestamosDataTable = accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos WHERE " & prestamos & " ORDER BY Fecha", valor)
                Return If(encontrados.Count = 0, {0, Nothing}, {-1, encontrados})
            End If
            ' campo always goes as @p1, though only the identification-format condition uses it.
            Dim clientes As ClientesDS.spClientesDataTable = accesoDatos.llenar(New ClientesDS.spClientesDataTable, "SELECT * FROM clientes WHERE " & condicion & " ORDER BY Nombres, Apellidos", valor, campo)
            ' One client comes back as its row, several as the table with their count, and none as
            ' {0, Nothing}.
            If clientes.Count = 1 Then Return {1, clientes(0)}
            Return {clientes.Count, If(clientes.Count = 0, Nothing, clientes)}
        End Function

        ''' <summary>A loan's balances at a date, as the loan engine works them out.</summary>
        Public Function calcularSaldo(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal fecha As Date, ByVal soloCuotas As Boolean, ByVal conCargos As Boolean,
                                      ByVal saldos As loanBase.Saldos, ByVal actualizar As Boolean) As Decimal
            ' The work is done by oLoans; this only passes the arguments on.
            Return oLoans.calcularSaldo(prestamo, fecha, soloCuotas, conCargos, saldos, actualizar)
        End Function

        ''' <summary>Brings a loan's stored balances up to a date, as the loan engine works them out: what is owed, what is overdue and what was collected.</summary>
        Public Sub actualizarCuota(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal fecha As Date)
            ' Recomputes with soloCuotas False and conCargos True into a throwaway Saldos.
            ' actualizar is True so the result is stored; the returned balance is dropped.
            calcularSaldo(prestamo, fecha, False, True, New loanBase.Saldos, True)
        End Sub
    End Class
End Namespace
