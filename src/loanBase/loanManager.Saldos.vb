Imports CoreDB
Imports coreTypes

Namespace Global.loanBase
    Partial Public Class loanManager
        ''' <summary>
        ''' Works out a loan's balances at a date into saldos from its installments and other charges:
        ''' paid (Cancelado) ones are collected, unpaid ones due before the date are overdue. Returns the
        ''' current debt: the capital still owed plus the overdue interest and charges.
        ''' </summary>
        Public Function calcularSaldo(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal fecha As Date, ByVal soloCuotas As Boolean, ByVal conCargos As Boolean,
                                      ByVal saldos As Saldos, ByVal actualizar As Boolean) As Decimal
            Dim cargos As DataTable = accesoDatos.llenar(New DataTable,
                "SELECT TipoDeCuota, Estado = @p1 AS pagado, Estado <> @p1 AND Fecha < @p2 AS vencido, Fecha <= @p2 AS incurrido, " &
                "count(*) AS cantidad, SUM(Monto) AS monto, SUM(Principal) AS capital FROM pagos_view WHERE PrestamoID = @p0 GROUP BY 1, 2, 3, 4",
                CStr(prestamo.PrestamoID), estados.Cancelado, fecha)
            Dim suma = Function(tipo As TipoDeCobro, condicion As Func(Of DataRow, Boolean), columna As String) _
                (From f As DataRow In cargos.Rows Where CInt(f("TipoDeCuota")) = tipo AndAlso condicion(f) Select Convert.ToDecimal(f(columna))).Sum()
            Dim pagado As Func(Of DataRow, Boolean) = Function(f) CBool(f("pagado"))
            Dim vencido As Func(Of DataRow, Boolean) = Function(f) CBool(f("vencido"))
            Dim pendiente As Func(Of DataRow, Boolean) = Function(f) Not CBool(f("pagado"))
            Dim cuotasIncurridas As Func(Of DataRow, Boolean) = Function(f) CBool(f("incurrido"))
            With saldos
                .cuotasSaldadas = suma(TipoDeCobro.pagoACuota, pagado, "cantidad")
                .rCapitalCobrado = suma(TipoDeCobro.pagoACuota, pagado, "capital")
                .rInteresCobrado = suma(TipoDeCobro.pagoACuota, pagado, "monto") - .rCapitalCobrado
                .rMorasCobradas = suma(TipoDeCobro.PagoAMora, pagado, "monto")
                .rSegurosCobrado = suma(TipoDeCobro.pagoASeguro, pagado, "monto")
                .rCargosCobrado = suma(TipoDeCobro.Gastos, pagado, "monto")
                .rImpuestoSaldados = suma(TipoDeCobro.PagosAImpuestosACuotas, pagado, "monto")
                .rTotalCobrado = .rCapitalCobrado + .rInteresCobrado + .rMorasCobradas + .rSegurosCobrado + .rCargosCobrado + .rImpuestoSaldados

                .cuotasAtrasadas = suma(TipoDeCobro.pagoACuota, vencido, "cantidad")
                .montoEnPagosAtrasados = suma(TipoDeCobro.pagoACuota, vencido, "monto")
                .rCapitalAtrasado = suma(TipoDeCobro.pagoACuota, vencido, "capital")
                .retInteresesAtrasados = .montoEnPagosAtrasados - .rCapitalAtrasado
                .cantidadDeMorasVencidas = suma(TipoDeCobro.PagoAMora, vencido, "cantidad")
                .returnMorasVencidas = suma(TipoDeCobro.PagoAMora, vencido, "monto")
                .cantidadDeSegurosVencidos = suma(TipoDeCobro.pagoASeguro, vencido, "cantidad")
                .montoSeguroVencidos = suma(TipoDeCobro.pagoASeguro, vencido, "monto")
                .cantidadDeCostosVencidos = suma(TipoDeCobro.Gastos, vencido, "cantidad")
                .returnCostosVencidos = suma(TipoDeCobro.Gastos, vencido, "monto")
                .rImpuestosAtrasados = suma(TipoDeCobro.PagosAImpuestosACuotas, vencido, "monto")
                .rTotalVencido = .montoEnPagosAtrasados
                .totalPagosAtrasados = .montoEnPagosAtrasados + .returnMorasVencidas + .montoSeguroVencidos + .returnCostosVencidos + .rImpuestosAtrasados

                .rCapitalIncurrido = suma(TipoDeCobro.pagoACuota, cuotasIncurridas, "capital")
                .rCapitalNoIncurrido = suma(TipoDeCobro.pagoACuota, Function(f) Not CBool(f("incurrido")), "capital")
                .rCapitalPendiente = suma(TipoDeCobro.pagoACuota, pendiente, "capital")
                .curBalance = .rCapitalPendiente + .retInteresesAtrasados + .totalPagosAtrasados - .montoEnPagosAtrasados
                .deudaAlTermino = (From f As DataRow In cargos.Rows Where pendiente(f) Select Convert.ToDecimal(f("monto"))).Sum()
                Return .curBalance
            End With
        End Function
    End Class
End Namespace
