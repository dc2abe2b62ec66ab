' Builds the installment list for one loan from its recalculated payment rows and keeps per-row
' payment records for later use. The loan's installments are first recalculated, and a background
' thread is started to load its abonos. The loop then reads the loan's payment rows one by one.
' Gastos de cobranza and cuota rows each append a new ListCuotas row. Mora, CoutaSinAmortizacion
' and numbered seguro rows instead fold their amounts into an existing row, found by the row's
' Numero, so those rows only work after the cuota they refer to is in the list. cuotasView records
' go into oCuotaViews and oMorasViews, and the running totals end up in cuotasBox and lblstatus.
Imports System.Threading
Imports coreConstruccion.construcion
Imports coreCredits.credits
Imports coreTech.setup
Imports CoreBase
Imports CoreDB
Imports System.Globalization
Imports TalteNo.LoanControl
Imports coreTypes
Imports loanBase
Imports DocPortes
Imports coreConstruccion
Imports CoreDB.prestamosDS

Partial Public Class LoanControl
    Inherits CoreBase.coreCredits

#Region "Metodos de control de la aplicacion para los prestamos"

    ''' <summary>
    ''' Este procedimiento distribuye y calcula las cuotas que ya han sido re calculadas, el tipo de cobro esta ligado al prestamo
    ''' </summary>
    ''' <param name="curPrestamoCuotas">Es el row que contiene toda la informacion de los prestamos </param>
    Sub distributeCuotasChanged20230123(ByVal curPrestamoCuotas As spPrestamosRow)

        ' Index of the ListCuotas row being filled. It moves forward only after a gastos de
        ' cobranza or cuota row is appended, and every SubItems.Add in those branches addresses
        ' that row through this index.
        Dim itemIndex As Integer = 0
        ' pagosPedientesNum counts unsettled gastos and cuota rows. montoPagadoTotal adds up
        ' settled amounts plus partial abonos from every row type, and is shown as "Pagado" in the
        ' summary.
        Dim pagosPedientesNum As Integer = 0
        Dim montoPagadoTotal As Decimal = 0

        ' Running amount still owed. Unsettled gastos, cuota, mora and seguro rows add their Monto
        ' here; cuota and seguro abonos are taken back out. It is shown as "Pendiente".
        Dim montoPagosPedientes As Decimal = 0

        ' cantidadDeAbonoCapital counts settled gastos and cuota rows. cuotasVencidasNum counts
        ' cuotas due on or before currentDate whose total is still above what was collected.
        Dim cantidadDeAbonoCapital As Integer = 0
        Dim cuotasVencidasNum As Integer = 0

        ' moraTotal sums every mora Monto and descuentosMoratorios sums mora discounts. Both feed
        ' the status line text.
        Dim moraTotal As Decimal = 0
        Dim descuentosMoratorios As Decimal = 0
        ' Running sum of partial abonos found for gastos, cuotas, moras and seguros. The cuota
        ' branch resets it to zero at the start of each cuota row.
        Dim abonadoGasto As Decimal = 0

        ' montoCobrado is per-row scratch for the collected amount. montoSegurosPendientes adds up
        ' discount plus abonos of each unsettled cuota.
        Dim montoCobrado As Decimal = 0
        Dim montoSegurosPendientes As Decimal = 0

        Dim seguroIndex As Integer = 0

        ' cuotaPagoTotal and montoCuotaTotal hold amounts read back from, or about to be written
        ' to, a list row's monto and total columns.
        Dim cuotaPagoTotal As Decimal = 0
        Dim montoCuotaTotal As Decimal = 0

        ' cuotasCurIndex walks the fetched table. cuotaViewIndex starts at 1 because it is the
        ' next slot to fill in oCuotaViews, and slot 0 is used by a seguro row whose Numero is 0.
        Dim cuotasCurIndex As Integer = 0
        Dim cuotaViewIndex As Integer = 1
        Dim tipoDePagoCur As coreTypes.TipoDeCobro = coreTypes.TipoDeCobro.cuota
        ' -1 means no mora group has started yet. The first mora row sets it to that row's cuota
        ' number, and each later change of number closes the previous group.
        Dim cuotasMoraNumero As Long = -1
        ' Byte counters that cap the abono lookups: at most two unsettled gastos rows and two
        ' cuota rows query the database per call.
        Dim abonosMoraCount As Byte = 0
        Dim abonosCuotasCount As Byte = 0
        ' Starts at -1 so the first cuota row brings it to 0. It is used only in diagnostic
        ' messages.
        Dim cuotasCount As Short = -1
        Dim moraCount As Long = -1
        Dim gastosItem As ListViewItem = Nothing
        Dim descuentoMoratorio As Decimal = 0
        Dim moraTotalMenosDescuentoMoratorio As Decimal = 0
        Dim moraCobradaTotal As Decimal = 0

        Dim porcionImpuestosPorCuotasIncluidos As Decimal = 0

        ' Set to 1 once a seguro row with Numero 0 has been inserted at the top of the list,
        ' shifting later seguro rows down by one position.
        Dim gastosSegurosCounter As Short = 0
        ' Makes sure only the first unsettled seguro row with Numero above zero looks up its
        ' abonos.
        Dim isDeduccionGastos As Boolean = False

        ' Sum of unsettled gastos de cobranza amounts net of their abonos, shown as "Gastos" in
        ' the summary.
        Dim gastosCapitalizone As Decimal = 0

        Try
            ' Records the loan being shown on the shared loans object before recalculating, so
            ' later calls on PTent.oLoans work on this loan.
            PTent.oLoans.curPrestamoID = curPrestamoCuotas.PrestamoID
            PTent.descriptionTip.Hide(PTent)
            ' FormatCurrency and the CDec reads of formatted cells below follow the current
            ' culture. Setting it here makes every written and read-back amount use the configured
            ' currency.
            Thread.CurrentThread.CurrentCulture = New CultureInfo(oConfig.curMoneda)
            ' Recalculates the loan's installments as of currentDate before any rows are read.
            ' Because of this, the rows fetched next already reflect the recalculation.
            PTent.oLoans.actualizarCuota(curPrestamoCuotas, PTent.oLoans.currentDate)
            ' Loads the abonos table on a background thread. The loop below does not wait for it;
            ' it queries abonos directly through spAbonosTA.
            loadCurAbonosTableThread = New Thread(AddressOf loadCurAbonosTable)
            loadCurAbonosTableThread.IsBackground = True
            loadCurAbonosTableThread.Start()


            ' Zero width keeps the ID, paid flag, loan ID and charge-type columns in each row for
            ' code to read while hiding them from the user.
            listCuotaID.Width = 0
            listCuotaPagada.Width = 0
            listCuotaPrestamoID.Width = 0
            listCuotaTipoDeCobro.Width = 0

            ' Clears the list because every later Items(index) reference assumes the list holds
            ' only rows added by this call.
            ListCuotas.Items.Clear()

            PTent.cuotaPrestamoID = curPrestamoCuotas.PrestamoID
            Try

            Catch

            End Try

            ' Fetches the loan's payment rows. The loop reads them in the order returned, and
            ' mora, extra and seguro rows rely on their cuota already having been appended.
            PTent.oLoans.spCuotasListViewTAble = PTent.oLoans.spCuotasListViewTA.spCuotasPrestamoIDListView(curPrestamoCuotas.PrestamoID, 5)


            ' Remembers the PagoID of the last seguro row handled; -1 means none yet.
            Dim oldCostoCuotaID As Long = -1
            Dim abonosACostos As Decimal = 0
            Dim impuestos As Decimal = 0
            Dim tipoDeGasto As coreTypes.TipoDeCobro = coreTypes.TipoDeCobro.Ninguna
            Dim montoPrestamoCur As Decimal = 0
            Dim interesEnCuotaTotal As Decimal = 0
            Dim montoImpuesto As Decimal = 0
            Dim interesesIvaTotal As Decimal = 0
            ' Remembers the list index of the first gastos de cobranza row; -1 until one is seen.
            Dim primerGastoIndex As Short = -1
            ' Optional per-row amounts for the gastos rows. While cuotasCurPos is past its end,
            ' the column gets zero.
            Dim cuotasCur As String() = New String() {}
            Dim cuotasCurPos As Short = 0
            Dim cantidadImpuestosIncluidosMora As Decimal = 0
            Dim totalMoras As Decimal = 0

            ' Starting balance for the principal countdown in the cuota branch; it appears in the
            ' diagnostic message.
            montoPrestamoCur = curPrestamoCuotas.MontoPrestamo

            ' Total of unsettled seguro amounts after subtracting abonos found for them, shown as
            ' "Seguros" in the summary.
            Dim montoImporteCuotasPagadas As Decimal = 0

            ' One pass per fetched row. Each pass reads the current payment's type, state, amount
            ' and number from PTent.oLoans.spPagosViewRow and dispatches on TipoDeCuota.
            Do While PTent.oLoans.spCuotasListViewTAble.Count > cuotasCurIndex
                PTent.oLoans.spCuotaListViewRow = PTent.oLoans.spCuotasListViewTAble(cuotasCurIndex)
                tipoDePagoCur = PTent.oLoans.spPagosViewRow.TipoDeCuota

                ' On development machines, logs each row's ID, charge-type name and number to
                ' trace the order in which rows arrive.
                If Config.curConf.developingMachine Then Debug.debugg.handleMessage(PTent.oLoans.spPagosViewRow.PagoID & " Tipo de Cobro " & [Enum].GetName(GetType(coreTypes.TipoDeCobro), PTent.oLoans.spPagosViewRow.TipoDeCuota) & " número " & PTent.oLoans.spPagosViewRow.Numero, "distributeCuotas", True, True)

                Select Case tipoDePagoCur

                    ' Collection charges get their own list row, labelled "GC-" plus their number.
                    ' Estado 4 marks a fully settled row throughout this method.
                    Case coreTypes.TipoDeCobro.GastosDeCobranza

                        abonosACostos = 0
                        descuentoMoratorio = 0

                        ' Abonos are only looked up for unsettled rows, and only for the first two
                        ' such gastos rows in this call. Later ones keep abonosACostos at zero.
                        If PTent.oLoans.spPagosViewRow.Estado <> 4 Then

                            If abonosMoraCount < 2 Then
                                abonosMoraCount = abonosMoraCount + 1

                                abonosACostos = CDec(PTent.oLoans.spAbonosTA.spAbonadoCuotaID(PTent.oLoans.spPagosViewRow.PagoID, CoreBase.TipoDePeriodo.Abonos, CoreBase.TipoDeCobro.GastosDeCobranza, CoreBase.TipoDeCobro.Ninguna, CoreBase.TipoDeCobro.Ninguna))
                            End If

                        End If

                        ' Columns are added in a fixed order: ID, paid flag, loan ID, charge type,
                        ' label, amount, due date, settled status, then the remaining amounts.
                        ' Later branches find cells through the list's column indexes, so this
                        ' order must match the headers.
                        ListCuotas.Items.Add(PTent.oLoans.spPagosViewRow.PagoID)
                        ListCuotas.Items(itemIndex).SubItems.Add(0)

                        If primerGastoIndex = -1 Then primerGastoIndex = itemIndex
                        ListCuotas.Items(itemIndex).SubItems.Add(PTent.oLoans.spPagosViewRow.PrestamoID)
                        ListCuotas.Items(itemIndex).SubItems.Add(CoreBase.TipoDeCobro.GastosDeCobranza)

                        If PTent.oLoans.spPagosViewRow.Estado <> 4 Then
                            ' Grows oCuotaViews so that cuotaViewIndex is a valid slot before the
                            ' view is stored further down.
                            ReDim Preserve oCuotaViews(cuotaViewIndex)

                            curCuotaView = New cuotasView

                            curCuotaView.costoCuotaID = PTent.oLoans.spPagosViewRow.PagoID
                            curCuotaView.abonoACosto = abonosACostos


                            ' Only the unpaid part counts toward the Gastos total. For example, a
                            ' Monto of 300 with 100 already paid adds 200.
                            gastosCapitalizone = gastosCapitalizone + PTent.oLoans.spPagosViewRow.Monto - abonosACostos
                        End If

                        ListCuotas.Items(itemIndex).SubItems.Add("GC-" & PTent.oLoans.spPagosViewRow.Numero)

                        ' A settled row shows its full amount; an open row shows what is left
                        ' after abonos.
                        If PTent.oLoans.spPagosViewRow.Estado = 4 Then
                            ListCuotas.Items(itemIndex).SubItems.Add(FormatCurrency(PTent.oLoans.spPagosViewRow.Monto, oConfig.decimalPlaces))
                        Else
                            ListCuotas.Items(itemIndex).SubItems.Add(FormatCurrency(PTent.oLoans.spPagosViewRow.Monto - abonosACostos, oConfig.decimalPlaces))
                        End If
                        ' The date format follows configuration, and the column header text is
                        ' padded to match the long format.
                        If Config.curConf.fechaDeVencimientoLarga Then

                            ListCuotas.Items(itemIndex).SubItems.Add(oConfig.readDate(PTent.oLoans.spPagosViewRow.Fecha))
                            listCuotaVence.Text = "                Vence El"
                        Else
                            ListCuotas.Items(itemIndex).SubItems.Add(oConfig.shortFecha(PTent.oLoans.spPagosViewRow.Fecha))
                            listCuotaVence.Text = "Vence El"
                        End If


                        ' With no settled date, a positive abono shows "Ha abonado" with the
                        ' amount in tomato; otherwise the row shows "No Saldada". A settled date
                        ' with Estado 4 shows that date instead.
                        If PTent.oLoans.spPagosViewRow.IsFechaSaldadaNull Then
                            If abonosACostos > 0 Then

                                ListCuotas.Items(itemIndex).ForeColor = Color.Tomato
                                ListCuotas.Items(itemIndex).SubItems.Add("Ha abonado " & FormatCurrency(abonosACostos, oConfig.decimalPlaces))
                                abonadoGasto = abonadoGasto + abonosACostos
                            Else
                                ListCuotas.Items(itemIndex).SubItems.Add("No Saldada")
                            End If
                        ElseIf PTent.oLoans.spPagosViewRow.Estado = 4 Then
                            ListCuotas.Items(itemIndex).ForeColor = Color.Green
                            If Config.curConf.fechaDeSaldoLarga Then
                                ListCuotas.Items(itemIndex).SubItems.Add(oConfig.readDate(PTent.oLoans.spPagosViewRow.FechaSaldada))
                                listCuotaSaldada.Text = "                Saldada El"
                            Else
                                ListCuotas.Items(itemIndex).SubItems.Add(oConfig.shortFecha(PTent.oLoans.spPagosViewRow.FechaSaldada))
                                listCuotaSaldada.Text = "Saldada El"
                            End If
                        Else
                            ListCuotas.Items(itemIndex).SubItems.Add("No Saldada")
                        End If

                        ListCuotas.Items(itemIndex).SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))

                        ' si es que esta saldada 
                        If PTent.oLoans.spPagosViewRow.Estado = 4 Then

                            ' A settled gastos row counts its full amount as paid. An open one
                            ' counts its full amount as pending and only its abonos as paid.
                            montoPagadoTotal = montoPagadoTotal + PTent.oLoans.spPagosViewRow.Monto
                            cantidadDeAbonoCapital = cantidadDeAbonoCapital + 1

                            If Not PTent.oLoans.spPagosViewRow.IsReciboNull Then ListCuotas.Items(itemIndex).SubItems.Add(PTent.oLoans.spPagosViewRow.Recibo)

                        Else
                            ListCuotas.Items(itemIndex).SubItems.Add("Ninguno")

                            montoPagosPedientes = montoPagosPedientes + PTent.oLoans.spPagosViewRow.Monto
                            montoPagadoTotal = montoPagadoTotal + abonosACostos
                            pagosPedientesNum = pagosPedientesNum + 1
                        End If


                        ' The collected column shows the full amount when settled, or just the
                        ' abonos otherwise.
                        If PTent.oLoans.spPagosViewRow.Estado = 4 Then
                            ListCuotas.Items(itemIndex).SubItems.Add(FormatCurrency(PTent.oLoans.spPagosViewRow.Monto, oConfig.decimalPlaces))
                        Else
                            ListCuotas.Items(itemIndex).SubItems.Add(FormatCurrency(abonosACostos, oConfig.decimalPlaces))
                        End If

                        ' Takes the next cuotasCur entry while one remains, otherwise writes zero.
                        If cuotasCur.Length > cuotasCurPos Then
                            ListCuotas.Items(itemIndex).SubItems.Add(FormatCurrency(cuotasCur.GetValue(cuotasCurPos), oConfig.decimalPlaces))
                            cuotasCurPos = cuotasCurPos + 1
                        Else
                            ListCuotas.Items(itemIndex).SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                        End If


                        ListCuotas.Items(itemIndex).SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                        ListCuotas.Items(itemIndex).SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                        ListCuotas.Items(itemIndex).SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))

                        ' The total column shows what is still owed on the charge, Monto minus
                        ' abonos.
                        ListCuotas.Items(itemIndex).SubItems.Add(FormatCurrency(PTent.oLoans.spPagosViewRow.Monto - abonosACostos, oConfig.decimalPlaces))



                        ' Only open gastos rows get a cuotasView, stored at the slot reserved
                        ' earlier, and only they advance cuotaViewIndex.
                        If PTent.oLoans.spPagosViewRow.Estado <> 4 Then
                            oCuotaViews.SetValue(curCuotaView, cuotaViewIndex)
                            cuotaViewIndex = cuotaViewIndex + 1
                        End If


                        ' The final color replaces the tomato set above: Estado 0 is dark gray,
                        ' settled is green, and an open row due on or before currentDate is red.
                        If PTent.oLoans.spPagosViewRow.Estado = 0 Then
                            ListCuotas.Items(itemIndex).ForeColor = Color.DarkGray
                        ElseIf PTent.oLoans.spPagosViewRow.Estado = 4 Then
                            ListCuotas.Items(itemIndex).ForeColor = Color.Green
                        ElseIf PTent.oLoans.spPagosViewRow.Fecha <= PTent.oLoans.currentDate Then
                            ListCuotas.Items(itemIndex).ForeColor = Color.Red
                        End If

                        itemIndex = itemIndex + 1



                    ' Each installment appends one row. Per-row accumulators are reset so amounts
                    ' from the previous row do not leak in.
                    Case coreTypes.TipoDeCobro.cuota

                        cuotasCount = cuotasCount + 1

                        abonosACostos = 0
                        descuentoMoratorio = 0
                        montoCobrado = 0
                        abonadoGasto = 0
                        totalMoras = 0


                        ' An unsettled cuota looks up abonos for the first two such rows. When
                        ' Incurrimiento is 2 or 9, the last installment (Numero equal to
                        ' CantidadDeCuotas) is also queried. For example, with five open cuotas
                        ' and Incurrimiento 2, cuotas 1, 2 and 5 are queried, and 3 and 4 keep
                        ' zero.
                        If PTent.oLoans.spPagosViewRow.Estado <> 4 Then
                            If curPrestamoCuotas.Incurrimiento = 2 Or curPrestamoCuotas.Incurrimiento = 9 Then
                                If curPrestamoCuotas.CantidadDeCuotas = PTent.oLoans.spPagosViewRow.Numero Then
                                    abonosACostos = CDec(PTent.oLoans.spAbonosTA.spAbonosCuotaIDMonto(PTent.oLoans.spPagosViewRow.PagoID, CoreBase.TipoDePeriodo.Abonos, CoreBase.TipoDeCobro.Cuotas, CoreBase.TipoDeCobro.cuota, CoreBase.TipoDeCobro.Moras))
                                ElseIf abonosCuotasCount < 2 Then
                                    abonosCuotasCount = abonosCuotasCount + 1
                                    abonosACostos = CDec(PTent.oLoans.spAbonosTA.spAbonosCuotaIDMonto(PTent.oLoans.spPagosViewRow.PagoID, CoreBase.TipoDePeriodo.Abonos, CoreBase.TipoDeCobro.Cuotas, CoreBase.TipoDeCobro.cuota, CoreBase.TipoDeCobro.Moras))
                                End If
                            ElseIf abonosCuotasCount < 2 Then
                                abonosCuotasCount = abonosCuotasCount + 1
                                abonosACostos = CDec(PTent.oLoans.spAbonosTA.spAbonosCuotaIDMonto(PTent.oLoans.spPagosViewRow.PagoID, CoreBase.TipoDePeriodo.Abonos, CoreBase.TipoDeCobro.Cuotas, CoreBase.TipoDeCobro.cuota, CoreBase.TipoDeCobro.Moras))
                            End If
                        End If
                        ListCuotas.Items.Add(PTent.oLoans.spPagosViewRow.PagoID)
                        ListCuotas.Items(itemIndex).SubItems.Add(0)
                        ListCuotas.Items(itemIndex).SubItems.Add(curPrestamoCuotas.PrestamoID)
                        ListCuotas.Items(itemIndex).SubItems.Add(CoreBase.TipoDeCobro.cuota)
                        ListCuotas.Items(itemIndex).SubItems.Add(PTent.oLoans.spPagosViewRow.Numero)

                        ' Every cuota row gets a view in oCuotaViews. The abono and payment fields
                        ' are filled only while the cuota is open.
                        curCuotaView = New cuotasView
                        ReDim Preserve oCuotaViews(cuotaViewIndex)
                        curCuotaView.cuotaID = PTent.oLoans.spPagosViewRow.PagoID
                        curCuotaView.cuotaNumero = PTent.oLoans.spPagosViewRow.Numero

                        If PTent.oLoans.spPagosViewRow.Estado <> 4 Then

                            curCuotaView.cuotaAbono = abonosACostos
                            ' montoImpuesto keeps the last value set by a CoutaSinAmortizacion row
                            ' of type cuota, so it is zero until such a row has been processed.
                            curCuotaView.montoPago = PTent.oLoans.spPagosViewRow.Monto + montoImpuesto
                            curCuotaView.showAbono = True
                        End If

                        If PTent.oLoans.spPagosViewRow.Estado = 4 Then
                            ListCuotas.Items(itemIndex).SubItems.Add(FormatCurrency(PTent.oLoans.spPagosViewRow.Monto + montoImpuesto, oConfig.decimalPlaces))

                        Else
                            ' A discount on the installment lowers the amount shown and is stored
                            ' on the view.
                            If Not PTent.oLoans.spPagosViewRow.IsDescuentoNull Then
                                descuentoMoratorio = PTent.oLoans.spPagosViewRow.Descuento
                                curCuotaView.cuotaDescuento = PTent.oLoans.spPagosViewRow.Descuento
                            End If

                            ' The displayed amount is the balance still owed. For example, Monto
                            ' 1000, abono 200, discount 50 and montoImpuesto 0 show 750, and
                            ' montoSegurosPendientes grows by 250.
                            ListCuotas.Items(itemIndex).SubItems.Add(FormatCurrency(PTent.oLoans.spPagosViewRow.Monto - abonosACostos - descuentoMoratorio + montoImpuesto, oConfig.decimalPlaces))
                            montoSegurosPendientes = montoSegurosPendientes + (descuentoMoratorio + abonosACostos)
                        End If
                        If Config.curConf.fechaDeVencimientoLarga Then

                            ListCuotas.Items(itemIndex).SubItems.Add(oConfig.readDate(PTent.oLoans.spPagosViewRow.Fecha))
                            listCuotaVence.Text = "                Vence El"
                        Else
                            ListCuotas.Items(itemIndex).SubItems.Add(oConfig.shortFecha(PTent.oLoans.spPagosViewRow.Fecha))
                            listCuotaVence.Text = "Vence El"
                        End If

                        ' A partial abono takes the status column. Otherwise the column shows "No
                        ' Saldada", or the settled date when Estado is 4.
                        If abonosACostos > 0 Then
                            ListCuotas.Items(itemIndex).SubItems.Add("Ha abonado " & FormatCurrency(abonosACostos, oConfig.decimalPlaces))
                            abonadoGasto = abonadoGasto + abonosACostos
                        Else
                            abonosACostos = 0
                            If PTent.oLoans.spPagosViewRow.IsFechaSaldadaNull Then
                                ListCuotas.Items(itemIndex).SubItems.Add("No Saldada")
                            Else
                                'si es que esta saldada 

                                If PTent.oLoans.spPagosViewRow.Estado = 4 Then 'si está totalmente saldada


                                    If Config.curConf.fechaDeSaldoLarga Then
                                        ListCuotas.Items(itemIndex).SubItems.Add(oConfig.readDate(PTent.oLoans.spPagosViewRow.FechaSaldada))
                                        listCuotaSaldada.Text = "                Saldada El"
                                    Else
                                        ListCuotas.Items(itemIndex).SubItems.Add(oConfig.shortFecha(PTent.oLoans.spPagosViewRow.FechaSaldada))
                                        listCuotaSaldada.Text = "Saldada El"
                                    End If

                                Else
                                    ListCuotas.Items(itemIndex).SubItems.Add("No Saldada")
                                End If
                            End If
                        End If


                        ' A settled cuota adds its full Monto to paid and shows its receipt if it
                        ' has one. An open one writes "Ninguno" in the receipt column.
                        ListCuotas.Items(itemIndex).SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                        If PTent.oLoans.spPagosViewRow.Estado = 4 Then
                            If Not PTent.oLoans.spPagosViewRow.IsReciboNull Then ListCuotas.Items(itemIndex).SubItems.Add(PTent.oLoans.spPagosViewRow.Recibo)
                            montoPagadoTotal = montoPagadoTotal + PTent.oLoans.spPagosViewRow.Monto
                            cantidadDeAbonoCapital = cantidadDeAbonoCapital + 1
                        Else
                            ListCuotas.Items(itemIndex).SubItems.Add("Ninguno")
                            montoPagosPedientes = montoPagosPedientes + PTent.oLoans.spPagosViewRow.Monto
                            pagosPedientesNum = pagosPedientesNum + 1

                            ' Pending grows by Monto minus abonos, and the abonos count as paid.
                            ' For example, 1000 with 200 paid adds 800 pending and 200 paid.
                            montoPagosPedientes = montoPagosPedientes - abonosACostos
                            montoPagadoTotal = montoPagadoTotal + abonosACostos

                            If Config.curConf.developingMachine Then Debug.debugg.handleMessage(pagosPedientesNum & " cuotas pendientes.", "distributeCuotas", Config.curConf.developingMachine, Config.curConf.developingMachine)
                        End If

                        ' Collected is the full Monto when settled, or the abonos when open. Mora
                        ' and seguro rows later add to this cell.
                        montoCobrado = 0
                        If PTent.oLoans.spPagosViewRow.Estado = 4 Then

                            montoCobrado = montoCobrado + PTent.oLoans.spPagosViewRow.Monto
                        Else
                            montoCobrado = montoCobrado + abonosACostos
                            curCuotaView.pagoCobrado = montoCobrado
                        End If

                        ListCuotas.Items(itemIndex).SubItems.Add(FormatCurrency(montoCobrado, oConfig.decimalPlaces))

                        'EL INTERES EN CUOTA
                        interesesIvaTotal = PTent.oLoans.spPagosViewRow.Monto - PTent.oLoans.spPagosViewRow.Principal

                        ' Interest is taken as Monto minus Principal, as computed on the previous
                        ' line. For example, Monto 1000 with Principal 800 shows 200.
                        interesEnCuotaTotal = interesesIvaTotal


                        ' This column starts with montoImpuesto. Mora rows read it back as their
                        ' starting total, and CoutaSinAmortizacion rows add to it.
                        ListCuotas.Items(itemIndex).SubItems.Add(FormatCurrency(montoImpuesto, oConfig.decimalPlaces))

                        ' Diagnostic dump of the tax and interest inputs for this cuota.
                        Debug.debugg.handleMessage("porcentajeImpuestos " & porcentajeImpuestos & vbCrLf &
                                               "interesExtrasEnCuota " & interesesIvaTotal & vbCrLf &
                                               "PTent.oLoans.spPagosViewRow.Principal " & PTent.oLoans.spPagosViewRow.Principal & vbCrLf &
                                               "PTent.oLoans.spPagosViewRow.Monto " & PTent.oLoans.spPagosViewRow.Monto & vbCrLf &
                                               "impuestos " & impuestos & vbCrLf &
                                               "(curPrestamoCuotas.Interes / 100)  " & (curPrestamoCuotas.Interes / 100) & vbCrLf &
                                               "montoImpuesto " & montoImpuesto & vbCrLf &
                                               "curInteresEnCuota " & interesEnCuotaTotal & vbCrLf &
                                               "porcionPorcentajeImpuesto " & porcionImpuestosPorCuotasIncluidos & vbCrLf &
                                               "curPrestamoCuotas.Interes " & curPrestamoCuotas.Interes & vbCrLf &
                                               "curBalance " & montoPrestamoCur,
                                               "distributeCuotasImpuestos", Config.curConf.developingMachine, Config.curConf.developingMachine)

                        ' For these incurrimiento types only, each cuota's Principal is taken off
                        ' the running loan balance.
                        If curPrestamoCuotas.Incurrimiento = TipoDeIncurrimiento.gastosBasico Or
                           curPrestamoCuotas.Incurrimiento = TipoDeIncurrimiento.gastosRedusidos Or
                           curPrestamoCuotas.Incurrimiento = TipoDeIncurrimiento.PeriodoDeGracia Or
                           curPrestamoCuotas.Incurrimiento = TipoDeIncurrimiento.PeriodoDeGraciaRedusido Or
                           curPrestamoCuotas.Incurrimiento = TipoDeIncurrimiento.PeriodoDeGraciaExecional Or
                           curPrestamoCuotas.Incurrimiento = TipoDeIncurrimiento.graciaSoloSobreElPrincipal Or
                           curPrestamoCuotas.Incurrimiento = TipoDeIncurrimiento.graciaSoloSobreElNotasPrincipal Then
                            montoPrestamoCur = montoPrestamoCur - PTent.oLoans.spPagosViewRow.Principal
                        End If


                        'imprimir principal
                        ListCuotas.Items(itemIndex).SubItems.Add(FormatCurrency(PTent.oLoans.spPagosViewRow.Principal, oConfig.decimalPlaces))
                        'imprimir intereses
                        ListCuotas.Items(itemIndex).SubItems.Add(FormatCurrency(interesEnCuotaTotal, oConfig.decimalPlaces))
                        'imprimir impuestos
                        ListCuotas.Items(itemIndex).SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))

                        'imprimir total de cuota
                        montoCuotaTotal = PTent.oLoans.spPagosViewRow.Monto + montoImpuesto

                        ListCuotas.Items(itemIndex).SubItems.Add(FormatCurrency(montoCuotaTotal, oConfig.decimalPlaces))

                        ' An open cuota's view records the full total, so the amount to collect is
                        ' known without reading the list.
                        If PTent.oLoans.spPagosViewRow.Estado <> 4 Then curCuotaView.totalCobrado = montoCuotaTotal

                        ' Estado 0 is dark gray. Otherwise, a total above what was collected and
                        ' due on or before currentDate turns tomato if partly paid, or red if not,
                        ' and counts as overdue. A fully covered row is green. For example, total
                        ' 1000 with 200 collected and due shows tomato.
                        If PTent.oLoans.spPagosViewRow.Estado = 0 Then
                            ListCuotas.Items(itemIndex).ForeColor = Color.DarkGray
                        ElseIf montoCuotaTotal > montoCobrado Then

                            If PTent.oLoans.spPagosViewRow.Fecha <= PTent.oLoans.currentDate Then
                                If abonosACostos > 0 Then ' si ha abonado a los gastos
                                    ListCuotas.Items(itemIndex).ForeColor = Color.Tomato
                                Else
                                    ListCuotas.Items(itemIndex).ForeColor = Color.Red
                                End If
                                cuotasVencidasNum = cuotasVencidasNum + 1
                            End If
                            If PTent.oLoans.spPagosViewRow.Estado <> 4 Then curCuotaView.showAbono = True

                        Else
                            ListCuotas.Items(itemIndex).ForeColor = Color.Green
                        End If


                        ' The view is stored at cuotaViewIndex, which then advances together with
                        ' itemIndex.
                        oCuotaViews.SetValue(curCuotaView, cuotaViewIndex)
                        cuotaViewIndex = cuotaViewIndex + 1
                        itemIndex = itemIndex + 1
                    ' Late fees do not get their own row. They update the cuota row at index
                    ' Numero - 1, adding to its moras, collected and total cells.
                    Case coreTypes.TipoDeCobro.Mora

                        totalMoras = 0
                        moraCount = 0
                        abonosACostos = 0
                        ' The cuota row's current moras, impuesto and total cells are read back as
                        ' decimals to continue accumulating from them.
                        moraTotalMenosDescuentoMoratorio = oConfig.toDecimal(ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems(listCuotaMoras.Index).Text, False, False)
                        totalMoras = oConfig.toDecimal(ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems(listCuotaImpuesto.Index).Text, False, False)
                        montoCuotaTotal = oConfig.toDecimal(ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems(listCuotaTotal.Index).Text, False, False)
                        ' moraTotalMenosDescuentoMoratorio becomes the previous moras cell plus
                        ' this row's Monto, and is written back to that cell below.
                        moraTotalMenosDescuentoMoratorio = moraTotalMenosDescuentoMoratorio + PTent.oLoans.spPagosViewRow.Monto
                        moraTotal = moraTotal + PTent.oLoans.spPagosViewRow.Monto


                        ' The related cuota turns red when the mora is neither PagoActivo nor
                        ' PagoSaldado.
                        If PTent.oLoans.spPagosViewRow.Estado <> TipoDeEstado.PagoActivo And PTent.oLoans.spPagosViewRow.Estado <> TipoDeEstado.PagoSaldado Then ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).ForeColor = Color.Red

                        ' A mora discount raises totalMoras, which is stored as
                        ' DescuentosMoratorios on the view, and raises the overall discount total
                        ' shown in the status line.
                        If Not PTent.oLoans.spPagosViewRow.IsDescuentoNull Then
                            totalMoras = totalMoras + PTent.oLoans.spPagosViewRow.Descuento
                            descuentosMoratorios = descuentosMoratorios + PTent.oLoans.spPagosViewRow.Descuento
                        End If

                        ' Moras are grouped per cuota number. When the number changes, the current
                        ' group view is stored in oMorasViews at the previous number and a new
                        ' view is started.
                        If cuotasMoraNumero = -1 Then
                            cuotasMoraNumero = PTent.oLoans.spPagosViewRow.Numero
                        End If

                        If cuotasMoraNumero <> PTent.oLoans.spPagosViewRow.Numero Then

                            If Not IsNothing(curMorasView) Then
                                oMorasViews.SetValue(curMorasView, cuotasMoraNumero)
                                curMorasView = New cuotasView
                            End If
                            cuotasMoraNumero = PTent.oLoans.spPagosViewRow.Numero
                        End If

                        If IsNothing(curMorasView) Then
                            curMorasView = New cuotasView
                        End If
                        ' A settled mora adds its full Monto to the cuota's collected cell, to
                        ' paid, to collected moras and to the view's totals.
                        If PTent.oLoans.spPagosViewRow.Estado = 4 Then

                            montoCobrado = oConfig.toDecimal(ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems.Item(listCuotaCobrado.Index).Text, False, False)

                            curMorasView.moraCuotaID = PTent.oLoans.spPagosViewRow.PagoID
                            curMorasView.cuotaAbono += abonosACostos
                            curMorasView.cuotaNumero = PTent.oLoans.spPagosViewRow.Numero
                            curMorasView.montoPago += PTent.oLoans.spPagosViewRow.Monto
                            curMorasView.abonoMoratorio += PTent.oLoans.spPagosViewRow.Monto
                            curMorasView.abonosAMoras += PTent.oLoans.spPagosViewRow.Monto
                            curMorasView.recibo = PTent.oLoans.spPagosViewRow.Recibo
                            curMorasView.fechaSaldado = Date.Parse(PTent.oLoans.spPagosViewRow.FechaSaldada)
                            curMorasView.montoMoratorio = moraTotalMenosDescuentoMoratorio
                            curMorasView.DescuentosMoratorios = totalMoras
                            curMorasView.totalCobrado += PTent.oLoans.spPagosViewRow.Monto

                            montoCobrado = montoCobrado + PTent.oLoans.spPagosViewRow.Monto
                            montoPagadoTotal = montoPagadoTotal + PTent.oLoans.spPagosViewRow.Monto
                            moraCobradaTotal = moraCobradaTotal + PTent.oLoans.spPagosViewRow.Monto

                            ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems.Item(listCuotaCobrado.Index).Text = FormatCurrency(montoCobrado, oConfig.decimalPlaces)

                        Else
                            ' An open mora counts its Monto as pending, looks up abonos for it,
                            ' and adds those abonos to the cuota's collected cell and to the view.
                            montoPagosPedientes = montoPagosPedientes + PTent.oLoans.spPagosViewRow.Monto

                            'PagoID, TipoDePeriodo, TipoDeCobro, DescripcionDeCobro, CobradoPor
                            abonosACostos = CDec(PTent.oLoans.spAbonosTA.spAbonosCuotaIDMonto(PTent.oLoans.spPagosViewRow.PagoID, CoreBase.TipoDePeriodo.Abonos, CoreBase.TipoDeCobro.Mora, CoreBase.TipoDeCobro.Ninguna, CoreBase.TipoDeCobro.Ninguna))
                            montoCobrado = oConfig.toDecimal(ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems.Item(listCuotaCobrado.Index).Text, False, False)
                            ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems.Item(listCuotaCobrado.Index).Text = FormatCurrency(montoCobrado + abonosACostos, oConfig.decimalPlaces)

                            curMorasView.moraCuotaID = PTent.oLoans.spPagosViewRow.PagoID
                            curMorasView.cuotaAbono += abonosACostos
                            curMorasView.cuotaNumero = PTent.oLoans.spPagosViewRow.Numero
                            curMorasView.abonoMoratorio += abonosACostos
                            curMorasView.abonosAMoras += abonosACostos
                            curMorasView.montoMoratorio += abonosACostos
                            curMorasView.DescuentosMoratorios = totalMoras
                            curMorasView.totalCobrado += abonosACostos

                            montoCobrado = montoCobrado + abonosACostos
                            montoPagadoTotal = montoPagadoTotal + abonosACostos
                            moraCobradaTotal = moraCobradaTotal + abonosACostos
                        End If

                        ' The cuota total grows by Monto plus abonos. For example, a total of 1000
                        ' with an open mora of 50 and 20 paid becomes 1070.
                        montoCuotaTotal = montoCuotaTotal + (PTent.oLoans.spPagosViewRow.Monto + abonosACostos)
                        abonadoGasto = abonadoGasto + abonosACostos
                        ' Writes the updated moras and total back to the cuota row so the next
                        ' mora for the same cuota continues from them.
                        ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems.Item(listCuotaMoras.Index).Text = FormatCurrency(moraTotalMenosDescuentoMoratorio, oConfig.decimalPlaces)
                        ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems.Item(listCuotaTotal.Index).Text = FormatCurrency(montoCuotaTotal, oConfig.decimalPlaces)
                        Exit Select

                    ' Extra charges without amortization are attached to an existing cuota row by
                    ' number. Only those whose Tipo is cuota change anything; the mora, gastos and
                    ' seguro cases do nothing.
                    Case coreTypes.TipoDeCobro.CoutaSinAmortizacion

                        tipoDeGasto = CType(PTent.oLoans.spPagosViewRow.Tipo, coreTypes.TipoDeCobro)
                        Select Case tipoDeGasto

                            Case coreTypes.TipoDeCobro.Mora
                            Case coreTypes.TipoDeCobro.GastosDeCobranza
                            Case coreTypes.TipoDeCobro.seguro
                            Case coreTypes.TipoDeCobro.cuota
                                ' Adds Monto to the cuota's impuesto cell and keeps the result in
                                ' montoImpuesto. For example, an impuesto of 0 plus 40 gives 40,
                                ' and later cuota rows add that 40 to their amounts.
                                montoImpuesto = oConfig.toDecimal(ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems(listCuotaImpuesto.Index).Text, False, False) + PTent.oLoans.spPagosViewRow.Monto
                                ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems(listCuotaImpuesto.Index).Text = FormatCurrency(montoImpuesto, oConfig.decimalPlaces)

                                ' CDec parses the currency text under the culture set at the start
                                ' of the method. The same amount is then added to the cuota's
                                ' monto cell.
                                cuotaPagoTotal = CDec(ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems(listCuotaMonto.Index).Text)
                                cuotaPagoTotal = cuotaPagoTotal + PTent.oLoans.spPagosViewRow.Monto
                                ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems(listCuotaMonto.Index).Text = FormatCurrency(cuotaPagoTotal, oConfig.decimalPlaces)

                                ' Only a settled extra charge raises the cuota's collected cell.
                                If PTent.oLoans.spPagosViewRow.Estado = 4 Then

                                    montoCobrado = CDec(ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems.Item(listCuotaCobrado.Index).Text)
                                    montoCobrado = montoCobrado + PTent.oLoans.spPagosViewRow.Monto
                                    ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems.Item(listCuotaCobrado.Index).Text = FormatCurrency(montoCobrado, oConfig.decimalPlaces)
                                End If

                                ' The cuota's total cell also grows by the extra charge.
                                montoCuotaTotal = CDec(ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems(listCuotaTotal.Index).Text)
                                montoCuotaTotal = montoCuotaTotal + PTent.oLoans.spPagosViewRow.Monto

                                ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems(listCuotaTotal.Index).Text = FormatCurrency(montoCuotaTotal, oConfig.decimalPlaces)
                                Exit Select

                        End Select
                    ' Insurance rows with Numero above zero update an existing row. A Numero of
                    ' zero builds a new row inserted at the top.
                    Case coreTypes.TipoDeCobro.seguro

                        If Config.curConf.developingMachine Then Debug.debugg.handleMessage("PTent.oLoans.spPagosViewRow.Numero " & PTent.oLoans.spPagosViewRow.Numero & "   segurosIndex " & seguroIndex & "  cuotasCurIndex  " & cuotasCount, "distributeCuotas", Config.curConf.developingMachine, Config.curConf.developingMachine)

                        abonosACostos = 0
                        If PTent.oLoans.spPagosViewRow.Numero > 0 Then
                            If Config.curConf.developingMachine Then Debug.debugg.handleMessage("PTent.oLoans.spPagosViewRow.Numero > 0 " & PTent.oLoans.spPagosViewRow.Numero & "   segurosIndex " & seguroIndex & "  cuotasCurIndex  " & cuotasCount, "distributeCuotas", Config.curConf.developingMachine, Config.curConf.developingMachine)

                            ' gastosSegurosCounter shifts the target row once a top seguro row
                            ' exists. For example, Numero 3 maps to index 3 after an insert, or to
                            ' 2 without one.
                            seguroIndex = PTent.oLoans.spPagosViewRow.Numero - 1 + gastosSegurosCounter

                            Try
                                ' Reads the target row's subitem 15 as the running total. If the
                                ' read fails, the error is logged and montoCuotaTotal keeps its
                                ' previous value.
                                montoCuotaTotal = oConfig.toDecimal(ListCuotas.Items(seguroIndex).SubItems(15).Text, False, False)
                            Catch ex As Exception
                                Debug.debugg.debugLog(ex, Config.curConf.displayMessages, Nothing)
                            End Try


                            ' The target row turns red when the seguro is neither PagoActivo nor
                            ' PagoSaldado and its date is before currentDate.
                            If PTent.oLoans.spPagosViewRow.Estado <> TipoDeEstado.PagoActivo And PTent.oLoans.spPagosViewRow.Estado <> TipoDeEstado.PagoSaldado Then
                                If PTent.oLoans.spPagosViewRow.Fecha < PTent.oLoans.currentDate Then ListCuotas.Items(seguroIndex).ForeColor = Color.Red
                            End If

                            ' A settled seguro adds its Monto to the row's collected cell and to
                            ' paid, and records receipt and settled date on the view.
                            If PTent.oLoans.spPagosViewRow.Estado = 4 Then

                                montoCobrado = oConfig.toDecimal(ListCuotas.Items(seguroIndex).SubItems(listCuotaCobrado.Index).Text, False, False)


                                If oldCostoCuotaID <> PTent.oLoans.spPagosViewRow.PagoID Then
                                    oldCostoCuotaID = PTent.oLoans.spPagosViewRow.PagoID
                                    curSegurosView = New cuotasView

                                End If

                                ' The view updated is the one already stored in oCuotaViews at
                                ' seguroIndex, so the seguro payment is merged into that slot and
                                ' written back.
                                curSegurosView = CType(oCuotaViews.GetValue(seguroIndex), cuotasView)

                                curSegurosView.seguroCuotaID = PTent.oLoans.spPagosViewRow.PagoID
                                curSegurosView.abonoASeguros = PTent.oLoans.spPagosViewRow.Monto
                                curSegurosView.seguroCuotaNumero = seguroIndex + 1
                                If Not PTent.oLoans.spPagosViewRow.IsReciboNull Then curSegurosView.recibo = PTent.oLoans.spPagosViewRow.Recibo
                                If Not PTent.oLoans.spPagosViewRow.IsFechaSaldadaNull Then curSegurosView.fechaSaldado = Date.Parse(PTent.oLoans.spPagosViewRow.FechaSaldada)
                                curSegurosView.totalCobrado += PTent.oLoans.spPagosViewRow.Monto
                                montoCobrado = montoCobrado + PTent.oLoans.spPagosViewRow.Monto
                                montoPagadoTotal = montoPagadoTotal + PTent.oLoans.spPagosViewRow.Monto
                                ListCuotas.Items(seguroIndex).SubItems.Item(listCuotaCobrado.Index).Text = FormatCurrency(montoCobrado, oConfig.decimalPlaces)

                                oCuotaViews.SetValue(curSegurosView, seguroIndex)

                            Else


                                ' An open seguro counts its Monto toward both the Seguros and
                                ' Pendiente totals.
                                montoImporteCuotasPagadas = montoImporteCuotasPagadas + PTent.oLoans.spPagosViewRow.Monto
                                montoPagosPedientes = montoPagosPedientes + PTent.oLoans.spPagosViewRow.Monto


                                ' Once a seguro PagoID has been seen, a different PagoID clears
                                ' curSegurosView.
                                If oldCostoCuotaID > 0 Then
                                    If oldCostoCuotaID <> PTent.oLoans.spPagosViewRow.PagoID Then
                                        oldCostoCuotaID = PTent.oLoans.spPagosViewRow.PagoID
                                        curSegurosView = Nothing
                                    Else
                                        oldCostoCuotaID = PTent.oLoans.spPagosViewRow.PagoID
                                    End If
                                End If


                                ' Only the first open seguro in this call queries its abonos. If
                                ' any exist, they move from pending and Seguros into collected and
                                ' paid, and the slot's view sets totalCobrado to that abono.
                                If isDeduccionGastos = False Then
                                    isDeduccionGastos = True
                                    abonosACostos = CDec(PTent.oLoans.spAbonosTA.spAbonosCuotaIDMonto(PTent.oLoans.spPagosViewRow.PagoID, CoreBase.TipoDePeriodo.Abonos, CoreBase.TipoDeCobro.Seguros, CoreBase.TipoDeCobro.Ninguna, CoreBase.TipoDeCobro.Ninguna))
                                    If abonosACostos > 0 Then


                                        montoCobrado = oConfig.toDecimal(ListCuotas.Items(seguroIndex).SubItems(listCuotaCobrado.Index).Text, False, False)
                                        curSegurosView = CType(oCuotaViews.GetValue(seguroIndex), cuotasView)

                                        curSegurosView.seguroCuotaID = PTent.oLoans.spPagosViewRow.PagoID
                                        curSegurosView.abonoASeguros += abonosACostos
                                        curSegurosView.seguroCuotaNumero = seguroIndex + 1
                                        If Not PTent.oLoans.spPagosViewRow.IsReciboNull Then curSegurosView.recibo = PTent.oLoans.spPagosViewRow.Recibo
                                        If Not PTent.oLoans.spPagosViewRow.IsFechaSaldadaNull Then curSegurosView.fechaSaldado = Date.Parse(PTent.oLoans.spPagosViewRow.FechaSaldada)
                                        curSegurosView.montoPago += abonosACostos
                                        curSegurosView.totalCobrado = abonosACostos

                                        montoCobrado = montoCobrado + abonosACostos
                                        montoPagadoTotal = montoPagadoTotal + abonosACostos
                                        montoCuotaTotal = montoCuotaTotal + abonosACostos

                                        montoImporteCuotasPagadas = montoImporteCuotasPagadas - abonosACostos
                                        montoPagosPedientes = montoPagosPedientes - abonosACostos
                                        ListCuotas.Items(seguroIndex).SubItems.Item(listCuotaCobrado.Index).Text = FormatCurrency(montoCobrado, oConfig.decimalPlaces)
                                        oCuotaViews.SetValue(curSegurosView, seguroIndex)

                                    End If
                                End If


                            End If


                            ' Whatever the state, the seguro amount goes into the row's total and
                            ' seguro cells.
                            montoCuotaTotal = montoCuotaTotal + PTent.oLoans.spPagosViewRow.Monto

                            abonadoGasto = abonadoGasto + abonosACostos

                            ListCuotas.Items(seguroIndex).SubItems.Item(listCuotaSeguro.Index).Text = FormatCurrency(PTent.oLoans.spPagosViewRow.Monto, oConfig.decimalPlaces)
                            ListCuotas.Items(seguroIndex).SubItems.Item(listCuotaTotal.Index).Text = FormatCurrency(montoCuotaTotal, oConfig.decimalPlaces)

                        Else

                            If Config.curConf.developingMachine Then Debug.debugg.handleMessage("PTent.oLoans.spPagosViewRow.Numero = 0 " & PTent.oLoans.spPagosViewRow.Numero & "   segurosIndex " & seguroIndex & "  cuotasCurIndex  " & cuotasCount, "distributeCuotas", Config.curConf.developingMachine, Config.curConf.developingMachine)
                            ' A seguro with Numero 0 uses view slot 0, and from then on later
                            ' numbered seguro rows are shifted by one.
                            seguroIndex = 0
                            gastosSegurosCounter = 1

                            curCuotaView = CType(oCuotaViews.GetValue(0), cuotasView)


                            curCuotaView.abonoASeguros = PTent.oLoans.spPagosViewRow.Monto
                            curCuotaView.seguroCuotaID = PTent.oLoans.spPagosViewRow.PagoID
                            curCuotaView.seguroCuotaNumero = seguroIndex
                            ' cuotaID -1 marks this view as carrying only a seguro, with no
                            ' installment.
                            curCuotaView.cuotaID = -1

                            ' The new row is built with the same column order as cuota rows so the
                            ' column indexes used later stay valid.
                            gastosItem = New ListViewItem
                            gastosItem.Text = PTent.oLoans.spPagosViewRow.PagoID
                            gastosItem.SubItems.Add(0)
                            gastosItem.SubItems.Add(curPrestamoCuotas.PrestamoID)
                            gastosItem.SubItems.Add(CoreBase.TipoDeCobro.cuota)
                            gastosItem.SubItems.Add(PTent.oLoans.spPagosViewRow.Numero)


                            ' Abonos to this seguro are looked up right away; they decide the
                            ' status text and the collected amounts below.
                            abonosACostos = CDec(PTent.oLoans.spAbonosTA.spAbonosCuotaIDMonto(PTent.oLoans.spPagosViewRow.PagoID, CoreBase.TipoDePeriodo.Abonos, CoreBase.TipoDeCobro.Seguros, CoreBase.TipoDeCobro.Ninguna, CoreBase.TipoDeCobro.Ninguna))


                            gastosItem.SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))


                            If Config.curConf.fechaDeVencimientoLarga Then
                                gastosItem.SubItems.Add(oConfig.readDate(PTent.oLoans.spPagosViewRow.Fecha))
                            Else
                                gastosItem.SubItems.Add(oConfig.shortFecha(PTent.oLoans.spPagosViewRow.Fecha))
                            End If

                            ' With no settled date, a positive abono shows "Ha abonado" in light
                            ' green; otherwise "No Saldada". A settled Estado 4 row shows its date
                            ' in green.
                            If PTent.oLoans.spPagosViewRow.IsFechaSaldadaNull Then
                                If abonosACostos > 0 Then ' si ha abonado a los seguros

                                    gastosItem.ForeColor = Color.LightGreen
                                    gastosItem.SubItems.Add("Ha abonado " & FormatCurrency(abonosACostos, oConfig.decimalPlaces))
                                    abonadoGasto = abonadoGasto + abonosACostos
                                Else
                                    gastosItem.SubItems.Add("No Saldada")
                                End If
                            ElseIf PTent.oLoans.spPagosViewRow.Estado = 4 Then
                                gastosItem.ForeColor = Color.Green
                                If Config.curConf.fechaDeSaldoLarga Then
                                    gastosItem.SubItems.Add(oConfig.readDate(PTent.oLoans.spPagosViewRow.FechaSaldada))
                                Else
                                    gastosItem.SubItems.Add(oConfig.shortFecha(PTent.oLoans.spPagosViewRow.FechaSaldada))
                                End If
                            Else
                                gastosItem.SubItems.Add("No Saldada")
                            End If

                            ' From its due date onward, a seguro that is neither PagoActivo nor
                            ' PagoSaldado is shown in red.
                            If PTent.oLoans.currentDate >= PTent.oLoans.spPagosViewRow.Fecha Then
                                If PTent.oLoans.spPagosViewRow.Estado <> TipoDeEstado.PagoActivo And PTent.oLoans.spPagosViewRow.Estado <> TipoDeEstado.PagoSaldado Then gastosItem.ForeColor = Color.Red
                            End If

                            ' Collected starts at zero on this row and is overwritten below when
                            ' the seguro is settled or partly paid.
                            gastosItem.SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))

                            montoCobrado = 0

                            gastosItem.SubItems.Add(FormatCurrency(montoCobrado, oConfig.decimalPlaces))
                            gastosItem.SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                            gastosItem.SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                            gastosItem.SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                            gastosItem.SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                            gastosItem.SubItems.Add(FormatCurrency(PTent.oLoans.spPagosViewRow.Monto, oConfig.decimalPlaces))

                            ' Slot 0 receives the seguro data before the paid and unpaid branches
                            ' adjust it.
                            oCuotaViews.SetValue(curCuotaView, seguroIndex)

                            ' A settled top seguro counts its Monto as collected and paid, with
                            ' receipt and date copied to slot 0.
                            If PTent.oLoans.spPagosViewRow.Estado = 4 Then

                                If Not PTent.oLoans.spPagosViewRow.IsReciboNull Then gastosItem.SubItems.Add(PTent.oLoans.spPagosViewRow.Recibo)

                                montoCobrado = oConfig.toDecimal(PTent.oLoans.spPagosViewRow.Monto, False, False)

                                If oldCostoCuotaID <> PTent.oLoans.spPagosViewRow.PagoID Then oldCostoCuotaID = PTent.oLoans.spPagosViewRow.PagoID

                                curCuotaView = CType(oCuotaViews.GetValue(0), cuotasView)


                                curCuotaView.abonoASeguros = PTent.oLoans.spPagosViewRow.Monto
                                curCuotaView.seguroCuotaID = PTent.oLoans.spPagosViewRow.PagoID
                                curCuotaView.seguroCuotaNumero = seguroIndex
                                curCuotaView.cuotaID = -1

                                If Not PTent.oLoans.spPagosViewRow.IsReciboNull Then curCuotaView.recibo = PTent.oLoans.spPagosViewRow.Recibo
                                If Not PTent.oLoans.spPagosViewRow.IsFechaSaldadaNull Then curCuotaView.fechaSaldado = Date.Parse(PTent.oLoans.spPagosViewRow.FechaSaldada)
                                curCuotaView.totalCobrado += PTent.oLoans.spPagosViewRow.Monto
                                montoPagadoTotal = montoPagadoTotal + PTent.oLoans.spPagosViewRow.Monto
                                gastosItem.SubItems.Item(listCuotaCobrado.Index).Text = FormatCurrency(montoCobrado, oConfig.decimalPlaces)

                                oCuotaViews.SetValue(curCuotaView, seguroIndex)
                            Else
                                ' An open top seguro counts its Monto as pending and Seguros.
                                ' Abonos found earlier move from those totals into collected and
                                ' paid.
                                gastosItem.SubItems.Add("Ninguno")
                                montoImporteCuotasPagadas = montoImporteCuotasPagadas + PTent.oLoans.spPagosViewRow.Monto
                                montoPagosPedientes = montoPagosPedientes + PTent.oLoans.spPagosViewRow.Monto


                                If oldCostoCuotaID > 0 Then
                                    If oldCostoCuotaID <> PTent.oLoans.spPagosViewRow.PagoID Then
                                        oldCostoCuotaID = PTent.oLoans.spPagosViewRow.PagoID
                                    Else
                                        oldCostoCuotaID = PTent.oLoans.spPagosViewRow.PagoID
                                    End If
                                End If


                                ' The collected amount is read from the list row currently at
                                ' seguroIndex, before this new row is inserted there.
                                If abonosACostos > 0 Then

                                    montoCobrado = oConfig.toDecimal(ListCuotas.Items(seguroIndex).SubItems(listCuotaCobrado.Index).Text, False, False)
                                    curSegurosView = CType(oCuotaViews.GetValue(seguroIndex), cuotasView)
                                    curSegurosView.cuotaAbono += abonosACostos

                                    curSegurosView.seguroCuotaID = PTent.oLoans.spPagosViewRow.PagoID
                                    curSegurosView.seguroCuotaNumero = seguroIndex
                                    curSegurosView.cuotaNumero = seguroIndex

                                    If Not PTent.oLoans.spPagosViewRow.IsReciboNull Then curSegurosView.recibo = PTent.oLoans.spPagosViewRow.Recibo
                                    If Not PTent.oLoans.spPagosViewRow.IsFechaSaldadaNull Then curSegurosView.fechaSaldado = Date.Parse(PTent.oLoans.spPagosViewRow.FechaSaldada)
                                    curSegurosView.montoPago += abonosACostos
                                    curSegurosView.totalCobrado = abonosACostos

                                    montoCuotaTotal = montoCuotaTotal + abonosACostos
                                    montoCobrado = montoCobrado + abonosACostos
                                    montoPagadoTotal = montoPagadoTotal + abonosACostos

                                    montoPagosPedientes = montoPagosPedientes - abonosACostos
                                    montoImporteCuotasPagadas = montoImporteCuotasPagadas - abonosACostos
                                    gastosItem.SubItems.Item(listCuotaCobrado.Index).Text = FormatCurrency(montoCobrado, oConfig.decimalPlaces)

                                    oCuotaViews.SetValue(curSegurosView, seguroIndex)

                                End If

                            End If

                            ' This branch also uses a view slot, so cuotaViewIndex moves forward.
                            cuotaViewIndex = cuotaViewIndex + 1
                            ' The seguro column and the total column of the new row both show the
                            ' seguro Monto.
                            cantidadImpuestosIncluidosMora = PTent.oLoans.spPagosViewRow.Monto
                            montoCuotaTotal = montoCuotaTotal + PTent.oLoans.spPagosViewRow.Monto
                            abonadoGasto = abonadoGasto + abonosACostos
                            gastosItem.SubItems.Item(listCuotaSeguro.Index).Text = FormatCurrency(cantidadImpuestosIncluidosMora, oConfig.decimalPlaces)
                            gastosItem.SubItems.Item(listCuotaTotal.Index).Text = FormatCurrency(PTent.oLoans.spPagosViewRow.Monto, oConfig.decimalPlaces)
                            ' Inserting at index 0 pushes every existing row down by one;
                            ' gastosSegurosCounter makes later seguro rows account for this.
                            ListCuotas.Items.Insert(seguroIndex, gastosItem)
                            If Config.curConf.developingMachine Then Debug.debugg.handleMessage("PTent.oLoans.spPagosViewRow.Numero " & PTent.oLoans.spPagosViewRow.Numero & "   segurosIndex " & seguroIndex & "  cuotasCurIndex  " & cuotasCount, "distributeCuotas", Config.curConf.developingMachine, Config.curConf.developingMachine)

                        End If


                End Select

                ' Advances to the next fetched row; the loop ends once every row has been handled.
                cuotasCurIndex = cuotasCurIndex + 1
            Loop
            ' Stores the last open mora group, which no later change of cuota number closed inside
            ' the loop.
            If Not IsNothing(curMorasView) Then oMorasViews.SetValue(curMorasView, cuotasMoraNumero)
            lblstatus.Text = ""
            ' The summary line shows pending, paid, unpaid moras, Gastos and Seguros. For example,
            ' moraTotal 150 with 50 collected shows Moras 100.
            cuotasBox.Text = curPrestamoCuotas.PrestamoID & " --> Pendiente = " & FormatCurrency(montoPagosPedientes, oConfig.decimalPlaces) & "  Pagado = " & FormatCurrency(montoPagadoTotal, oConfig.decimalPlaces) & "  Moras= " & FormatCurrency(moraTotal - moraCobradaTotal, oConfig.decimalPlaces) & "  |  Gastos= " & FormatCurrency(gastosCapitalizone, oConfig.decimalPlaces) & ", Seguros= " & FormatCurrency(montoImporteCuotasPagadas, oConfig.decimalPlaces)


            ' With discounts granted, the status line lists them first, then pending and paid mora
            ' amounts when positive.
            If descuentosMoratorios > 0 Then
                lblstatus.Text = "Descuentos moratorios otorgados = " & FormatCurrency(descuentosMoratorios, oConfig.decimalPlaces)

                If moraTotal - moraCobradaTotal > 0 Then
                    lblstatus.Text = lblstatus.Text & ".  Monto moratorio pendiente " & FormatCurrency(moraTotal - moraCobradaTotal, oConfig.decimalPlaces)
                End If

                If moraCobradaTotal > 0 Then
                    lblstatus.Text = lblstatus.Text & ".  Monto moratorio pago " & FormatCurrency(moraCobradaTotal, oConfig.decimalPlaces)
                End If

            Else
                ' Without discounts, it shows pending moras (plus paid if any), only paid moras,
                ' or an empty line when there are no moras.
                If moraTotal > 0 Then

                    If moraTotal - moraCobradaTotal > 0 Then
                        lblstatus.Text = "Monto moratorio pendiente " & FormatCurrency(moraTotal - moraCobradaTotal, oConfig.decimalPlaces)
                        If moraCobradaTotal > 0 Then
                            lblstatus.Text = lblstatus.Text & ".  Monto moratorio pago " & FormatCurrency(moraCobradaTotal, oConfig.decimalPlaces)
                        End If
                    Else
                        If moraCobradaTotal > 0 Then
                            lblstatus.Text = "Monto moratorio pago " & FormatCurrency(moraCobradaTotal, oConfig.decimalPlaces)
                        End If
                    End If
                Else
                    lblstatus.Text = ""
                End If
            End If

        Catch ex As Exception
            ' The failure is logged and then rethrown, so the caller learns that the list may be
            ' only partly built.
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages, Nothing)
            Throw ex
        End Try


    End Sub


#End Region



End Class
