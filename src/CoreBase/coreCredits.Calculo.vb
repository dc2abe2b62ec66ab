Imports System.Reflection
Imports CoreDB
Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>
    ''' The terms of the loan being built: amount, rate, installments and payment by the chosen
    ''' formula and frequency, the late-fee portions, and the installments a loan's terms give.
    ''' </summary>
    Partial Public Class coreCredits
        ''' <summary>The date the loan was started with; the first due date counts one period from it.</summary>
        Public Property fechaInicial As Date
        ''' <summary>The payment frequency ticked in the "Forma de Pago" menu.</summary>
        Public Property formaDePagos As FrecuenciaDePagos = FrecuenciaDePagos.Mensual
        ''' <summary>The calculation formula chosen in the "Fórmula" menu.</summary>
        Public Property oIncurrimientos As Incurrimiento
        ''' <summary>Whether months count as 30 days (Parametros.RedondearMeses).</summary>
        Public Property redondearMesesA30Dias As Boolean

        ''' <summary>The menu text of each payment frequency (FormaDePagoContextMenu).</summary>
        Private Shared ReadOnly frecuenciaDelMenu As New Dictionary(Of String, FrecuenciaDePagos) From {
            {"Diario", FrecuenciaDePagos.Diariamente}, {"Interdiario", FrecuenciaDePagos.Interdiario}, {"Semanal", FrecuenciaDePagos.Semanalmente},
            {"Decenal", FrecuenciaDePagos.Decenal}, {"BiSemanal", FrecuenciaDePagos.Catorcenal}, {"Quincenal", FrecuenciaDePagos.Quincenal},
            {"Mensual", FrecuenciaDePagos.Mensual}, {"Bimestral", FrecuenciaDePagos.Bimensual}, {"Trimestral", FrecuenciaDePagos.Trimestrales},
            {"Semestral", FrecuenciaDePagos.Semestrales}, {"Anual", FrecuenciaDePagos.Anual}}

        ''' <summary>The calculation core handed to the restructuring forms.</summary>
        Public Function oCoreCredit() As coreCredits
            Return Me
        End Function

        Public Function startDate(ByVal fecha As Date) As Date
            Return Config.curConf.startDate(fecha)
        End Function

        Public Function daysinMonth(ByVal fecha As Date) As Integer
            Return Date.DaysInMonth(fecha.Year, fecha.Month)
        End Function

        ''' <summary>
        ''' The next fortnightly due date after fecha (the 15th or the month's last day);
        ''' quincenaCounter gets the days of that fortnight and cuota counts on.
        ''' </summary>
        Public Function increaseQuincena(ByVal fecha As Date, ByRef cuota As Integer, ByRef quincenaCounter As Byte) As Date
            Dim ultimo As Integer = daysinMonth(fecha)
            Dim siguiente As Date
            If fecha.Day < 15 Then
                siguiente = New Date(fecha.Year, fecha.Month, 15)
            ElseIf fecha.Day < ultimo Then
                siguiente = New Date(fecha.Year, fecha.Month, ultimo)
            Else
                siguiente = New Date(fecha.Year, fecha.Month, 15).AddMonths(1)
            End If
            quincenaCounter = CByte(siguiente.Subtract(fecha.Date).Days)
            Return siguiente
        End Function

        ''' <summary>How many periods of a frequency fit in a month (the rate is monthly).</summary>
        Public Shared Function periodosPorMes(ByVal frecuencia As FrecuenciaDePagos) As Decimal
            Select Case frecuencia
                Case FrecuenciaDePagos.Diariamente : Return 30D
                Case FrecuenciaDePagos.CadaDosDias, FrecuenciaDePagos.Interdiario : Return 15D
                Case FrecuenciaDePagos.Semanalmente, FrecuenciaDePagos.semanal : Return Config.curConf.semanasDelMes
                Case FrecuenciaDePagos.Catorcenal : Return Config.curConf.catorcenasDelMes
                Case FrecuenciaDePagos.Decenal : Return 3D
                Case FrecuenciaDePagos.Quincenal, FrecuenciaDePagos.Quincenas : Return 2D
                Case FrecuenciaDePagos.Bimensual : Return 1D / 2D
                Case FrecuenciaDePagos.Trimestrales : Return 1D / 3D
                Case FrecuenciaDePagos.Semestrales : Return 1D / 6D
                Case FrecuenciaDePagos.Anual : Return 1D / 12D
                Case Else : Return 1D
            End Select
        End Function

        ''' <summary>
        ''' The terms of a loan of monto at tasaMensual percent a month in n installments: the payment
        ''' per installment, the total interest, the last (capital) payment of the formulas that
        ''' leave the capital to the end, and the rate of one period.
        ''' </summary>
        Public Shared Sub terminosDe(ByVal monto As Decimal, ByVal tasaMensual As Decimal, ByVal n As Integer, ByVal frecuencia As FrecuenciaDePagos,
                                     ByVal formula As Integer, ByRef pago As Decimal, ByRef interesTotal As Decimal, ByRef cuotaPrincipal As Decimal, ByRef tasa As Decimal)
            tasa = tasaMensual / 100D / periodosPorMes(frecuencia)
            cuotaPrincipal = 0
            Select Case formula
                Case IncurrimientoDePago.interesSimple_con_plazo_fijo, IncurrimientoDePago.Interes_Global
                    ' Fixed payment: each one pays the period's interest on the balance, the rest is capital.
                    pago = If(tasa = 0, monto / n, CDec(monto * tasa / (1 - Math.Pow(1 + tasa, -n))))
                    pago = Decimal.Round(pago, 2)
                    interesTotal = pago * n - monto
                Case IncurrimientoDePago.positivo, Incurrimiento.FN_Flat_Front_Balance
                    ' Equal capital, interest on the balance: the first payment is the largest.
                    interesTotal = Decimal.Round(monto * tasa * (n + 1) / 2D, 2)
                    pago = Decimal.Round(monto / n + monto * tasa, 2)
                Case IncurrimientoDePago.Amortizacion_Plazos, Incurrimiento.InteresCP
                    ' Interest every period on the pending capital, the capital with the last one.
                    pago = Decimal.Round(monto * tasa, 2)
                    interesTotal = pago * n
                    cuotaPrincipal = monto + pago
                Case IncurrimientoDePago.CantidadDeAbonado, Incurrimiento.InteresCLargo
                    ' Interest of each period on the capital, then the capital when the client pays it.
                    pago = Decimal.Round(monto * tasa, 2)
                    interesTotal = pago * n
                    cuotaPrincipal = monto
                Case IncurrimientoDePago.Pagos_Diferidos
                    interesTotal = Decimal.Round(monto * tasa * n, 2)
                    cuotaPrincipal = Decimal.Round((monto + interesTotal) / n, 2)
                    pago = cuotaPrincipal
                Case IncurrimientoDePago.varia_y_plazo_fijo, IncurrimientoDePago.amortizacionAdelantada, IncurrimientoDePago.FransAmericana
                    interesTotal = 0
                    pago = Decimal.Round(monto / n, 2)
                Case Else
                    ' Flat interest on the whole amount, spread evenly.
                    interesTotal = Decimal.Round(monto * tasa * n, 2)
                    pago = Decimal.Round((monto + interesTotal) / n, 2)
            End Select
        End Sub

        ''' <summary>
        ''' The installments a loan's terms give (Numero, Fecha, Monto, Principal), as the preview
        ''' shows them: from FechaInicioDeIncurrimiento (or one period after the loan date when the
        ''' loan's start is not later than it) one period apart, with the closing costs
        ''' spread over the installments.
        ''' </summary>
        Public Shared Function cuotasDe(ByVal prestamo As prestamosDS.spPrestamosRow, Optional ByVal loans As loanBase.loanManager = Nothing) As prestamosDS.spCuotasDataTable
            Dim cuotas As New prestamosDS.spCuotasDataTable
            Dim n As Integer = CInt(prestamo.CantidadDeCuotas)
            Dim monto As Decimal = CDec(prestamo.MontoPrestamo)
            Dim frecuencia As FrecuenciaDePagos = CType(CInt(prestamo.FrecuenciaDePagos), FrecuenciaDePagos)
            Dim formula As Integer = CInt(prestamo.Incurrimiento)
            Dim pago, interesTotal, cuotaPrincipal, tasa As Decimal
            terminosDe(monto, CDec(prestamo.Interes), n, frecuencia, formula, pago, interesTotal, cuotaPrincipal, tasa)
            If Not IsDBNull(prestamo.MontoPorPagos) AndAlso CDec(prestamo.MontoPorPagos) > 0 Then pago = CDec(prestamo.MontoPorPagos)
            Dim costo As Decimal = If(IsDBNull(prestamo.CostosDeCierre), 0D, Decimal.Round(CDec(prestamo.CostosDeCierre) / n, 2))
            Dim excluir As Boolean = Not IsDBNull(prestamo.excluirDiasFestivos) AndAlso CBool(prestamo.excluirDiasFestivos)
            Dim primera As Date = CDate(prestamo.FechaInicioDeIncurrimiento).Date
            ' Disbursing moves the start to the disbursement day: the first installment falls one period later.
            If Not IsDBNull(prestamo.Fecha) AndAlso primera <= CDate(prestamo.Fecha).Date Then primera = Config.curConf.sumarPeriodos(frecuencia, CDate(prestamo.Fecha).Date, 1, False)
            Dim balance As Decimal = monto
            Dim capitalIgual As Decimal = Decimal.Round(monto / n, 2)
            Dim agregar = Sub(numero As Integer, fecha As Date, total As Decimal, capital As Decimal)
                              Dim dias As Integer = 0
                              If loans IsNot Nothing Then fecha = loans.proximoFechaCobrable(fecha, dias, frecuencia, Nothing, excluir)
                              Dim fila As prestamosDS.spCuotasRow = cuotas.NewRow()
                              fila.PrestamoID = prestamo.PrestamoID : fila.Numero = numero : fila.Fecha = fecha
                              fila.Monto = total : fila.Principal = capital : fila.Estado = estados.Adelantada
                              cuotas.Rows.Add(fila)
                          End Sub
            For k As Integer = 1 To n
                Dim fecha As Date = Config.curConf.sumarPeriodos(frecuencia, primera, k - 1, False)
                Dim total As Decimal = pago
                Dim capital As Decimal
                Select Case formula
                    Case IncurrimientoDePago.interesSimple_con_plazo_fijo, IncurrimientoDePago.Interes_Global
                        capital = pago - Decimal.Round(balance * tasa, 2)
                    Case IncurrimientoDePago.positivo, Incurrimiento.FN_Flat_Front_Balance
                        capital = capitalIgual
                        total = capital + Decimal.Round(balance * tasa, 2)
                    Case IncurrimientoDePago.Amortizacion_Plazos, Incurrimiento.InteresCP
                        capital = If(k = n, monto, 0D)
                        If k = n Then total = cuotaPrincipal
                    Case IncurrimientoDePago.CantidadDeAbonado, Incurrimiento.InteresCLargo
                        capital = 0
                    Case Else
                        capital = capitalIgual
                End Select
                ' The last installment takes the rounding, so the capital adds up to the amount lent.
                If k = n AndAlso capital <> 0 Then total += balance - capital : capital = balance
                balance -= capital
                agregar(k, fecha, total + costo, capital + costo)
                If (formula = IncurrimientoDePago.CantidadDeAbonado OrElse formula = Incurrimiento.InteresCLargo) AndAlso k = n Then agregar(n + 1, fecha, monto, monto)
            Next
            Return cuotas
        End Function

        ''' <summary>
        ''' Calculates the terms of curContract from the editor's boxes (the texts are written back
        ''' formatted): amount, closing costs, monthly rate, installments and the payment per
        ''' installment of the chosen formula and frequency, then the late-fee portions.
        ''' Raises completedTermsCalculation.
        ''' </summary>
        Public Sub calculateTerms(ByVal loans As loanBase.loanManager, ByRef montoAprobado As String, ByRef costoDeCierre As String, ByRef intereses As String,
                                  ByVal reTerm As Boolean, ByRef termino As String, ByRef cuotas As String, ByRef graciaMoratoriaCuota As String,
                                  ByRef montoPrestamo As String, ByRef pagos As String, ByRef montoTotal As String, ByRef graciaMoratoria As String,
                                  ByRef montoMesMoratorio As String, ByRef porcentajeMoratorio As String, ByRef montoCuotaMoratoria As String)
            oLoans = loans
            Dim conf As Config.curConf = configuracion()
            Dim fila As prestamosDS.spPrestamosRow = curContract.PrestamoRow
            Dim n As Integer = Config.curConf.toDigits(cuotas)
            If n <= 0 Then Throw New ArgumentException("Debe indicar la cantidad de cuotas.")
            Dim monto As Decimal = conf.toDecimal(montoAprobado)
            If monto <= 0 Then Throw New ArgumentException("Debe indicar el monto aprobado.")
            Dim costos As Decimal = conf.toDecimal(costoDeCierre)
            Dim tasaMensual As Decimal = conf.toDecimal(intereses, False)
            Dim formula As Integer = If(IsDBNull(fila.Incurrimiento), CInt(oIncurrimientos), CInt(fila.Incurrimiento))
            Dim pago, interesTotal, cuotaPrincipal, tasa As Decimal
            terminosDe(monto, tasaMensual, n, formaDePagos, formula, pago, interesTotal, cuotaPrincipal, tasa)
            If formula = Incurrimiento.Personalizado AndAlso conf.toDecimal(pagos) > 0 Then
                pago = conf.toDecimal(pagos)
                interesTotal = pago * n - monto
            End If

            fila.MontoAprobado = monto
            fila.MontoPrestamo = monto
            fila.CostosDeCierre = costos
            fila.Interes = tasaMensual
            fila.CantidadDeCuotas = n
            fila.FrecuenciaDePagos = formaDePagos
            fila.Incurrimiento = formula
            fila.MontoPorPagos = pago
            fila.montoInteresMensual = Decimal.Round(monto * tasaMensual / 100D, 2)
            fila.Termino = Decimal.Round(n / periodosPorMes(formaDePagos), 2)
            fila.MontoEstimadoAlTermino = monto + interesTotal + costos
            If IsDBNull(fila.FechaInicioDeIncurrimiento) AndAlso Not IsDBNull(fila.Fecha) Then
                fila.FechaInicioDeIncurrimiento = Config.curConf.proximaFechaDePago(formaDePagos, CDate(fila.Fecha), redondearMesesA30Dias, 1)
            End If
            With curContract
                .curInteres = tasa
                .interestTotal = interesTotal
                .cuotaPrincipal = cuotaPrincipal
                .interesCompuesto = formula = IncurrimientoDePago.Interes_Global
                .capitalEnAlquiler = True
                .costosDeTramites = costos
                .modoCostoDeCierre = tipoDeCostosDeTramites.AlCapital
                .curPorcentajeImpuesto = If(.implementarImpuesto IsNot Nothing AndAlso CBool(.implementarImpuesto), .porcentajeImpuestos, 0D)
            End With

            montoAprobado = FormatCurrency(monto, conf.decimalPlaces)
            costoDeCierre = FormatCurrency(costos, conf.decimalPlaces)
            intereses = conf.smoothDecimals(tasaMensual) & "%"
            cuotas = n.ToString
            termino = conf.smoothDecimals(CDec(fila.Termino))
            montoPrestamo = FormatCurrency(monto, conf.decimalPlaces)
            pagos = FormatCurrency(pago, conf.decimalPlaces)
            montoTotal = FormatCurrency(CDec(fila.MontoEstimadoAlTermino), conf.decimalPlaces)
            calculatePorcionesMoratorias(loans, pagos, montoMesMoratorio, porcentajeMoratorio, montoCuotaMoratoria, graciaMoratoria, graciaMoratoriaCuota)
            RaiseEvent completedTermsCalculation()
        End Sub

        ''' <summary>
        ''' The late fee of one overdue installment (the late-fee percentage of the payment) and of a
        ''' month of them, the months of grace and the grace days per installment (FrecuenciaMoratoria),
        ''' into curContract's loan and the boxes.
        ''' </summary>
        Public Sub calculatePorcionesMoratorias(ByVal loans As loanBase.loanManager, ByRef pagos As String, ByRef montoMesMoratorio As String, ByRef porcentajeMoratorio As String,
                                                ByRef montoCuotaMoratoria As String, ByRef graciaMoratoria As String, ByRef graciaMoratoriaCuota As String)
            Dim conf As Config.curConf = configuracion()
            Dim fila As prestamosDS.spPrestamosRow = curContract.PrestamoRow
            Dim porcentaje As Decimal = conf.toDecimal(porcentajeMoratorio, False)
            Dim porCuota As Decimal = Decimal.Round(conf.toDecimal(pagos) * porcentaje / 100D, conf.decimalPlaces)
            Dim gracia As Integer = Config.curConf.toDigits(graciaMoratoria)
            fila.PorcentajeMoratorio = porcentaje
            fila.PorcionMoratoriaPorCuota = porCuota
            fila.FrecuenciaMoratoria = Config.curConf.toDigits(graciaMoratoriaCuota)
            fila.perdonMoratorioTermino = gracia
            porcentajeMoratorio = conf.smoothDecimals(porcentaje) & "%"
            montoCuotaMoratoria = FormatCurrency(porCuota, conf.decimalPlaces)
            montoMesMoratorio = FormatCurrency(porCuota * periodosPorMes(formaDePagos), conf.decimalPlaces)
            graciaMoratoria = gracia.ToString
            graciaMoratoriaCuota = Config.curConf.toDigits(graciaMoratoriaCuota).ToString
        End Sub

        ''' <summary>
        ''' Recalculates the terms from the editor's boxes after a date, rate, frequency or formula
        ''' changed, and redraws the installment preview when asked.
        ''' </summary>
        Public Sub recalcularLosPagos(ByVal verCuotas As Boolean)
            Dim caja = Function(nombre As String) DirectCast(Controls.Find(nombre, True)(0), TextBox)
            If caja("txtMontoAprobado").Text = "" OrElse Config.curConf.toDigits(caja("txtCuotas").Text) <= 0 Then Return
            calculateTerms(If(oLoans, New loanBase.loanManager), caja("txtMontoAprobado").Text, caja("txtCostoDeCierre").Text, caja("txtIntereses").Text, True,
                           caja("txtTermino").Text, caja("txtCuotas").Text, caja("txtGraciaMoratoriaCuota").Text, caja("txtMontoPrestamo").Text, caja("txtPagos").Text,
                           caja("txtMontoTotal").Text, caja("txtGraciaMoratoria").Text, caja("txtMontoMesMoratorio").Text, caja("txtPorcentageMoratorio").Text,
                           caja("txtMontoCuotaMoratoria").Text)
            If verCuotas Then GetType(coreCredits).Assembly.GetType("TalteNo.LoanControl").GetMethod("distributeCuotasNuevas", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Me, Nothing)
        End Sub

        ''' <summary>
        ''' Ticks the payment frequency in the "Forma de Pago" menu, gives it to the loan with its
        ''' first due date one period after the loan date, and recalculates when asked.
        ''' </summary>
        Public Sub marcarFormasDePagos(ByVal frecuencia As FrecuenciaDePagos, ByVal recalcular As Boolean)
            formaDePagos = frecuencia
            Config.curConf.FrecuenciaDePagoIndex = frecuencia
            Dim menu = TryCast(miembro("FormaDePagoContextMenu"), ContextMenuStrip)
            If menu IsNot Nothing Then
                For Each item As ToolStripItem In menu.Items
                    If TypeOf item Is ToolStripMenuItem Then DirectCast(item, ToolStripMenuItem).Checked = frecuenciaDelMenu.ContainsKey(item.Text) AndAlso frecuenciaDelMenu(item.Text) = frecuencia
                Next
            End If
            Dim fila As prestamosDS.spPrestamosRow = curContract.PrestamoRow
            fila.FrecuenciaDePagos = frecuencia
            If Not IsDBNull(fila.Fecha) Then
                fila.FechaInicioDeIncurrimiento = Config.curConf.proximaFechaDePago(frecuencia, CDate(fila.Fecha), redondearMesesA30Dias, 1)
                Dim cuotaInicial = TryCast(miembro("lnkCuotaInicial"), LinkLabel)
                If cuotaInicial IsNot Nothing Then cuotaInicial.Text = CDate(fila.FechaInicioDeIncurrimiento).ToShortDateString
            End If
            If recalcular Then recalcularLosPagos(True)
        End Sub

        ''' <summary>Shows the code of the loan being built in the title of the terms box.</summary>
        Public Sub updatePrestamoIDDisplay(ByVal ptent As Object, ByRef titulo As String, ByVal modo As Integer)
            titulo = "Parámetros - " & CStr(curContract.curPrestamoID) & If(modo > 0, " (" & CType(modo, modoDePrestamo).ToString & ")", "")
        End Sub

        ''' <summary>The program's settings of the loan screen (its oConfig), or of the loan engine.</summary>
        Private Function configuracion() As Config.curConf
            Dim conf = TryCast(miembro("oConfig"), Config.curConf)
            If conf Is Nothing AndAlso oLoans IsNot Nothing Then conf = oLoans.oConfig
            Return If(conf, New Config.curConf)
        End Function

        ''' <summary>A field or control of the loan screen built on this class, by name.</summary>
        Private Function miembro(ByVal nombre As String) As Object
            Const flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
            Dim propiedad As PropertyInfo = Me.GetType().GetProperty(nombre, flags)
            If propiedad IsNot Nothing Then Return propiedad.GetValue(Me)
            Dim campo As FieldInfo = Me.GetType().GetField(nombre, flags)
            Return If(campo Is Nothing, Nothing, campo.GetValue(Me))
        End Function
    End Class
End Namespace
