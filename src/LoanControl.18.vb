' Fills the loan screen's balance labels for the loan in curPrestamoRow. clearSaldosFields sets
' every one of those labels to a "..." placeholder. saldos has calcularSaldo fill a fresh Saldos
' object on the shared PTent.oLoans.oLoans. It then writes formatted amounts and plain counts into
' the same labels. Both methods log any exception through debugLog instead of rethrowing it, so a
' failure partway leaves the remaining labels with their earlier text.
Imports CoreDB.cobrosDS
Imports CoreDB.prestamosDS
Imports System.Data.SqlClient
Imports CoreDB.xLogDS
Imports coreTypes
Imports DocPortes.Respuesta

Partial Public Class LoanControl
    Inherits CoreBase.coreCredits

    'cual prestamo tengo ahora

    Private Sub clearSaldosFields()

        Try
            ' procesando is a shared field, and it is set first so that every label below gets the
            ' same placeholder text.
            procesando = "..."
            lblMontoCobrado.Text = procesando
            lblCapitalCobrado.Text = procesando
            lblPagosAIntereses.Text = procesando
            lblCostosLegalesCobrados.Text = procesando
            lblSegurosTotalCobrado.Text = procesando
            lblMorasCobradas.Text = procesando
            lblCuotasCobradas.Text = procesando
            lblImpuestosCobrados.Text = procesando
            lblCuotasMoratoriasCobradas.Text = procesando
            lblCargosCobrados.Text = procesando
            lblSegurosCobrados.Text = procesando
            lblPagosImpuestosCobrados.Text = procesando
            lblAtrassadoCuotas.Text = procesando
            lblAtrassadoCapital.Text = procesando
            lblAtrassadoInterses.Text = procesando
            lblAtrassadoCargos.Text = procesando
            lblAtrassadoMoras.Text = procesando
            lblAtrassadoSeguros.Text = procesando
            lblAtrassadoImpuestos.Text = procesando
            lblAtrassadoCantidadCuotas.Text = procesando
            lblAtrassadoGastos.Text = procesando
            lblAtrassadoMorasAtr.Text = procesando
            lblAtrassadoSegurosA.Text = procesando
            lblCapitalPrestado.Text = procesando
            lblCapitalPagado.Text = procesando
            lblCapitalIncurridoTotal.Text = procesando
            lblCapitalNoIncurrido.Text = procesando
            lblCapitalPendiente.Text = procesando
            lblCapitalAtrasado.Text = procesando
            lblBalanceCorriente.Text = procesando
            lblPagosVencidos.Text = procesando
            lblElTotalAtrasado.Text = procesando
            lblTotalCobradoTop.Text = procesando
            lblBalanceAlTermino.Text = procesando
        Catch ex As Exception
            ' Any exception is logged with the configured displayMessages setting and swallowed,
            ' so callers never see a failure here.
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages, Nothing)
        End Try

    End Sub

    Private Sub saldos()

        Try

            ' A new Saldos instance is used so that totals from a previously shown loan cannot
            ' carry over. calcularSaldo fills the instance it is given as an argument.
            PTent.oLoans.oLoans.oSaldos = New loanBase.Saldos


            ' Computes the balances for curPrestamoRow as of the loans object's currentDate and
            ' writes the results into oSaldos. All labels below read from this object, so this
            ' call must run first.
            PTent.oLoans.oLoans.calcularSaldo(curPrestamoRow,
                                        PTent.oLoans.oLoans.currentDate,
                                        False,
                                        True, PTent.oLoans.oLoans.oSaldos, True)

            ' Sets the thread culture so that FormatCurrency uses the configured currency's symbol
            ' and separators. The change stays on the current thread after this method returns and
            ' affects later formatting there too.
            System.Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(oConfig.curMoneda)

            ' Exposes the computed curSaldos through PTent, so other code sharing PTent sees the
            ' same result.
            PTent.oSaldos = PTent.oLoans.oLoans.oSaldos.curSaldos

            ' Total collected is interest plus capital collected. For example, 150 + 1000 with
            ' decimalPlaces 2 shows as 1,150.00 in a culture using those separators.
            lblMontoCobrado.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.rInteresCobrado + _
                                                  PTent.oLoans.oLoans.oSaldos.rCapitalCobrado, _
                                                  oConfig.decimalPlaces)
            lblCapitalCobrado.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.rCapitalCobrado, oConfig.decimalPlaces)
            lblPagosAIntereses.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.rInteresCobrado, oConfig.decimalPlaces)
            lblCostosLegalesCobrados.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.rCargosCobrado, oConfig.decimalPlaces)
            lblSegurosTotalCobrado.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.rSegurosCobrado, oConfig.decimalPlaces)
            lblMorasCobradas.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.rMorasCobradas, oConfig.decimalPlaces)

            lblImpuestosCobrados.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.rImpuestoSaldados, oConfig.decimalPlaces)
            ' cuotasSaldadas is a count and is assigned without currency formatting, relying on
            ' implicit conversion to text.
            lblCuotasCobradas.Text = PTent.oLoans.oLoans.oSaldos.cuotasSaldadas
            ' This count, and the three below it, comes from a table-adapter query filtered by the
            ' loan ID and estado 4, not from oSaldos. Each refresh therefore issues a separate
            ' database call.
            lblCuotasMoratoriasCobradas.Text = PTent.oLoans.oLoans.spMorasTA.spMorasCountPrestamoIDEstado(curPrestamoRow.PrestamoID, 4)

            lblCargosCobrados.Text = PTent.oLoans.oLoans.spCostosLegalesTA.spCostosPrestamoIDEstadoCount(curPrestamoRow.PrestamoID, 4)
            lblSegurosCobrados.Text = PTent.oLoans.oLoans.spSegurosPagosTA.spSegurosPagosPrestamoIDEstadoCount(curPrestamoRow.PrestamoID, 4)
            lblPagosImpuestosCobrados.Text = PTent.oLoans.oLoans.spImpuestosTA.spImpuestosPrestamoIDEstadoCount(curPrestamoRow.PrestamoID, 4)

            ' The overdue section shows amounts from oSaldos for installments, capital, interest,
            ' costs, late fees, insurance and taxes.
            lblAtrassadoCuotas.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.montoEnPagosAtrasados, oConfig.decimalPlaces)
            lblAtrassadoCapital.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.rCapitalAtrasado, oConfig.decimalPlaces)
            lblAtrassadoInterses.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.retInteresesAtrasados, oConfig.decimalPlaces)
            lblAtrassadoCargos.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.returnCostosVencidos, oConfig.decimalPlaces)
            lblAtrassadoMoras.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.returnMorasVencidas, oConfig.decimalPlaces)
            lblAtrassadoSeguros.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.montoSeguroVencidos, oConfig.decimalPlaces)
            lblAtrassadoImpuestos.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.rImpuestosAtrasados, oConfig.decimalPlaces)
            ' These four values are counts rather than money, so they are shown unformatted.
            lblAtrassadoCantidadCuotas.Text = PTent.oLoans.oLoans.oSaldos.cuotasAtrasadas
            lblAtrassadoGastos.Text = PTent.oLoans.oLoans.oSaldos.cantidadDeCostosVencidos
            lblAtrassadoMorasAtr.Text = PTent.oLoans.oLoans.oSaldos.cantidadDeMorasVencidas
            lblAtrassadoSegurosA.Text = PTent.oLoans.oLoans.oSaldos.cantidadDeSegurosVencidos
            ' The amount lent is read straight from the loan row rather than from the computed
            ' balances.
            lblCapitalPrestado.Text = FormatCurrency(curPrestamoRow.MontoPrestamo, oConfig.decimalPlaces)
            ' This shows the same rCapitalCobrado value as lblCapitalCobrado above.
            lblCapitalPagado.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.rCapitalCobrado, oConfig.decimalPlaces)
            lblCapitalIncurridoTotal.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.rCapitalIncurrido, oConfig.decimalPlaces)
            lblCapitalNoIncurrido.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.rCapitalNoIncurrido, oConfig.decimalPlaces)
            lblCapitalPendiente.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.rCapitalPendiente, oConfig.decimalPlaces)


            ' This shows the same rCapitalAtrasado value as lblAtrassadoCapital.
            lblCapitalAtrasado.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.rCapitalAtrasado, oConfig.decimalPlaces)
            lblBalanceCorriente.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.curBalance, oConfig.decimalPlaces)
            lblPagosVencidos.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.rTotalVencido, oConfig.decimalPlaces)
            lblElTotalAtrasado.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.totalPagosAtrasados, oConfig.decimalPlaces)
            lblTotalCobradoTop.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.rTotalCobrado, oConfig.decimalPlaces)
            lblBalanceAlTermino.Text = FormatCurrency(PTent.oLoans.oLoans.oSaldos.deudaAlTermino, oConfig.decimalPlaces)


        Catch ex As Exception
            ' If a step fails, labels already written keep their new values, and later ones keep
            ' whatever they held before, such as "..." after a clear.
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages, Nothing)
        End Try


    End Sub


End Class
