Imports CoreDB
Imports coreTypes

Namespace Global.loanBase
    Partial Public Class loanManager
        ''' <summary>
        ''' Works out a loan's balances at a date into saldos from its installments and other charges (disabled ones, Inhabilitado, aside):
        ''' paid (Cancelado) ones, less what was forgiven of them (Descuento), and the abonos on the others
        ''' are collected (on an installment the interest before the capital, as aplicarPago takes them), as are those on a removed late fee,
        ''' what is left of unpaid ones due before the date is overdue. Returns the current debt: the
        ''' capital still owed plus the overdue interest and charges. With actualizar the loan's stored
        ''' balances take these figures: BalanceCorriente the current debt, MontoVencido what is overdue
        ''' of its installments, MontoCobrado and CapitalCobrado what its installments collected.
        ''' </summary>
        Public Function calcularSaldo(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal fecha As Date, ByVal soloCuotas As Boolean, ByVal conCargos As Boolean,
                                      ByVal saldos As Saldos, ByVal actualizar As Boolean) As Decimal
            ' Every charge of the loan except disabled ones becomes a row whose abonos count first
            ' against interest and then against capital. For example, with Monto 1000, Principal
            ' 800 and 300 in abonos, the unpaid row keeps 700 with capital 700, and a paid row
            ' carries 300 with capital 100. Paid rows hold Monto less Descuento, and abonos on
            ' removed late fees count as collected. Rows are then summed per type, paid, overdue
            ' (unpaid and dated before fecha) and incurred (dated on or before fecha).
            Dim cargos As DataTable = accesoDatos.llenar(New DataTable,
                "WITH v AS (SELECT v.*, CASE WHEN v.Estado = @p1 THEN 0 ELSE COALESCE((SELECT SUM(a.Abono) FROM abonos a WHERE " & Cobros.abonosDeSQL & " AND a.Estado = @p3), 0) END AS abonado " &
                "FROM pagos_view v WHERE v.PrestamoID = @p0 AND v.Estado <> @p4), " &
                "c AS (SELECT TipoDeCuota, Estado = @p1 AS pagado, Estado <> @p1 AND Fecha < @p2 AS vencido, Fecha <= @p2 AS incurrido, 1 AS cantidad, " &
                "Monto - COALESCE(Descuento, 0) - abonado AS monto, Principal - GREATEST(abonado - Monto + Principal, 0) AS capital FROM v UNION ALL " &
                "SELECT TipoDeCuota, true, false, Fecha <= @p2, 0, abonado, GREATEST(abonado - Monto + Principal, 0) FROM v WHERE abonado > 0 UNION ALL " &
                "SELECT TipoDeCuota, true, false, Fecha <= @p2, 0, Abono, 0 FROM (" & Cobros.abonosDeMorasAnuladasSQL & ") r WHERE PrestamoID = @p0) " &
                "SELECT TipoDeCuota, pagado, vencido, incurrido, SUM(cantidad) AS cantidad, SUM(monto) AS monto, SUM(capital) AS capital FROM c GROUP BY 1, 2, 3, 4",
                CStr(prestamo.PrestamoID), estados.Cancelado, fecha, estados.Adelantada, estados.Inhabilitado)
            ' Adds one column over the grouped rows of one charge type that meet the condition; no
            ' match gives 0.
            Dim suma = Function(tipo As TipoDeCobro, condicion As Func(Of DataRow, Boolean), columna As String) _
                (From f As DataRow In cargos.Rows Where CInt(f("TipoDeCuota")) = tipo AndAlso condicion(f) Select Convert.ToDecimal(f(columna))).Sum()
            Dim pagado As Func(Of DataRow, Boolean) = Function(f) CBool(f("pagado"))
            Dim vencido As Func(Of DataRow, Boolean) = Function(f) CBool(f("vencido"))
            Dim pendiente As Func(Of DataRow, Boolean) = Function(f) Not CBool(f("pagado"))
            Dim cuotasIncurridas As Func(Of DataRow, Boolean) = Function(f) CBool(f("incurrido"))
            With saldos
                ' Only whole rows carry cantidad 1, so this counts paid installments, not the
                ' split-off abono rows.
                .cuotasSaldadas = suma(TipoDeCobro.pagoACuota, pagado, "cantidad")
                .rCapitalCobrado = suma(TipoDeCobro.pagoACuota, pagado, "capital")
                ' Descuento lowers monto but not capital, so a forgiven amount comes off the
                ' interest collected.
                .rInteresCobrado = suma(TipoDeCobro.pagoACuota, pagado, "monto") - .rCapitalCobrado
                .rMorasCobradas = suma(TipoDeCobro.PagoAMora, pagado, "monto")
                .rSegurosCobrado = suma(TipoDeCobro.pagoASeguro, pagado, "monto")
                .rCargosCobrado = suma(TipoDeCobro.Gastos, pagado, "monto")
                .rImpuestoSaldados = suma(TipoDeCobro.PagosAImpuestosACuotas, pagado, "monto")
                .rTotalCobrado = .rCapitalCobrado + .rInteresCobrado + .rMorasCobradas + .rSegurosCobrado + .rCargosCobrado + .rImpuestoSaldados

                ' The overdue rows are also unpaid, so the counts and amounts below hold what is
                ' still owed after abonos.
                .cuotasAtrasadas = suma(TipoDeCobro.pagoACuota, vencido, "cantidad")
                .montoEnPagosAtrasados = suma(TipoDeCobro.pagoACuota, vencido, "monto")
                .rCapitalAtrasado = suma(TipoDeCobro.pagoACuota, vencido, "capital")
                ' Overdue interest is what remains of the overdue installments once their capital
                ' is taken out.
                .retInteresesAtrasados = .montoEnPagosAtrasados - .rCapitalAtrasado
                .cantidadDeMorasVencidas = suma(TipoDeCobro.PagoAMora, vencido, "cantidad")
                .returnMorasVencidas = suma(TipoDeCobro.PagoAMora, vencido, "monto")
                .cantidadDeSegurosVencidos = suma(TipoDeCobro.pagoASeguro, vencido, "cantidad")
                .montoSeguroVencidos = suma(TipoDeCobro.pagoASeguro, vencido, "monto")
                .cantidadDeCostosVencidos = suma(TipoDeCobro.Gastos, vencido, "cantidad")
                .returnCostosVencidos = suma(TipoDeCobro.Gastos, vencido, "monto")
                .rImpuestosAtrasados = suma(TipoDeCobro.PagosAImpuestosACuotas, vencido, "monto")
                ' Covers installments only; totalPagosAtrasados adds the overdue late fees,
                ' insurance, costs and taxes.
                .rTotalVencido = .montoEnPagosAtrasados
                .totalPagosAtrasados = .montoEnPagosAtrasados + .returnMorasVencidas + .montoSeguroVencidos + .returnCostosVencidos + .rImpuestosAtrasados

                ' Incurred and not incurred split all installment capital, paid or not, by whether
                ' its date has been reached.
                .rCapitalIncurrido = suma(TipoDeCobro.pagoACuota, cuotasIncurridas, "capital")
                .rCapitalNoIncurrido = suma(TipoDeCobro.pagoACuota, Function(f) Not CBool(f("incurrido")), "capital")
                .rCapitalPendiente = suma(TipoDeCobro.pagoACuota, pendiente, "capital")
                ' Pending capital counts once, so overdue installments add only their interest.
                ' For example, 5000 pending capital, 1200 overdue with 1000 capital, and 50 in
                ' late fees give 5000 + 200 + 50 = 5250.
                .curBalance = .rCapitalPendiente + .retInteresesAtrasados + .totalPagosAtrasados - .montoEnPagosAtrasados
                ' Everything unpaid of every type, whatever its date, is what is owed at the
                ' loan's end.
                .deudaAlTermino = (From f As DataRow In cargos.Rows Where pendiente(f) Select Convert.ToDecimal(f("monto"))).Sum()
                ' The row object is set first so that the UPDATE writes the same values the caller
                ' sees in prestamo.
                If actualizar Then
                    prestamo.BalanceCorriente = .curBalance
                    prestamo.MontoVencido = .montoEnPagosAtrasados
                    ' Covers installments only; collected late fees, insurance, costs and taxes
                    ' stay out of MontoCobrado.
                    prestamo.MontoCobrado = .rCapitalCobrado + .rInteresCobrado
                    prestamo.CapitalCobrado = .rCapitalCobrado
                    accesoDatos.ejecutar("UPDATE prestamos SET BalanceCorriente = @p1, MontoVencido = @p2, MontoCobrado = @p3, CapitalCobrado = @p4 WHERE PrestamoID = @p0",
                                         CStr(prestamo.PrestamoID), prestamo.BalanceCorriente, prestamo.MontoVencido, prestamo.MontoCobrado, prestamo.CapitalCobrado)
                End If
                ' The current debt is returned whether or not the stored balances were updated.
                Return .curBalance
            End With
        End Function
    End Class
End Namespace
