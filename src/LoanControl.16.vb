' Builds and shows a recomputed installment schedule for curContract in the listCuotasNuevas list
' view, then writes the row count and grand total into cuotasNuevasBox and txtMontoTotal. Payment
' formulas outside the IncurrimientoDePago enum are listed directly from cuotasDe. For every other
' formula, one loop builds each row in turn: it picks principal and interest by
' PrestamoRow.Incurrimiento, adds tax by the tax type, dates the row by payment frequency, and
' then moves that date with loanManager.proximoFechaCobrable. An interest-only partial row can
' come first, and closing-cost rows labelled CG-n can follow when those costs are charged at
' disbursement. Rows are addressed by position, so the list must start empty and each step must
' add exactly one row.
Imports TalteNo.PTent
Imports System.Globalization
Imports CoreBase
Imports loanBase
Imports CoreDB
Imports Config
Imports coreTypes
Imports Debug
Imports DocPortes

Partial Public Class LoanControl
    Inherits coreCredits

    ''' <summary>
    ''' Rebuilds the new-installment list from the current contract, the oConfig settings and
    ''' parameters read through oLoans. Nothing is returned; the result is the list contents and the
    ''' two text fields set at the end. Each row has the same six columns in this order: label,
    ''' installment amount, date, capital, interest and tax. Any later step that reads a column by
    ''' index, such as the date rewrite after proximoFechaCobrable, depends on that order. Calling
    ''' it again discards the previous schedule and builds a fresh one.
    ''' </summary>
    Private Sub distributeCuotasNuevas()

        ' Any exception in the method is reported through debugg.handleMessage and then thrown
        ' again to the caller. Rows already added before the failure stay in the list, and the
        ' heading keeps its placeholder text.
        Try


            ' Clearing is required because rows are later reached as Items(ncuota - 1). With
            ' leftover rows, that index would point at an old row and the sub-items would be
            ' appended to the wrong line.
            listCuotasNuevas.Items.Clear()

            ' Placeholder heading, replaced by the count and total only when the method reaches
            ' its end.
            cuotasNuevasBox.Text = "Cuotas Nuevas Calculadas"

            ' FormatCurrency and the date text below use the thread's current culture, so setting
            ' it from oConfig.curMoneda decides the currency symbol and separators of every amount
            ' shown. The culture is left set on the thread after the method returns.
            Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(oConfig.curMoneda)

            ' The formulas the branches below have no case for show their installments as Guardar
            ' stores them (coreCredits.cuotasDe), with their capital and interest.
            If Not [Enum].IsDefined(GetType(IncurrimientoDePago), CInt(curContract.PrestamoRow.Incurrimiento)) Then
                ' Running sum of the Monto of each listed installment, used for both the heading
                ' and txtMontoTotal.
                Dim total As Decimal = 0
                For Each cuota As prestamosDS.spCuotasRow In cuotasDe(curContract.PrestamoRow, oLoans)
                    ' Column order matches the loop further down. The interest column is derived
                    ' as Monto minus Principal, so an installment of 110 with principal 100 shows
                    ' 10 interest. The tax column is always 0 on this path.
                    listCuotasNuevas.Items.Add(New ListViewItem({CStr(cuota.Numero), FormatCurrency(cuota.Monto, oConfig.decimalPlaces), oConfig.readDate(cuota.Fecha),
                        FormatCurrency(cuota.Principal, oConfig.decimalPlaces), FormatCurrency(cuota.Monto - cuota.Principal, oConfig.decimalPlaces), FormatCurrency(0, oConfig.decimalPlaces)}))
                    ' Monto is converted with CDec so the sum stays in Decimal arithmetic.
                    total += CDec(cuota.Monto)
                Next
                ' The count comes from the list itself. For example, 12 installments of 110 give
                ' "12 cuotas por un total de" followed by 1,320 formatted in the current culture.
                cuotasNuevasBox.Text = listCuotasNuevas.Items.Count & " cuotas por un total de " & FormatCurrency(total, oConfig.decimalPlaces)
                txtMontoTotal.Text = FormatCurrency(total, oConfig.decimalPlaces)
                ' Returning here skips the partial-row logic, the main loop and the closing-cost
                ' rows, so these formulas never get CG rows.
                Return
            End If

            ' One-based row counter. It doubles as the list index through ncuota - 1, so it must
            ' always equal the number of rows already in the list plus one. The CantidadDeAbonado
            ' and CG paths advance it by hand to keep that true.
            Dim ncuota = 1
            ' Date of the row being built. The initial Now is overwritten before any row shows it:
            ' by fechaPagoAnterior on the first regular row, or by fechaCambioDeInteres on a
            ' partial row.
            Dim fechaActual As Date = Now
            ' Cumulative offset from the fixed anchor fechaPagoAnterior. It counts days for daily
            ' through ten-day frequencies and counts periods for monthly and longer ones. Dates
            ' are always computed from the anchor, not chained from the previous row.
            Dim diasXCuotas = 0
            ' Makes sure the tax on the intereses base is taken only once for Ninguno and for the
            ' FransAmericana, amortizacionAdelantada and varia_y_plazo_fijo formulas.
            Dim hasTR As Boolean = False

            ' Carries over between iterations. Several formula branches compute it only on the
            ' first pass and reuse it on every later row.
            Dim montoPrincipal As Decimal = 0.0
            ' Also carried over between rows. Amortizacion_Plazos seeds it once from MontoPorPagos
            ' when it is still zero.
            Dim montoInteresPorCuota As Decimal = 0.0
            ' Counts installments already amortized by the simple-interest and global formulas,
            ' starting at 1. It detects the last installment and stops the balance from being
            ' reduced past the contract's installment count.
            Dim fechaPorCuota As Integer = 1
            ' First-pass flag for the Ninguno, onza_oro and the varia, adelantada and
            ' FransAmericana branches. Their per-row shares are computed once and then repeated.
            Dim recalcularIntereses As Boolean = False
            Dim fechaPagoAnterior As Date
            ' Amount of each regular payment. Some branches replace it per row, for example on the
            ' last row or with a cuotaPrincipal.
            Dim pagoTotal As Decimal = curContract.PrestamoRow.MontoPorPagos
            ' Closing costs spread evenly over the installments. The share is added to both the
            ' amount and the capital column of every regular row, and stays 0 unless costs are
            ' capitalized.
            Dim costoAlCapitalPorPagos As Decimal = 0.0
            Dim cuotaGastos As Decimal = 0.0
            Dim interesCorriente As Decimal = 0.0
            ' Running outstanding balance. It starts at MontoPrestamo, or at MontoAprobado when
            ' closing costs are capitalized, and each formula reduces it in its own way.
            Dim curBalance As Decimal = curContract.PrestamoRow.MontoPrestamo
            ' Base for the SobreIntereseMensual tax. It is set to the starting balance after the
            ' parameters are read, and some branches reduce it by each row's principal.
            Dim intereses As Decimal = 0.0
            ' Holiday handling mode. It matters only for daily schedules, where extra days
            ' returned with the holiday adjustment are added to the running offset.
            Dim curProcessHolidays As coreTypes.ProcessDiasFeriados = 0
            Dim montoImpuesto As Decimal = 0.0
            ' Nothing on a Boolean is False. When the parameter turns this on, monthly and longer
            ' frequencies step in fixed blocks of 30, 60, 90, 180 or 360 days instead of calendar
            ' months.
            Dim cambiarAAlquilerDinero As Boolean = Nothing
            ' Passed to increaseQuincena together with the row number on each fortnightly step, in
            ' both the installment loop and the cost loop.
            Dim quincenaCounter As Byte = 0
            ' When True, the first loop pass emits the interest-only partial row instead of a
            ' regular one. It is reset to False after that row, so it affects one row at most.
            Dim generarDiasInteresParcial As Boolean = False
            ' Extra days beyond one full period between fechaInicial and the first incurrence
            ' date. Only a positive value can produce a partial row.
            Dim diasEnCuotaParcial As Int16 = 0
            ' Nothing on a Decimal is 0, so Pagos_Diferidos adds nothing extra unless a partial
            ' interest amount was computed.
            Dim pagoDeInteresParcial As Decimal = Nothing
            ' Loop bound. It starts as the contract's installment count and gains one when an
            ' extra partial row is inserted.
            Dim CantidadDeCuotas As Int16 = Nothing
            ' Date shown on the partial interest row: fechaInicial moved forward by the extra
            ' days.
            Dim fechaCambioDeInteres As Date = Nothing
            ' Counts regular rows for Amortizacion_Plazos and positivo. It is compared with the
            ' contract's installment count to find the last row.
            Dim cuotasIncrementadas As Int16 = 0
            ' Set by the two tax-on-capital modes. The capital column then shows capitalPorCuota
            ' instead of montoPrincipal.
            Dim variosDesembolsoTasas As Boolean = False
            ' Reset to 0 before each call to proximoFechaCobrable. Afterwards it is added to
            ' diasXCuotas for daily schedules when holidays are processed.
            Dim desembolsoPromerioPonderadoDiasXCuota As Integer = 0
            ' Grand total of every amount listed: installments, the CantidadDeAbonado principal
            ' row, and the cost portions with their tax.
            Dim totalidaddelprestamo As Decimal = 0.0
            Dim montoDiario As Decimal = 0.0
            ' The first regular row is dated at the anchor itself, and only later rows add an
            ' offset.
            Dim fechaInicialAsignada As Boolean = False
            ' Row labels are ncuota - cuotasDescontadas. This method never changes it from 0, so
            ' labels equal ncuota.
            Dim cuotasDescontadas As Int16 = 0
            ' Limits several tax branches to computing montoImpuesto, or setting cuotaGlobal, only
            ' on the first row that reaches them.
            Dim impuestoCalculado As Boolean = False
            ' Decides whether the CG cost rows get tax. It is read from a parameter and can then
            ' be overridden by TasaPromedioPonderadoContable.
            Dim cuotaParcialAutomatica As Boolean = False
            ' Makes the cost portion get computed once and reused for every CG row. It is also
            ' part of the condition for producing CG rows at all.
            Dim calcularPorciones As Boolean = True

            ' Period lengths in days, used both to find the extra days of a partial period and to
            ' step dates for the short frequencies.
            Const diasEnSemana As Int16 = 7
            Const diasEnCatorcena As Int16 = 14
            Const diasEnDecenas As Int16 = 10
            Const diasEnQuincena As Int16 = 15

            Try
                ' The current value False is passed as the default for the parameter read.
                cuotaParcialAutomatica = oLoans.downloadParametro(coreTypes.Parametros.CuotaParcialCalculoAutomatico, cuotaParcialAutomatica)
            Catch ex As Exception
                ' When the read fails, the default is written back through changeParametro, so the
                ' parameter holds a value for later reads.
                oLoans.changeParametro(coreTypes.Parametros.CuotaParcialCalculoAutomatico, cuotaParcialAutomatica)
            End Try

            ' -1 marks "not set". Any other stored value overrides cuotaParcialAutomatica, which
            ' becomes True only when the stored value is 0.
            Dim tasaPromedioContable As Integer = -1
            Try
                If cuotaParcialAutomatica Then
                    tasaPromedioContable = oLoans.downloadParametro(coreTypes.Parametros.TasaPromedioPonderadoContable, tasaPromedioContable)
                    If tasaPromedioContable <> -1 Then
                        ' Example: a stored 0 gives True and a stored 1 gives False. The parameter
                        ' is consulted only while cuotaParcialAutomatica is already True, so this
                        ' step can only turn it off.
                        cuotaParcialAutomatica = tasaPromedioContable = 0
                    End If
                End If

                ' Capitalized closing costs are spread per installment only for formulas other
                ' than Amortizacion_Plazos, Pagos_Diferidos and CantidadDeAbonado.
                If Not (curContract.PrestamoRow.Incurrimiento = IncurrimientoDePago.Amortizacion_Plazos Or
                      curContract.PrestamoRow.Incurrimiento = IncurrimientoDePago.Pagos_Diferidos Or
                      curContract.PrestamoRow.Incurrimiento = IncurrimientoDePago.CantidadDeAbonado) Then
                    If curContract.modoCostoDeCierre = coreTypes.tipoDeCostosDeTramites.AlCapital Then
                        If curContract.PrestamoRow.CostosDeCierre > 0 Then
                            ' Example: closing costs of 120 over 12 installments give 10 per row,
                            ' then rounded to oConfig.decimalPlaces. A failure here, such as
                            ' division by a zero installment count, is caught and logged below.
                            costoAlCapitalPorPagos = curContract.PrestamoRow.CostosDeCierre / curContract.PrestamoRow.CantidadDeCuotas
                            costoAlCapitalPorPagos = Decimal.Round(costoAlCapitalPorPagos, oConfig.decimalPlaces)
                            ' With capitalized costs, the balance starts from MontoAprobado
                            ' instead of MontoPrestamo. The intereses tax base, copied from
                            ' curBalance afterwards, follows the same amount.
                            curBalance = curContract.PrestamoRow.MontoAprobado
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Logged and ignored, so the schedule is still built with whatever cost share was
                ' reached.
                debugg.debugLog(ex, True, Nothing)
            End Try

            Try
                ' The same parameter read and fallback are repeated here. The value also feeds the
                ' CG-row tax condition at the end.
                cuotaParcialAutomatica = oLoans.downloadParametro(coreTypes.Parametros.CuotaParcialCalculoAutomatico, cuotaParcialAutomatica)
            Catch ex As Exception
                oLoans.changeParametro(coreTypes.Parametros.CuotaParcialCalculoAutomatico, cuotaParcialAutomatica)
            End Try

            ' Unlike the first read, an exception from this TasaPromedioPonderadoContable read is
            ' not caught locally. It ends the whole method through the outer Catch.
            If cuotaParcialAutomatica Then
                tasaPromedioContable = oLoans.downloadParametro(coreTypes.Parametros.TasaPromedioPonderadoContable, tasaPromedioContable)
                If tasaPromedioContable <> -1 Then
                    cuotaParcialAutomatica = tasaPromedioContable = 0
                End If
            End If

            Try
                ' Working copy of the installment count. It can grow by one for the partial row,
                ' while the contract's own count stays untouched.
                CantidadDeCuotas = curContract.PrestamoRow.CantidadDeCuotas

                ' Nothing on a Date is its minimum value, so this tests whether fechaInicial has
                ' been set.
                If fechaInicial <> Nothing Then
                    fechaPagoAnterior = startDate(curContract.PrestamoRow.FechaInicioDeIncurrimiento)

                    ' Gap in whole days from fechaInicial to the first incurrence date, both
                    ' passed through startDate first.
                    Dim tspDif As TimeSpan = fechaPagoAnterior.Subtract(startDate(fechaInicial))
                    diasEnCuotaParcial = tspDif.Days

                    ' One full period of formaDePagos is taken off the gap, leaving only the extra
                    ' days. Daily and every-two-days frequencies have no case, so their whole gap
                    ' counts. The loop below dates rows by PrestamoRow.FrecuenciaDePagos instead.
                    Select Case formaDePagos
                        Case coreTypes.FrecuenciaDePagos.Semanalmente
                            diasEnCuotaParcial = diasEnCuotaParcial - diasEnSemana
                        Case coreTypes.FrecuenciaDePagos.Catorcenal
                            diasEnCuotaParcial = diasEnCuotaParcial - diasEnCatorcena
                        Case coreTypes.FrecuenciaDePagos.Decenal
                            diasEnCuotaParcial = diasEnCuotaParcial - diasEnDecenas
                        Case coreTypes.FrecuenciaDePagos.Quincenal
                            diasEnCuotaParcial = diasEnCuotaParcial - diasEnQuincena
                        Case coreTypes.FrecuenciaDePagos.Mensual
                            ' Example: a 45-day gap on a monthly schedule where daysinMonth(Fecha)
                            ' returns 31 leaves 14 extra days.
                            diasEnCuotaParcial = diasEnCuotaParcial - daysinMonth(curContract.PrestamoRow.Fecha)
                        Case coreTypes.FrecuenciaDePagos.Bimensual
                            ' Longer periods use fixed day counts: the month length plus 30 for
                            ' two months, then 90, 180 and a 360-day year.
                            diasEnCuotaParcial = diasEnCuotaParcial - (daysinMonth(curContract.PrestamoRow.Fecha) + 30)
                        Case coreTypes.FrecuenciaDePagos.Trimestrales
                            diasEnCuotaParcial = diasEnCuotaParcial - 90
                        Case coreTypes.FrecuenciaDePagos.Semestrales
                            diasEnCuotaParcial = diasEnCuotaParcial - 180
                        Case coreTypes.FrecuenciaDePagos.Anual
                            diasEnCuotaParcial = diasEnCuotaParcial - 360
                    End Select

                    ' The parameter is read only for a positive remainder. With zero or negative
                    ' extra days the flag stays False and no partial row is generated.
                    If diasEnCuotaParcial > 0 Then
                        generarDiasInteresParcial = oLoans.downloadParametro(coreTypes.Parametros.GenerarDiasInteresParcialCuota, generarDiasInteresParcial)
                    End If

                    ' Diagnostic message built from the partial-period inputs, passed to
                    ' debugg.handleMessage with the developingMachine flag.
                    debugg.handleMessage("fechaInicial " & fechaInicial.ToLongDateString() _
                                  & vbNewLine & "FechaInicioDeIncurrimiento " & curContract.PrestamoRow.FechaInicioDeIncurrimiento.ToLongDateString() _
                                  & vbNewLine & "diasEnCuotaParcial " & diasEnCuotaParcial & vbNewLine & "usarCuotaParcial " & generarDiasInteresParcial _
                                  & vbNewLine & "------------------------------------------", "distributeCuotasNuevas", developingMachine, developingMachine)
                    ' Outside Pagos_Diferidos, the partial interest gets a row of its own, so one
                    ' more row is produced. Under Pagos_Diferidos it is instead added to every
                    ' regular payment.
                    If generarDiasInteresParcial Then
                        If curContract.PrestamoRow.Incurrimiento <> IncurrimientoDePago.Pagos_Diferidos Then
                            CantidadDeCuotas = curContract.PrestamoRow.CantidadDeCuotas + 1
                        End If
                        ' The partial row is dated at the end of the extra days after
                        ' fechaInicial.
                        fechaCambioDeInteres = fechaInicial.AddDays(diasEnCuotaParcial)
                        ' Daily interest on the approved amount times the extra days. Example:
                        ' 10,000 at Interes 3 gives 300 per 30 days, or 10 per day, so 14 days
                        ' give 140.
                        pagoDeInteresParcial = Decimal.Round(((((curContract.PrestamoRow.MontoAprobado * (curContract.PrestamoRow.Interes / 100)) / 30) * diasEnCuotaParcial)), oConfig.decimalPlaces)
                    End If
                End If
            Catch ex As Exception
                ' Logged and ignored. On failure the schedule is built without a partial row,
                ' unless the flag had already been set before the error.
                debugg.debugLog(ex, True, Nothing)
            End Try

            Try
                ' The holiday mode and the fixed-day stepping switch. If either read fails, both
                ' keep their defaults.
                curProcessHolidays = oLoans.downloadParametro(coreTypes.Parametros.CalcularIntereses_Feriados, curProcessHolidays)
                cambiarAAlquilerDinero = oLoans.downloadParametro(coreTypes.Parametros.CambiarAAlquilerDinero, cambiarAAlquilerDinero)
            Catch ex As Exception
                debugg.debugLog(ex, True, Nothing)
            End Try
            ' Fixes the anchor date for all offsets. This is the first incurrence date after
            ' startDate, whether or not a partial period was found.
            fechaPagoAnterior = startDate(curContract.PrestamoRow.FechaInicioDeIncurrimiento)
            ' The monthly-interest tax base starts from the opening balance, after any switch to
            ' MontoAprobado.
            intereses = curBalance
            ' pagoTotal is set back to MontoPorPagos before the loop starts.
            pagoTotal = curContract.PrestamoRow.MontoPorPagos

            ' Diagnostic message with the opening amounts, passed to debugg.handleMessage with the
            ' developingMachine flag.
            debugg.handleMessage("curBalance " & curBalance & vbNewLine _
                         & "curContract.PrestamoRow.Interes " & curContract.PrestamoRow.Interes _
                         & vbNewLine & "pTentDoc.aContract.PrestamoRow.MontoAprobado > ImpuestosMontoMinimo " & (curContract.PrestamoRow.MontoAprobado > ImpuestosMontoMinimo).ToString() _
                         & vbNewLine & "pagos " & pagoTotal & vbNewLine & "costoAlCapitalPorPagos " & costoAlCapitalPorPagos _
                         & vbNewLine & "curContract.costosDeTramites " & curContract.costosDeTramites & vbNewLine & "curContract.PrestamoRow.CostosDeCierre " & curContract.PrestamoRow.CostosDeCierre _
                         & vbNewLine & "aContract.PrestamoRow.MontoPorPagos " & curContract.PrestamoRow.MontoPorPagos & vbNewLine & "montoPrincipal " & montoPrincipal _
                         & vbNewLine & "montoInteresPorCuota " & montoInteresPorCuota & vbNewLine & "curContract.interesCompuesto " & curContract.interesCompuesto, "distributeCuotasNuevas0", developingMachine, developingMachine)

            ' One pass per row up to CantidadDeCuotas. The CantidadDeAbonado path leaves early
            ' through Exit While.
            While ncuota <= CantidadDeCuotas
                ' A regular row is built unless the partial interest row is still pending.
                ' Pagos_Diferidos always builds regular rows, because its partial interest is
                ' folded into each payment.
                If Not generarDiasInteresParcial Or curContract.PrestamoRow.Incurrimiento = IncurrimientoDePago.Pagos_Diferidos Then

                    ' These three formulas need a positive cuotaPrincipal. Without one, none of
                    ' the branches matches, and the row reuses whatever pagoTotal, montoPrincipal
                    ' and montoInteresPorCuota already hold.
                    If curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.Amortizacion_Plazos And (curContract.cuotaPrincipal > 0.0) Then

                        cuotasIncrementadas += 1
                        ' Seeded once with MontoPorPagos, treated as the interest-only payment.
                        If montoInteresPorCuota = 0.0 Then
                            montoInteresPorCuota = curContract.PrestamoRow.MontoPorPagos()
                        End If

                        ' Amortizacion_Plazos pays interest only (MontoPorPagos) on every row
                        ' except the last, which pays cuotaPrincipal and shows the whole
                        ' MontoPrestamo as principal. A partial row does not increment
                        ' cuotasIncrementadas, so it is compared with the contract's own
                        ' installment count to match the last regular row.
                        If cuotasIncrementadas = curContract.PrestamoRow.CantidadDeCuotas Then
                            pagoTotal = curContract.cuotaPrincipal
                            montoPrincipal = curContract.PrestamoRow.MontoPrestamo
                            montoPrincipal = Decimal.Round(montoPrincipal, oConfig.decimalPlaces)
                        ElseIf cuotasIncrementadas = 1 Then
                            montoInteresPorCuota = curContract.PrestamoRow.MontoPorPagos()
                            pagoTotal = curContract.PrestamoRow.MontoPorPagos()
                        End If

                        ' Rounding happens after the branch choice, so the last row's
                        ' cuotaPrincipal is rounded too.
                        pagoTotal = Decimal.Round(pagoTotal, oConfig.decimalPlaces)
                        montoInteresPorCuota = Decimal.Round(montoInteresPorCuota, oConfig.decimalPlaces)
                    ElseIf curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.Pagos_Diferidos And (curContract.cuotaPrincipal > 0.0) Then
                        ' Each row pays cuotaPrincipal plus any partial interest, with even shares
                        ' of principal and interest. Example: 12,000 lent with 1,800 interest over
                        ' 12 rows gives 1,000 principal and 150 interest per row.
                        pagoTotal = curContract.cuotaPrincipal + pagoDeInteresParcial
                        montoPrincipal = Decimal.Round(curContract.PrestamoRow.MontoPrestamo / curContract.PrestamoRow.CantidadDeCuotas, oConfig.decimalPlaces)
                        montoInteresPorCuota = curContract.interestTotal / curContract.PrestamoRow.CantidadDeCuotas
                        montoInteresPorCuota = Decimal.Round(montoInteresPorCuota, oConfig.decimalPlaces)
                    ElseIf curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.CantidadDeAbonado And (curContract.cuotaPrincipal > 0.0) Then
                        ' A single interest-only row carries the whole interestTotal. The
                        ' principal follows on its own row once this row is finished.
                        pagoTotal = curContract.interestTotal
                        montoPrincipal = 0.0
                        montoInteresPorCuota = curContract.interestTotal
                        montoInteresPorCuota = Decimal.Round(montoInteresPorCuota, oConfig.decimalPlaces)
                    ElseIf curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.interesSimple_con_plazo_fijo Or curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.Interes_Global Then
                        ' Tax on earned interest is taken out of the fixed payment here. Example:
                        ' balance 10,000 at curInteres 0.02 gives 200 interest; at
                        ' curPorcentajeImpuesto 0.0013 the tax is 200 × 0.0013 × 100 = 26, so a
                        ' 1,000 payment leaves 774 principal.
                        If curContract.curPorcentajeImpuesto > 0 And curContract.implementarImpuesto And curContract.PrestamoRow.MontoAprobado > curContract.ImpuestosMontoMinimo And curContract.curTipoDeImpuesto = coreTypes.tipoDeImpuesto.SobreInteresGanado Then
                            montoInteresPorCuota = (curBalance * curContract.curInteres)
                            montoImpuesto = montoInteresPorCuota * curContract.curPorcentajeImpuesto * 100
                            montoImpuesto = Decimal.Round(montoImpuesto, oConfig.decimalPlaces)
                            montoInteresPorCuota = Decimal.Round(montoInteresPorCuota, oConfig.decimalPlaces)
                            montoPrincipal = pagoTotal - (montoInteresPorCuota + montoImpuesto)
                            ' The balance is reduced only by a positive principal, and only up to
                            ' the contract's installment count.
                            If montoPrincipal > 0 And fechaPorCuota <= curContract.PrestamoRow.CantidadDeCuotas Then
                                curBalance -= montoPrincipal
                                fechaPorCuota += 1
                            End If
                            montoPrincipal = Decimal.Round(montoPrincipal, oConfig.decimalPlaces)
                        Else
                            ' Without tax, interest on the current balance is rounded to two
                            ' places and the rest of the payment is principal. Example: 1,000
                            ' payment on 10,000 at 0.02 gives 200 interest and 800 principal. This
                            ' branch rounds to two places, not oConfig.decimalPlaces.
                            pagoTotal = curContract.PrestamoRow.MontoPorPagos()
                            montoPrincipal = curContract.PrestamoRow.MontoPorPagos() - Decimal.Round((curBalance * curContract.curInteres), 2)
                            montoPrincipal = Decimal.Round(montoPrincipal, 2)
                            ' The last installment takes the rounding, so the capital adds up to the amount lent.
                            If fechaPorCuota = curContract.PrestamoRow.CantidadDeCuotas Then pagoTotal += curBalance - montoPrincipal : montoPrincipal = curBalance
                            If montoPrincipal > 0 And fechaPorCuota <= curContract.PrestamoRow.CantidadDeCuotas Then
                                curBalance -= montoPrincipal
                                fechaPorCuota += 1
                                ' Interest is re-derived as payment minus principal, so the two
                                ' always add up to the payment shown.
                                montoInteresPorCuota = pagoTotal - montoPrincipal
                            End If
                            montoInteresPorCuota = Decimal.Round(montoInteresPorCuota, 2)
                        End If

                        ' Diagnostic message with the amounts of this row, passed to
                        ' debugg.handleMessage with the developingMachine flag.
                        debugg.handleMessage("curBalance " & curBalance & vbNewLine _
                                      & "curContract.PrestamoRow.Interes " & curContract.PrestamoRow.Interes _
                                      & vbNewLine & "pTentDoc.aContract.PrestamoRow.MontoAprobado > ImpuestosMontoMinimo " & (curContract.PrestamoRow.MontoAprobado > ImpuestosMontoMinimo).ToString() _
                                      & vbNewLine & "pagos " & pagoTotal & vbNewLine & "curContract.costosDeTramites " & curContract.costosDeTramites _
                                      & vbNewLine & "curContract.PrestamoRow.CostosDeCierre " & curContract.PrestamoRow.CostosDeCierre _
                                      & vbNewLine & "costoAlCapitalPorPagos " & costoAlCapitalPorPagos & vbNewLine & "aContract.PrestamoRow.MontoPorPagos " & curContract.PrestamoRow.MontoPorPagos _
                                      & vbNewLine & "montoPrincipal " & montoPrincipal & vbNewLine & "montoInteresPorCuota " & montoInteresPorCuota _
                                      & vbNewLine & "curContract.interesCompuesto " & curContract.interesCompuesto, "distributeCuotasNuevas", developingMachine, developingMachine)
                    ElseIf curContract.PrestamoRow.Incurrimiento = IncurrimientoDePago.Ninguno Then
                        ' On the first pass, interest and principal are even shares, with
                        ' principal taken from MontoAprobado when costs are capitalized. Later
                        ' rows reuse both.
                        If Not recalcularIntereses Then
                            montoInteresPorCuota = curContract.interestTotal / curContract.PrestamoRow.CantidadDeCuotas

                            If curContract.modoCostoDeCierre = coreTypes.tipoDeCostosDeTramites.AlCapital Then
                                montoPrincipal = curContract.PrestamoRow.MontoAprobado / curContract.PrestamoRow.CantidadDeCuotas
                            Else
                                montoPrincipal = curContract.PrestamoRow.MontoPrestamo / curContract.PrestamoRow.CantidadDeCuotas
                            End If

                            montoPrincipal = Decimal.Round(montoPrincipal, oConfig.decimalPlaces)
                            ' This divides the contract object's own curInteres, guarded by
                            ' recalcularIntereses so it happens once per call. Because the value
                            ' lives on curContract, it stays divided after the method returns.
                            curContract.curInteres = curContract.curInteres / 100
                            montoInteresPorCuota = Decimal.Round(montoInteresPorCuota, oConfig.decimalPlaces)
                            pagoTotal = curContract.PrestamoRow.MontoPorPagos
                            recalcularIntereses = True
                        End If
                        pagoTotal = curContract.PrestamoRow.MontoPorPagos
                        ' The last installment takes the rounding, so the capital adds up to the amount lent.
                        If ncuota = CantidadDeCuotas Then
                            ' Example: 1,000 lent over 3 rows of 333.33 principal. On the last row
                            ' the payment gains 1,000 - 999.99 = 0.01, and the principal becomes
                            ' 1,000 - 666.66 = 333.34.
                            pagoTotal += curContract.PrestamoRow.MontoPrestamo - montoPrincipal * curContract.PrestamoRow.CantidadDeCuotas
                            montoPrincipal = curContract.PrestamoRow.MontoPrestamo - montoPrincipal * (curContract.PrestamoRow.CantidadDeCuotas - 1)
                        End If
                        ' Here the balance falls by the whole payment, not by the principal.
                        ' Within this branch it is only reported in the diagnostic message.
                        curBalance = curBalance - curContract.PrestamoRow.MontoPorPagos
                        montoPrincipal = Decimal.Round(montoPrincipal, 2)
                        ' Diagnostic message for this formula, passed to debugg.handleMessage with
                        ' the developingMachine flag.
                        debugg.handleMessage("curBalance " & curBalance _
                       & vbNewLine & "curContract.PrestamoRow.Interes " & curContract.PrestamoRow.Interes _
                       & vbNewLine & "pTentDoc.aContract.PrestamoRow.MontoAprobado > ImpuestosMontoMinimo " & (curContract.PrestamoRow.MontoAprobado > ImpuestosMontoMinimo).ToString() _
                       & vbNewLine & "pagos " & pagoTotal & vbNewLine & "curContract.costosDeTramites " & curContract.costosDeTramites _
                       & vbNewLine & "curContract.PrestamoRow.CostosDeCierre " & curContract.PrestamoRow.CostosDeCierre _
                       & vbNewLine & "costoAlCapitalPorPagos " & costoAlCapitalPorPagos & vbNewLine & "curContract.curPorcentajeImpuesto " & curContract.curPorcentajeImpuesto _
                       & vbNewLine & "aContract.PrestamoRow.MontoPorPagos " & curContract.PrestamoRow.MontoPorPagos & vbNewLine & "montoPrincipal " & montoPrincipal _
                       & vbNewLine & "montoInteresPorCuota " & montoInteresPorCuota & vbNewLine & "porcentajeImpuestos " & porcentajeImpuestos _
                       & vbNewLine & "curContract.interesCorriente " & curContract.curInteres, "distributeCuotasNuevas", developingMachine, developingMachine)

                    ElseIf curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.varia_y_plazo_fijo Or curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.amortizacionAdelantada Or _
                        curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.FransAmericana Then
                        ' First pass only. With capitalEnAlquiler each row pays an even principal
                        ' share and no interest; otherwise each row pays no principal and
                        ' MontoPrestamo divided by the count as interest. Every later row repeats
                        ' those values.
                        If Not recalcularIntereses Then
                            If curContract.capitalEnAlquiler Then
                                If curContract.modoCostoDeCierre = coreTypes.tipoDeCostosDeTramites.AlCapital Then
                                    montoPrincipal = curContract.PrestamoRow.MontoAprobado / curContract.PrestamoRow.CantidadDeCuotas
                                Else
                                    montoPrincipal = curContract.PrestamoRow.MontoPrestamo / curContract.PrestamoRow.CantidadDeCuotas
                                End If
                                montoInteresPorCuota = 0.0
                            Else
                                montoPrincipal = 0.0
                                montoInteresPorCuota = curContract.PrestamoRow.MontoPrestamo / curContract.PrestamoRow.CantidadDeCuotas
                            End If

                            ' The balance is reduced once, on the first pass only.
                            curBalance -= curContract.PrestamoRow.MontoPorPagos
                            recalcularIntereses = True
                        End If
                        montoPrincipal = Decimal.Round(montoPrincipal, 2)
                    ElseIf curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.onza_oro Then
                        ' The principal share is computed once, and the interest is the expected
                        ' gain spread evenly. Example: 12,000 expected at term on 10,000 lent over
                        ' 10 rows gives 200 interest per row.
                        If Not recalcularIntereses Then
                            If curContract.modoCostoDeCierre = coreTypes.tipoDeCostosDeTramites.AlCapital Then
                                montoPrincipal = curContract.PrestamoRow.MontoAprobado / curContract.PrestamoRow.CantidadDeCuotas
                            Else
                                montoPrincipal = curContract.PrestamoRow.MontoPrestamo / curContract.PrestamoRow.CantidadDeCuotas
                            End If

                            curBalance -= curContract.PrestamoRow.MontoPorPagos

                            montoInteresPorCuota = (CType((curContract.PrestamoRow.MontoEstimadoAlTermino - curContract.PrestamoRow.MontoPrestamo) _
                                                   / curContract.PrestamoRow.CantidadDeCuotas, Decimal))
                            recalcularIntereses = True
                        End If
                        montoPrincipal = Decimal.Round(montoPrincipal, 2)
                    ElseIf curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.positivo Then

                        ' Runs while montoPrincipal is still 0, which is normally only on the
                        ' first row. It fixes the even principal share, such as 12,000 over 12
                        ' rows giving 1,000.
                        If montoPrincipal = 0.0 Then
                            montoPrincipal = Decimal.Round(Decimal.Parse(CStr(curContract.PrestamoRow.MontoPrestamo / curContract.PrestamoRow.CantidadDeCuotas)), oConfig.decimalPlaces)
                            interesCorriente = curContract.curInteres
                            If interesCorriente > 0.0 Then
                                ' interesCorriente is scaled to the payment period, but below only
                                ' its sign is checked. The row's interest itself is computed from
                                ' curContract.curInteres.
                                Select Case formaDePagos
                                    Case coreTypes.FrecuenciaDePagos.Diariamente
                                        interesCorriente = interesCorriente / 30
                                    Case coreTypes.FrecuenciaDePagos.CadaDosDias
                                        interesCorriente = interesCorriente / 15
                                    Case coreTypes.FrecuenciaDePagos.Semanalmente
                                        interesCorriente = interesCorriente / curConf.semanasDelMes
                                    Case coreTypes.FrecuenciaDePagos.Catorcenal
                                        interesCorriente = interesCorriente / curConf.catorcenasDelMes
                                    Case coreTypes.FrecuenciaDePagos.Decenal
                                        interesCorriente = interesCorriente / 3
                                    Case coreTypes.FrecuenciaDePagos.Quincenal
                                        interesCorriente = interesCorriente / 2
                                    Case coreTypes.FrecuenciaDePagos.Mensual
                                        interesCorriente = interesCorriente
                                    Case coreTypes.FrecuenciaDePagos.Bimensual
                                        interesCorriente = interesCorriente * 2
                                    Case coreTypes.FrecuenciaDePagos.Trimestrales
                                        interesCorriente = interesCorriente * 3
                                    Case coreTypes.FrecuenciaDePagos.Semestrales
                                        interesCorriente = interesCorriente * 6
                                    Case coreTypes.FrecuenciaDePagos.Anual
                                        interesCorriente = interesCorriente * 12
                                End Select
                            Else
                                interesCorriente = 0.0
                            End If
                        End If

                        ' The balance is reduced from the second row on, so the first row's
                        ' interest uses the full amount. Example: 12,000 at 0.01 gives 120
                        ' interest on row one and 110 on row two, when the balance is 11,000.
                        If cuotasIncrementadas > 0 Then curBalance = curBalance - montoPrincipal

                        If interesCorriente > 0.0 Then
                            montoInteresPorCuota = Decimal.Round((curBalance * curContract.curInteres), oConfig.decimalPlaces)
                        Else
                            montoInteresPorCuota = 0.0
                        End If

                        ' Each payment is principal plus that row's interest on the declining
                        ' balance, so payments shrink row by row.
                        pagoTotal = Decimal.Round(Decimal.Parse(CStr(montoPrincipal + montoInteresPorCuota)), oConfig.decimalPlaces)

                        montoPrincipal = Decimal.Round(montoPrincipal, oConfig.decimalPlaces)
                        ' Incremented after the balance step, which is why the first row skips the
                        ' reduction.
                        cuotasIncrementadas += 1
                    End If
                Else
                    ' The partial row is interest only, with no principal, dated at
                    ' fechaCambioDeInteres.
                    pagoTotal = pagoDeInteresParcial
                    montoPrincipal = 0.0
                    montoInteresPorCuota = pagoDeInteresParcial
                    fechaActual = fechaCambioDeInteres
                End If

                ' Diagnostic message with the amounts chosen for this row, passed to
                ' debugg.handleMessage with the developingMachine flag.
                debugg.handleMessage("curBalance " & curBalance & vbNewLine _
                             & "curContract.PrestamoRow.Interes " & curContract.PrestamoRow.Interes _
                             & vbNewLine & "pTentDoc.aContract.PrestamoRow.MontoAprobado > ImpuestosMontoMinimo " & (curContract.PrestamoRow.MontoAprobado > ImpuestosMontoMinimo).ToString() _
                             & vbNewLine & "pagos " & pagoTotal & vbNewLine & "curContract.costosDeTramites " & curContract.costosDeTramites _
                             & vbNewLine & "curContract.PrestamoRow.CostosDeCierre " & curContract.PrestamoRow.CostosDeCierre & vbNewLine & "costoAlCapitalPorPagos " & costoAlCapitalPorPagos _
                             & vbNewLine & "curContract.curPorcentajeImpuesto " & curContract.curPorcentajeImpuesto & vbNewLine & "aContract.PrestamoRow.MontoPorPagos " & curContract.PrestamoRow.MontoPorPagos _
                             & vbNewLine & "montoPrincipal " & montoPrincipal & vbNewLine & "montoInteresPorCuota " & montoInteresPorCuota _
             & vbNewLine & "porcentajeImpuestos " & porcentajeImpuestos & vbNewLine & "curContract.interesCorriente " & curContract.curInteres, "distributeCuotasNuevas", developingMachine, developingMachine)


                ' Capital shown in the row. It defaults to the principal, and the two
                ' tax-on-capital modes recompute it.
                Dim capitalPorCuota As Decimal = montoPrincipal
                ' Declared inside the loop without an initializer, so VB keeps its value from the
                ' previous pass. Branches that set it only once leave later rows with the first
                ' row's amount.
                Dim cuotaGlobal As Decimal

                ' Tax applies only with a positive rate, implementation enabled and an approved
                ' amount above the minimum. When it does not apply, the installment amount is
                ' simply pagoTotal.
                If curContract.curPorcentajeImpuesto > 0 And curContract.implementarImpuesto And curContract.PrestamoRow.MontoAprobado > ImpuestosMontoMinimo Then
                    If curTipoDeImpuesto = coreTypes.tipoDeImpuesto.SobreIntereseMensual Then
                        If curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.positivo Then
                            ' For positivo, the tax is on the remaining base and is added on top
                            ' of the payment; the base then drops by the principal. Example: base
                            ' 12,000 at 0.001 gives 12 of tax, and the next row's base is 11,000
                            ' after 1,000 of principal.
                            montoImpuesto = (intereses * curContract.curPorcentajeImpuesto)
                            intereses = intereses - montoPrincipal
                            cuotaGlobal = pagoTotal + montoImpuesto
                        ElseIf curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.interesSimple_con_plazo_fijo Or
                            curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.Interes_Global Then
                            ' For simple and global interest, one twelfth of the base tax is taken
                            ' out of the interest, and the payment stays unchanged.
                            montoImpuesto = ((intereses * curContract.curPorcentajeImpuesto) / 12)
                            montoPrincipal = Decimal.Round(montoPrincipal, 2)
                            intereses = intereses - montoPrincipal
                            cuotaGlobal = pagoTotal
                            montoInteresPorCuota = montoInteresPorCuota - montoImpuesto
                        ElseIf curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.Ninguno Then
                            ' For Ninguno, the tax on the opening base is taken once. It is
                            ' subtracted from interest, and cuotaGlobal is set, on the first row
                            ' only.
                            If Not hasTR Then
                                montoImpuesto = (intereses * curContract.curPorcentajeImpuesto)
                                hasTR = True
                            End If
                            If Not impuestoCalculado Then
                                cuotaGlobal = pagoTotal
                                montoInteresPorCuota = montoInteresPorCuota - montoImpuesto
                                impuestoCalculado = True
                            End If
                        ElseIf curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.FransAmericana Or curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.amortizacionAdelantada Or
                            curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.varia_y_plazo_fijo Then
                            ' Same once-only handling for these three formulas, but here the
                            ' interest column is left untouched.
                            If Not hasTR Then
                                montoImpuesto = (intereses * curContract.curPorcentajeImpuesto)
                                hasTR = True
                            End If
                            If Not impuestoCalculado Then
                                cuotaGlobal = pagoTotal
                                impuestoCalculado = True
                            End If
                        ElseIf curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.Amortizacion_Plazos Or curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.CantidadDeAbonado Then
                            ' Tax on the opening base is computed once. The last regular row adds
                            ' up principal, tax and interest, while every other row adds the tax
                            ' to the payment.
                            If Not impuestoCalculado Then
                                montoImpuesto = (intereses * curContract.curPorcentajeImpuesto)
                                impuestoCalculado = True
                            End If

                            If curContract.PrestamoRow.CantidadDeCuotas = cuotasIncrementadas Then
                                cuotaGlobal = montoPrincipal + montoImpuesto + montoInteresPorCuota
                            Else
                                cuotaGlobal = pagoTotal + montoImpuesto
                            End If
                        Else
                            ' Any other formula takes a fresh tax on the current base each row,
                            ' subtracted from interest, and reduces the base by the principal.
                            montoImpuesto = (intereses * curContract.curPorcentajeImpuesto)
                            intereses = intereses - montoPrincipal
                            cuotaGlobal = pagoTotal
                            montoInteresPorCuota = montoInteresPorCuota - montoImpuesto
                        End If

                        ' A negative tax, possible when the base has gone below zero, is shown as
                        ' 0.
                        If montoImpuesto < 0.0 Then
                            montoImpuesto = 0.0
                        End If
                    ElseIf curTipoDeImpuesto = coreTypes.tipoDeImpuesto.SobreInteresGanado Then
                        If curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.positivo Then
                            ' Tax on earned interest uses the rate times 100. Example: interest
                            ' 110 at 0.0013 gives 14.30, added to the payment.
                            montoImpuesto = (montoInteresPorCuota * curContract.curPorcentajeImpuesto) * 100
                            intereses = intereses - montoPrincipal
                            cuotaGlobal = pagoTotal + montoImpuesto
                        ElseIf curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.interesSimple_con_plazo_fijo _
                            Or curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.Interes_Global Then
                            ' When the earlier simple-interest branch computed the tax, it was
                            ' already taken inside pagoTotal, so the payment is shown as it is.
                            cuotaGlobal = pagoTotal
                        ElseIf curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.Amortizacion_Plazos Or
                            curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.CantidadDeAbonado Then
                            ' The tax is based on the first row's interest and reused for every
                            ' row. Only the last regular row is rebuilt from its parts.
                            If Not impuestoCalculado Then
                                montoImpuesto = (montoInteresPorCuota * curContract.curPorcentajeImpuesto) * 100
                                impuestoCalculado = True
                            End If
                            If curContract.PrestamoRow.CantidadDeCuotas = cuotasIncrementadas Then
                                cuotaGlobal = montoPrincipal + montoImpuesto + montoInteresPorCuota
                            Else
                                cuotaGlobal = pagoTotal + montoImpuesto
                            End If
                        ElseIf curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.Pagos_Diferidos Then
                            ' Pagos_Diferidos recomputes the tax on every row and builds the
                            ' amount from its three parts.
                            montoImpuesto = (montoInteresPorCuota * curContract.curPorcentajeImpuesto) * 100
                            impuestoCalculado = True
                            cuotaGlobal = montoPrincipal + montoImpuesto + montoInteresPorCuota
                        ElseIf curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.Ninguno Or curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.FransAmericana _
                            Or curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.amortizacionAdelantada Or curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.varia_y_plazo_fijo Then
                            ' Set on the first row only; later rows keep the carried-over
                            ' cuotaGlobal and montoImpuesto.
                            If Not impuestoCalculado Then
                                montoImpuesto = (montoInteresPorCuota * curContract.curPorcentajeImpuesto) * 100
                                cuotaGlobal = pagoTotal + montoImpuesto
                                impuestoCalculado = True
                            End If
                        Else
                            montoImpuesto = (montoInteresPorCuota * curContract.curPorcentajeImpuesto) * 100
                            intereses = intereses - montoPrincipal
                            cuotaGlobal = pagoTotal + montoImpuesto
                        End If

                        ' A negative tax, possible after a negative interest, is shown as 0.
                        If montoImpuesto < 0.0 Then
                            montoImpuesto = 0.0
                        End If
                    ElseIf curTipoDeImpuesto = coreTypes.tipoDeImpuesto.SobreIntereseMensualYCapital Then
                        ' Tax on capital is added on top of the payment. Example: principal 1,000
                        ' at 0.0013 gives 130, so the row is 1,130 plus interest.
                        variosDesembolsoTasas = True
                        montoImpuesto = (montoPrincipal * curContract.curPorcentajeImpuesto) * 100
                        montoImpuesto = Decimal.Round(montoImpuesto, oConfig.decimalPlaces)

                        capitalPorCuota = montoPrincipal
                        capitalPorCuota = Decimal.Round(capitalPorCuota, oConfig.decimalPlaces)
                        cuotaGlobal = capitalPorCuota + montoImpuesto + montoInteresPorCuota
                        cuotaGlobal = Decimal.Round(cuotaGlobal, oConfig.decimalPlaces)
                    ElseIf curTipoDeImpuesto = coreTypes.tipoDeImpuesto.SobreIntereseMensualYCapitalLimpio Then
                        ' Here the tax is carved out of the capital instead. With the same numbers
                        ' the capital column shows 870 and the row is 1,000 plus interest.
                        variosDesembolsoTasas = True
                        montoImpuesto = (montoPrincipal * curContract.curPorcentajeImpuesto) * 100
                        montoImpuesto = Decimal.Round(montoImpuesto, oConfig.decimalPlaces)

                        capitalPorCuota = montoPrincipal - montoImpuesto
                        capitalPorCuota = Decimal.Round(capitalPorCuota, oConfig.decimalPlaces)
                        cuotaGlobal = capitalPorCuota + montoImpuesto + montoInteresPorCuota
                        cuotaGlobal = Decimal.Round(cuotaGlobal, oConfig.decimalPlaces)
                    Else
                        cuotaGlobal = pagoTotal
                    End If
                Else
                    cuotaGlobal = pagoTotal
                End If

                ' Final rounding before the values go into the columns.
                montoPrincipal = Decimal.Round(montoPrincipal, oConfig.decimalPlaces)
                capitalPorCuota = Decimal.Round(capitalPorCuota, oConfig.decimalPlaces)

                ' Diagnostic message with the tax inputs and the final row amount, passed to
                ' debugg.handleMessage with the developingMachine flag.
                debugg.handleMessage("porcentajeImpuestos " & porcentajeImpuestos & vbNewLine _
                             & "ImpuestosMontoMinimo " & curContract.ImpuestosMontoMinimo & vbNewLine _
                             & "pTentDoc.aContract.PrestamoRow.MontoAprobado > ImpuestosMontoMinimo " & (curContract.PrestamoRow.MontoAprobado > curContract.ImpuestosMontoMinimo).ToString() _
                             & vbNewLine & "pagos " & pagoTotal & vbNewLine & "costoAlCapitalPorPagos " & costoAlCapitalPorPagos & vbNewLine _
                             & "curContract.costosDeTramites " & curContract.costosDeTramites & vbNewLine & "curContract.PrestamoRow.CostosDeCierre " & curContract.PrestamoRow.CostosDeCierre _
                             & vbNewLine & "curContract.curPorcentajeImpuesto " & curContract.curPorcentajeImpuesto & vbNewLine & "aContract.PrestamoRow.MontoPorPagos " & curContract.PrestamoRow.MontoPorPagos _
                             & vbNewLine & "curTipoDeImpuesto " & curTipoDeImpuesto.ToString() _
                             & vbNewLine & "montoPrincipal " & montoPrincipal & vbNewLine & "capitalPorCuota " & capitalPorCuota & vbNewLine & "montoInteresPorCuota " & montoInteresPorCuota _
                             & vbNewLine & "curContract.porcentajeImpuestos " & curContract.porcentajeImpuestos & vbNewLine & "montoImpuesto " & montoImpuesto & vbNewLine & "pagoMasImpuestos " _
                             & cuotaGlobal, "porcentajeImpuestos1", developingMachine, developingMachine)

                ' Subtracting tax can push interest below zero, and the interest column never
                ' shows a negative value.
                If montoInteresPorCuota < 0.0 Then
                    montoInteresPorCuota = 0.0
                End If

                ' The capitalized closing-cost share goes onto regular rows only, never onto the
                ' partial interest row.
                If Not generarDiasInteresParcial Or curContract.PrestamoRow.Incurrimiento = IncurrimientoDePago.Pagos_Diferidos Then
                    cuotaGlobal = cuotaGlobal + costoAlCapitalPorPagos
                End If
                ' Every row's final amount joins the grand total shown in the heading and in
                ' txtMontoTotal.
                totalidaddelprestamo = totalidaddelprestamo + cuotaGlobal

                Dim lisv As System.Windows.Forms.ListView = listCuotasNuevas
                ' Adds the row with its label. Because the list holds exactly ncuota - 1 rows
                ' beforehand, the new row sits at index ncuota - 1.
                lisv.Items.Add((ncuota - cuotasDescontadas))

                ' Both branches write the same amount; the flag only changes the capital column
                ' further down.
                If variosDesembolsoTasas Then
                    lisv.Items((ncuota - 1)).SubItems.Add(FormatCurrency(cuotaGlobal, oConfig.decimalPlaces))
                Else
                    lisv.Items((ncuota - 1)).SubItems.Add(FormatCurrency(cuotaGlobal, oConfig.decimalPlaces))
                End If

                'Aqui se cuadra la nueva fecha para las cuotas (Cuando no sea Loan_Bullet)
                If Not generarDiasInteresParcial Or curContract.PrestamoRow.Incurrimiento = IncurrimientoDePago.Pagos_Diferidos Then
                    ' The first regular row is dated at the anchor, and the offset starts counting
                    ' from the next row.
                    If Not fechaInicialAsignada Then
                        fechaInicialAsignada = True
                        lisv.Items((ncuota - 1)).SubItems.Add(oConfig.readDate(fechaPagoAnterior))
                        fechaActual = fechaPagoAnterior.Date()
                    Else

                        ' Dates follow PrestamoRow.FrecuenciaDePagos, which can differ from the
                        ' formaDePagos used for the partial period. A frequency without a case
                        ' here adds no date column.
                        Select Case curContract.PrestamoRow.FrecuenciaDePagos
                            Case coreTypes.FrecuenciaDePagos.Diariamente
                                ' Example: with the anchor on 1 March, the second row falls on 2
                                ' March and the third on 3 March before holiday adjustment.
                                diasXCuotas = diasXCuotas + 1
                                fechaActual = fechaPagoAnterior.AddDays(diasXCuotas)
                                lisv.Items((ncuota - 1)).SubItems.Add(oConfig.readDate(fechaActual))
                            Case coreTypes.FrecuenciaDePagos.CadaDosDias
                                diasXCuotas = diasXCuotas + 2
                                fechaActual = fechaPagoAnterior.AddDays(diasXCuotas)
                                lisv.Items((ncuota - 1)).SubItems.Add(oConfig.readDate(fechaActual))
                                montoDiario = Decimal.Round(CDec(pagoTotal / 2))
                            Case coreTypes.FrecuenciaDePagos.Semanalmente
                                ' Example: with the anchor on 1 March, rows fall on 1, 8 and 15
                                ' March before holiday adjustment.
                                diasXCuotas = diasXCuotas + diasEnSemana
                                fechaActual = fechaPagoAnterior.AddDays(diasXCuotas)
                                lisv.Items((ncuota - 1)).SubItems.Add(oConfig.readDate(fechaActual))
                                montoDiario = Decimal.Round(CDec(pagoTotal / 7))
                            Case coreTypes.FrecuenciaDePagos.Catorcenal
                                diasXCuotas = diasXCuotas + diasEnCatorcena
                                fechaActual = fechaPagoAnterior.AddDays(diasXCuotas)
                                lisv.Items((ncuota - 1)).SubItems.Add(oConfig.readDate(fechaActual))
                                montoDiario = Decimal.Round(CDec(pagoTotal / 14))
                            Case coreTypes.FrecuenciaDePagos.Decenal
                                diasXCuotas = diasXCuotas + diasEnDecenas
                                fechaActual = fechaPagoAnterior.AddDays(diasXCuotas)
                                lisv.Items((ncuota - 1)).SubItems.Add(oConfig.readDate(fechaActual))
                                montoDiario = Decimal.Round(CDec(pagoTotal / 10))
                            Case coreTypes.FrecuenciaDePagos.Quincenal
                                ' Fortnightly rows chain instead of offsetting: the anchor itself
                                ' is moved by increaseQuincena on each row.
                                fechaPagoAnterior = increaseQuincena(fechaPagoAnterior, ncuota, quincenaCounter)
                                fechaActual = fechaPagoAnterior
                                lisv.Items((ncuota - 1)).SubItems.Add(oConfig.readDate(fechaActual))
                                montoDiario = Decimal.Round(CDec(pagoTotal / quincenaCounter))
                            Case coreTypes.FrecuenciaDePagos.Mensual
                                ' The offset counts months and each date is taken from the anchor,
                                ' so month ends do not drift. An anchor of 31 January gives 28 or
                                ' 29 February and then 31 March. The fixed-day option instead
                                ' gives 2 March in a common year.
                                diasXCuotas = diasXCuotas + 1
                                If cambiarAAlquilerDinero Then
                                    fechaActual = fechaPagoAnterior.AddDays(diasXCuotas * 30)
                                    montoDiario = Decimal.Round(CDec(pagoTotal / 30))
                                Else
                                    fechaActual = fechaPagoAnterior.AddMonths(diasXCuotas)
                                    montoDiario = Decimal.Round(CDec(pagoTotal / (System.DateTime.DaysInMonth((fechaActual.Year), (fechaActual.Month)))))
                                End If

                                lisv.Items((ncuota - 1)).SubItems.Add(oConfig.readDate(fechaActual))
                            Case coreTypes.FrecuenciaDePagos.Bimensual
                                ' Two months per step, or 60-day blocks with the fixed-day option.
                                diasXCuotas = diasXCuotas + 1
                                If cambiarAAlquilerDinero Then
                                    fechaActual = fechaPagoAnterior.AddDays(diasXCuotas * 60)
                                    montoDiario = Decimal.Round(CDec(pagoTotal / 60))
                                Else
                                    fechaActual = fechaPagoAnterior.AddMonths(diasXCuotas * 2)
                                    montoDiario = Decimal.Round(CDec(pagoTotal / (fechaActual.Subtract(fechaActual.AddMonths(-2)).Days)))
                                End If

                                lisv.Items((ncuota - 1)).SubItems.Add(oConfig.readDate(fechaActual))
                            Case coreTypes.FrecuenciaDePagos.Trimestrales
                                ' Three months per step, or 90-day blocks with the fixed-day
                                ' option.
                                diasXCuotas = diasXCuotas + 1
                                If cambiarAAlquilerDinero Then
                                    fechaActual = fechaPagoAnterior.AddDays(diasXCuotas * 90)
                                    montoDiario = Decimal.Round(CDec(pagoTotal / 90))
                                Else
                                    fechaActual = fechaPagoAnterior.AddMonths(diasXCuotas * 3)
                                    montoDiario = Decimal.Round(CDec(pagoTotal / (fechaActual.Subtract(fechaActual.AddMonths(-3)).Days)))
                                End If

                                lisv.Items((ncuota - 1)).SubItems.Add(oConfig.readDate(fechaActual))
                            Case coreTypes.FrecuenciaDePagos.Semestrales
                                ' Six months per step, or 180-day blocks with the fixed-day
                                ' option.
                                diasXCuotas = diasXCuotas + 1
                                If cambiarAAlquilerDinero Then
                                    fechaActual = fechaPagoAnterior.AddDays(diasXCuotas * 180)
                                    montoDiario = Decimal.Round(CDec(pagoTotal / 180))
                                Else
                                    fechaActual = fechaPagoAnterior.AddMonths(diasXCuotas * 6)
                                    montoDiario = Decimal.Round(CDec(pagoTotal / (fechaActual.Subtract(fechaActual.AddMonths(-6)).Days)))
                                End If

                                lisv.Items((ncuota - 1)).SubItems.Add(oConfig.readDate(fechaActual))
                            Case coreTypes.FrecuenciaDePagos.Anual
                                ' Twelve months per step, or 360-day blocks with the fixed-day
                                ' option.
                                diasXCuotas = diasXCuotas + 1
                                If cambiarAAlquilerDinero Then
                                    fechaActual = fechaPagoAnterior.AddDays(diasXCuotas * 360)
                                    montoDiario = Decimal.Round(CDec(pagoTotal / 360))
                                Else
                                    fechaActual = fechaPagoAnterior.AddMonths(diasXCuotas * 12)
                                    montoDiario = Decimal.Round(CDec(pagoTotal / (fechaActual.Subtract(fechaActual.AddMonths(-12)).Days)))
                                End If

                                lisv.Items((ncuota - 1)).SubItems.Add(oConfig.readDate(fechaActual))
                        End Select
                    End If

                    ' The capital column adds the capitalized cost share, so it matches the cost
                    ' share included in the installment amount.
                    If variosDesembolsoTasas Then
                        lisv.Items((ncuota - 1)).SubItems.Add(FormatCurrency(capitalPorCuota + costoAlCapitalPorPagos, oConfig.decimalPlaces))
                    Else
                        lisv.Items((ncuota - 1)).SubItems.Add(FormatCurrency(montoPrincipal + costoAlCapitalPorPagos, oConfig.decimalPlaces))
                    End If
                Else
                    ' The partial row shows its own date and zero capital. Clearing the flag makes
                    ' the next pass build the first regular row.
                    generarDiasInteresParcial = False
                    lisv.Items((ncuota - 1)).SubItems.Add(oConfig.readDate(fechaActual))
                    lisv.Items((ncuota - 1)).SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                End If

                generarDiasInteresParcial = False
                ' Interest column, after any tax was subtracted and after the negative clamp.
                lisv.Items((ncuota - 1)).SubItems.Add(FormatCurrency(montoInteresPorCuota, oConfig.decimalPlaces))

                desembolsoPromerioPonderadoDiasXCuota = 0
                ' oLoans must be a loanManager or the cast throws. The returned collectable date
                ' replaces both fechaActual and the row's date column. Later rows are still offset
                ' from the anchor, not from this adjusted date.
                fechaActual = CType(oLoans, loanBase.loanManager).proximoFechaCobrable(fechaActual, desembolsoPromerioPonderadoDiasXCuota, curContract.PrestamoRow.FrecuenciaDePagos,
                                                                                  oConfig.curSucursalPais, curContract.PrestamoRow.excluirDiasFestivos)
                lisv.Items((ncuota - 1)).SubItems(2).Text = oConfig.readDate(fechaActual)
                ' Only daily schedules with holidays processed push the running offset by the
                ' extra days, so the following daily rows shift as well.
                If curContract.PrestamoRow.FrecuenciaDePagos = coreTypes.FrecuenciaDePagos.Diariamente Then
                    If curProcessHolidays = coreTypes.ProcessDiasFeriados.Procensar Then
                        diasXCuotas += desembolsoPromerioPonderadoDiasXCuota
                    End If
                End If
                ' Tax column. Branches that compute the tax once leave the same value on every
                ' row.
                lisv.Items((ncuota - 1)).SubItems.Add(FormatCurrency((montoImpuesto), oConfig.decimalPlaces))

                ' With CantidadDeAbonado, one interest row is produced and then an extra row
                ' labelled 9999 carries the full principal on the same adjusted date. ncuota is
                ' advanced past both rows before the loop ends, so the row count shown later
                ' includes the 9999 row.
                If curContract.PrestamoRow.Incurrimiento = coreTypes.IncurrimientoDePago.CantidadDeAbonado And curContract.cuotaPrincipal > 0.0 Then
                    ' The full principal of the extra row joins the grand total next to the
                    ' interest row.
                    totalidaddelprestamo = totalidaddelprestamo + curContract.PrestamoRow.MontoPrestamo
                    lisv.Items.Add(9999)
                    ' The list now holds ncuota rows, so the added row is at index ncuota.
                    lisv.Items(ncuota).SubItems.Add(FormatCurrency(curContract.PrestamoRow.MontoPrestamo, oConfig.decimalPlaces))
                    ' Every listed frequency writes the same adjusted date as the interest row.
                    Select Case curContract.PrestamoRow.FrecuenciaDePagos
                        Case coreTypes.FrecuenciaDePagos.Diariamente
                            lisv.Items(ncuota).SubItems.Add(oConfig.readDate(fechaActual))
                        Case coreTypes.FrecuenciaDePagos.CadaDosDias
                            lisv.Items(ncuota).SubItems.Add(oConfig.readDate(fechaActual))
                        Case coreTypes.FrecuenciaDePagos.Semanalmente
                            lisv.Items(ncuota).SubItems.Add(oConfig.readDate(fechaActual))
                        Case coreTypes.FrecuenciaDePagos.Catorcenal
                            lisv.Items(ncuota).SubItems.Add(oConfig.readDate(fechaActual))
                        Case coreTypes.FrecuenciaDePagos.Decenal
                            lisv.Items(ncuota).SubItems.Add(oConfig.readDate(fechaActual))
                        Case coreTypes.FrecuenciaDePagos.Quincenal
                            lisv.Items(ncuota).SubItems.Add(oConfig.readDate(fechaActual))
                        Case coreTypes.FrecuenciaDePagos.Mensual
                            lisv.Items(ncuota).SubItems.Add(oConfig.readDate(fechaActual))
                        Case coreTypes.FrecuenciaDePagos.Bimensual
                            lisv.Items(ncuota).SubItems.Add(oConfig.readDate(fechaActual))
                        Case coreTypes.FrecuenciaDePagos.Trimestrales
                            lisv.Items(ncuota).SubItems.Add(oConfig.readDate(fechaActual))
                        Case coreTypes.FrecuenciaDePagos.Semestrales
                            lisv.Items(ncuota).SubItems.Add(oConfig.readDate(fechaActual))
                        Case coreTypes.FrecuenciaDePagos.Anual
                            lisv.Items(ncuota).SubItems.Add(oConfig.readDate(fechaActual))
                    End Select
                    ' The capital column carries the whole MontoPrestamo, and the interest and tax
                    ' columns show 0.
                    lisv.Items(ncuota).SubItems.Add(FormatCurrency(curContract.PrestamoRow.MontoPrestamo, oConfig.decimalPlaces))
                    generarDiasInteresParcial = False
                    lisv.Items(ncuota).SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                    lisv.Items(ncuota).SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                    ' The jump of two keeps ncuota one past the last row, matching the rule the CG
                    ' rows and the final count rely on.
                    ncuota = ncuota + 2
                    Exit While
                End If

                ' Only the local reference is dropped; the list view itself is unaffected.
                lisv = Nothing
                ncuota = ncuota + 1
            End While

            'Calcular Deducciones Totales
            Dim ncuotagasto As Short = 1
            ' Default True: unless the parameter says otherwise, the tax on each cost portion is
            ' taken out of that portion.
            Dim llevaGastos As Boolean = True
            ' Cost rows are dated from the loan date, not from the first incurrence date.
            Dim diasPorcuotaGastos As Date = curContract.PrestamoRow.Fecha
            ' The offset is reset so cost dates count from their own anchor.
            diasXCuotas = 0
            ' CG rows are built only when no partial row is still pending, costs are charged at
            ' disbursement in one of the two modes, and there are costs to spread.
            If Not generarDiasInteresParcial And (curContract.modoCostoDeCierre = tipoDeCostosDeTramites.Estimado_Desembolso Or
                curContract.modoCostoDeCierre = tipoDeCostosDeTramites.USarCargo_Desembolso) _
                And curContract.costosDeTramites > 0 And calcularPorciones Then
                ' Read only when CG rows are produced.
                llevaGastos = oLoans.downloadParametro(coreTypes.Parametros.CostoEnDesembolsoConImpuestoIncluido, llevaGastos)

                While ncuotagasto <= curContract.PrestamoRow.CantidadDeCuotas
                    Dim lisv As System.Windows.Forms.ListView = listCuotasNuevas
                    Dim porciones As Decimal
                    ' Because ncuota is one past the last row, the new CG row is at index ncuota -
                    ' 1. Example: after 12 installments ncuota is 13, and the CG row lands at
                    ' index 12.
                    lisv.Items.Add("CG-" & ncuotagasto)

                    ' USarCargo_Desembolso produces one CG row with the whole cost, dated on the
                    ' loan date, and then leaves the loop. ncuota and the grand total are not
                    ' advanced on this path.
                    If curContract.modoCostoDeCierre = tipoDeCostosDeTramites.USarCargo_Desembolso Then
                        If calcularPorciones Then
                            porciones = Decimal.Round(curContract.costosDeTramites, oConfig.decimalPlaces)
                            ' Example: a cost of 500 at porcentajeImpuestos 0.15 gives 75 of tax,
                            ' and with llevaGastos the portion shown becomes 425.
                            If curContract.porcentajeImpuestos > 0 And curContract.implementarImpuesto And cuotaParcialAutomatica Then
                                cuotaGastos = porciones * curContract.porcentajeImpuestos
                                cuotaGastos = Decimal.Round(cuotaGastos, oConfig.decimalPlaces)

                                If llevaGastos Then
                                    porciones = porciones - cuotaGastos
                                End If
                            End If

                            calcularPorciones = False
                        End If

                        lisv.Items(ncuota - 1).SubItems.Add(FormatCurrency(porciones, oConfig.decimalPlaces, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                        lisv.Items(ncuota - 1).SubItems.Add(oConfig.readDate(curContract.PrestamoRow.Fecha))
                        lisv.Items(ncuota - 1).SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                        lisv.Items(ncuota - 1).SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                        lisv.Items(ncuota - 1).SubItems.Add(FormatCurrency(cuotaGastos, oConfig.decimalPlaces, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                        Exit While
                    Else
                        Dim fechaCuotaGasto As Date

                        If calcularPorciones Then
                            ' Estimado_Desembolso spreads the cost evenly, such as 1,200 over 12
                            ' rows giving 100. The portion and its tax are computed once and
                            ' reused on every CG row.
                            porciones = Decimal.Round(CDec(curContract.costosDeTramites / curContract.PrestamoRow.CantidadDeCuotas), oConfig.decimalPlaces)
                            calcularPorciones = False

                            If curContract.porcentajeImpuestos > 0 And curContract.implementarImpuesto And cuotaParcialAutomatica Then
                                cuotaGastos = porciones * curContract.porcentajeImpuestos
                                cuotaGastos = Decimal.Round(cuotaGastos, oConfig.decimalPlaces)

                                If llevaGastos Then
                                    porciones = porciones - cuotaGastos
                                End If
                            End If

                        End If

                        lisv.Items(ncuota - 1).SubItems.Add(FormatCurrency(porciones, oConfig.decimalPlaces, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))

                        ' Same stepping rules as the installment rows, but offset from the loan
                        ' date.
                        Select Case curContract.PrestamoRow.FrecuenciaDePagos
                            Case coreTypes.FrecuenciaDePagos.Diariamente
                                diasXCuotas = diasXCuotas + 1
                                fechaCuotaGasto = diasPorcuotaGastos.AddDays(diasXCuotas)
                                lisv.Items(ncuota - 1).SubItems.Add(oConfig.readDate(fechaCuotaGasto))
                            Case coreTypes.FrecuenciaDePagos.CadaDosDias
                                diasXCuotas = diasXCuotas + 2
                                fechaCuotaGasto = diasPorcuotaGastos.AddDays(diasXCuotas)
                                lisv.Items(ncuota - 1).SubItems.Add(oConfig.readDate(fechaCuotaGasto))
                            Case coreTypes.FrecuenciaDePagos.Semanalmente
                                diasXCuotas = diasXCuotas + 7
                                fechaCuotaGasto = diasPorcuotaGastos.AddDays(diasXCuotas)
                                lisv.Items(ncuota - 1).SubItems.Add(oConfig.readDate(fechaCuotaGasto))
                            Case coreTypes.FrecuenciaDePagos.Catorcenal
                                diasXCuotas = diasXCuotas + 14
                                fechaCuotaGasto = diasPorcuotaGastos.AddDays(diasXCuotas)
                                lisv.Items(ncuota - 1).SubItems.Add(oConfig.readDate(fechaCuotaGasto))
                            Case coreTypes.FrecuenciaDePagos.Decenal
                                diasXCuotas = diasXCuotas + 10
                                fechaCuotaGasto = diasPorcuotaGastos.AddDays(diasXCuotas)
                                lisv.Items(ncuota - 1).SubItems.Add(oConfig.readDate(fechaCuotaGasto))
                            Case coreTypes.FrecuenciaDePagos.Quincenal
                                ' increaseQuincena gets the overall row number ncuota, not the
                                ' cost-row number, along with the shared quincenaCounter.
                                diasPorcuotaGastos = increaseQuincena(diasPorcuotaGastos, ncuota, quincenaCounter)
                                fechaCuotaGasto = diasPorcuotaGastos
                                lisv.Items(ncuota - 1).SubItems.Add(oConfig.readDate(fechaCuotaGasto))
                            Case coreTypes.FrecuenciaDePagos.Mensual
                                diasXCuotas = diasXCuotas + 1
                                If cambiarAAlquilerDinero Then
                                    fechaCuotaGasto = diasPorcuotaGastos.AddDays(diasXCuotas * 30)
                                Else
                                    fechaCuotaGasto = diasPorcuotaGastos.AddMonths(diasXCuotas)
                                End If
                                lisv.Items(ncuota - 1).SubItems.Add(oConfig.readDate(fechaCuotaGasto))
                            Case coreTypes.FrecuenciaDePagos.Bimensual
                                diasXCuotas = diasXCuotas + 1
                                If cambiarAAlquilerDinero Then
                                    fechaCuotaGasto = diasPorcuotaGastos.AddDays(diasXCuotas * 60)
                                Else
                                    fechaCuotaGasto = diasPorcuotaGastos.AddMonths(diasXCuotas * 2)
                                End If
                                lisv.Items(ncuota - 1).SubItems.Add(oConfig.readDate(fechaCuotaGasto))
                            Case coreTypes.FrecuenciaDePagos.Trimestrales
                                diasXCuotas = diasXCuotas + 1
                                If cambiarAAlquilerDinero Then
                                    fechaCuotaGasto = diasPorcuotaGastos.AddDays(diasXCuotas * 90)
                                Else
                                    fechaCuotaGasto = diasPorcuotaGastos.AddMonths(diasXCuotas * 3)
                                End If
                                lisv.Items(ncuota - 1).SubItems.Add(oConfig.readDate(fechaCuotaGasto))
                            Case coreTypes.FrecuenciaDePagos.Semestrales
                                diasXCuotas = diasXCuotas + 1
                                If cambiarAAlquilerDinero Then
                                    fechaCuotaGasto = diasPorcuotaGastos.AddDays(diasXCuotas * 180)
                                Else
                                    fechaCuotaGasto = diasPorcuotaGastos.AddMonths(diasXCuotas * 6)
                                End If
                                lisv.Items(ncuota - 1).SubItems.Add(oConfig.readDate(fechaCuotaGasto))
                            Case coreTypes.FrecuenciaDePagos.Anual
                                diasXCuotas = diasXCuotas + 1
                                If cambiarAAlquilerDinero Then
                                    fechaCuotaGasto = diasPorcuotaGastos.AddDays(diasXCuotas * 360)
                                Else
                                    fechaCuotaGasto = diasPorcuotaGastos.AddMonths(diasXCuotas * 12)
                                End If
                                lisv.Items(ncuota - 1).SubItems.Add(oConfig.readDate(fechaCuotaGasto))
                        End Select

                        ' Capital and interest columns are 0 for cost rows; the tax column shows
                        ' the portion's tax.
                        lisv.Items(ncuota - 1).SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                        lisv.Items(ncuota - 1).SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                        lisv.Items(ncuota - 1).SubItems.Add(FormatCurrency(cuotaGastos, oConfig.decimalPlaces, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                        lisv = Nothing

                        ' Both the portion and its tax count toward the grand total.
                        totalidaddelprestamo = totalidaddelprestamo + porciones
                        totalidaddelprestamo = totalidaddelprestamo + cuotaGastos
                        ' Keeps ncuota one past the last row, so the next CG row is indexed
                        ' correctly and the final count includes this one.
                        ncuota = ncuota + 1
                    End If

                    ncuotagasto = ncuotagasto + 1
                End While
            End If

            ' The count is ncuota - 1, which covers installment rows, the CantidadDeAbonado
            ' principal row and the stepped CG rows.
            cuotasNuevasBox.Text = (ncuota - 1) & " cuotas por un total de " & FormatCurrency(totalidaddelprestamo, oConfig.decimalPlaces, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

            ' The same grand total is also placed in txtMontoTotal.
            txtMontoTotal.Text = FormatCurrency(totalidaddelprestamo, oConfig.decimalPlaces, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)


        Catch ex As Exception
            ' Reported with the developingMachine and displayMessages flags, then thrown again so
            ' the caller sees the failure.
            debugg.handleMessage(ex, developingMachine, displayMessages)
            Throw ex
        Finally

        End Try
    End Sub

End Class
