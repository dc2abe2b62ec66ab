' Fills the installment list of one loan: distributeCuotas reads every pago row of the loan in
' table order, makes a list row for each expense and installment, and folds moras, taxes and
' insurance into rows already listed by editing their cells in place. Those edits address
' ListCuotas by position from the row's Numero, so they rely on the installment row they target
' having been listed earlier in the table. Cell amounts written with FormatCurrency are parsed
' back with oConfig.toDecimal or CDec, so the culture set at the start has to stay the same for
' the whole pass. Alongside the list it fills oCuotaViews with a cuotasView for each pending
' expense and each installment, with slot 0 kept for a Numero-0 insurance row, and oMorasViews
' with one view per installment that has moras. Running totals of pending, paid, mora, expense and
' insurance amounts end up in the cuotasBox caption and lblstatus, after saldos() has run.
Imports System.Threading
Imports prestamos
Imports CoreDB
Imports CoreDB.prestamosDS
Imports CoreDB.clientesDS
Imports System.Globalization
Imports CoreDB.cobrosDS
Imports loanBase.loanManager
Imports CoreDB.cobrosDSTableAdapters
Imports TalteNo.Debug_Tron
Imports Debug
Imports CoreBase
Imports coreTypes

Partial Public Class LoanControl
    Inherits coreCredits

    ''' <summary>
    ''' toma las cuotas con de ciertos estados y las distribuye para mandarlas a mostrarse
    ''' </summary>
    Public Sub distributeCuotas(ByVal curPrestamoCuotas As spPrestamosRow)
        ' listedCuotas is the index of the row being appended to ListCuotas; the expense and
        ' installment cases address their new row through it and raise it only after the last cell
        ' is added.
        Dim listedCuotas As Integer = 0
        ' paidCuotas and pendingTotal are money sums shown as Pagado and Pendiente in the caption,
        ' while paidCuotasNumber and pendingCuotas count rows.
        Dim paidCuotas As Decimal = 0
        Dim pendingCuotas As Integer = 0
        Dim pendingTotal As Decimal = 0
        Dim paidCuotasNumber As Integer = 0
        Dim montoMoratorioTotal As Decimal = 0
        ' paidSegurosAControl holds the partial payment (abono) found for the current row; each
        ' case that uses it resets it to zero before its own lookup, so an amount from one row
        ' does not carry into the next.
        Dim paidSegurosAControl As Decimal = 0
        ' moraPendiente counts installments that are past due and not fully covered, as decided by
        ' the colour block at the end of the installment case.
        Dim moraPendiente As Integer = 0
        Dim descuentoExtra As Decimal = 0
        Dim pagosPendientes As Decimal = 0
        Dim descuentoMoratorio As Decimal = 0
        ' montoMoratorioPagadoTotal collects mora money counted as received, the full Monto for a
        ' cancelled mora and the abono for a pending one; the caption subtracts it from
        ' montoMoratorioTotal to show outstanding moras.
        Dim montoMoratorioPagadoTotal As Decimal = 0
        Dim impuestosGasto As Decimal = 0
        Dim segurosIndex As Integer = 0
        Dim costoPagosParciales As Decimal = 0
        Dim montoMoratorio As Decimal = 0
        Dim interesCobrado As Decimal = 0
        Dim numeroMoraPagada As Long = -1
        ' cuotaViewsIndex starts at 1 because slot 0 of oCuotaViews holds the placeholder view
        ' created below, so the first expense or installment view lands in slot 1.
        Dim cuotaViewsIndex As Integer = 1
        Dim paidSegurosNumber As Decimal = 0
        ' totalCuota holds the Total cell of the row being built or edited; the mora and insurance
        ' cases read that cell back from the list before adding to it.
        Dim totalCuota As Decimal = 0
        Dim flashIndex As Integer = 0
        Dim curTipoDeCuota As TipoDeCobro = TipoDeCobro.pagoACuota
        ' cuotasCurIndex starts at -1 so the first installment raises it to 0; it appears only in
        ' debug messages.
        Dim cuotasCurIndex As Short = -1
        ' gastosCurImpuestoIndex and segurosCurImpuestoIndex each cap abono lookups at two rows:
        ' once a counter reaches 2, later pending expenses or installments show no partial
        ' payment, apart from the last installment of a loan under the two capital Incurrimiento
        ' kinds.
        Dim gastosCurImpuestoIndex As Byte = 0
        Dim segurosCurImpuestoIndex As Byte = 0
        ' moraSaldadaNumero is the installment number whose mora view is being filled, -1 until
        ' the first mora row; seguroNumeroSaldado keeps the PagoID of the last insurance row
        ' handled, -1 before any.
        Dim moraSaldadaNumero As Long = -1
        Dim seguroNumeroSaldado As Long = -1
        ' primeSeguro limits the abono lookup for insurance rows numbered above zero to the first
        ' pending one met in the loop.
        Dim primeSeguro As Boolean = False
        Dim gastosPagados As Decimal = 0
        Dim seguroBalance As Decimal = 0
        Dim dataRowCuota As ListViewItem = Nothing
        ' prima becomes 1 once a Numero-0 insurance row has been inserted at the top of the list,
        ' which shifts where later insurance rows find their installment.
        Dim prima As Short = 0
        Dim montoCuota As Decimal = 0

        Try
            ' Clears the saldo fields left over from the loan shown before, so nothing from it
            ' survives into this listing.
            clearSaldosFields()

            ' Keeps the loan being shown in curPrestamoRow and, just below and further down, in
            ' PTent.oLoans.curPrestamoID and PTent.cuotaPrestamoID, so state outside this method
            ' follows the loan now listed; the description tooltip of the previous selection is
            ' hidden.
            curPrestamoRow = curPrestamoCuotas

            PTent.oLoans.curPrestamoID = curPrestamoCuotas.PrestamoID
            PTent.descriptionTip.Hide(PTent)

            ' The thread culture follows the configured currency and governs both the
            ' FormatCurrency output and the CDec parses in the tax case, so written and read cell
            ' values agree only while it stays unchanged during the pass.
            Thread.CurrentThread.CurrentCulture = New CultureInfo(oConfig.curMoneda)

            ' actualizarCuota receives this loan and PTent.oLoans.currentDate before the pago rows
            ' are queried, so the query below runs only after it returns.
            PTent.oLoans.actualizarCuota(curPrestamoCuotas, PTent.oLoans.currentDate)

            ' loadCurAbonosTable runs on a background thread so this method is not held up by it;
            ' the method never waits for it, and its own abono figures come from direct spAbonosTA
            ' queries instead. IsBackground lets the process end without waiting for the thread.
            loadCurAbonosTableThread = New Thread(AddressOf loadCurAbonosTable)
            loadCurAbonosTableThread.IsBackground = True
            loadCurAbonosTableThread.Start()

            ' The ID, paid flag, loan ID and charge type columns are hidden by zero width but are
            ' still filled on every row, because each cell's position is fixed by the order of the
            ' SubItems.Add calls.
            listCuotaID.Width = 0
            listCuotaPagada.Width = 0
            listCuotaPrestamoID.Width = 0
            listCuotaTipoDeCobro.Width = 0
            ' The list is rebuilt from scratch on every call, so earlier rows and their colours
            ' are discarded.
            ListCuotas.Items.Clear()

            PTent.cuotaPrestamoID = curPrestamoCuotas.PrestamoID

            ' ReDim to -1 and then 0 leaves oCuotaViews with exactly one slot, which takes a fresh
            ' view with cuotaID 0; a Numero-0 insurance row later takes over that slot, and
            ' expense and installment views start at slot 1.
            ReDim oCuotaViews(-1)
            ReDim oCuotaViews(0)
            curCuotaView = New cuotasView
            curCuotaView.cuotaID = 0
            oCuotaViews.SetValue(curCuotaView, 0)
            ' Clearing curMorasView matters because the mora case stores whatever view exists when
            ' the installment number changes, and a view left over from the previous loan would
            ' otherwise be written into this loan's oMorasViews.
            curMorasView = Nothing
            curSegurosView = Nothing

            ' Mora views are stored at the number of the installment they land on. This sizes
            ' the array to CantidadDeCuotas + 5 slots, indices 0 to CantidadDeCuotas + 4.
            ReDim oMorasViews(curPrestamoCuotas.CantidadDeCuotas + 4)
            ' All pago rows of the loan come back in one table that the loop below walks strictly
            ' by position, so a mora, tax or insurance row can only edit an installment row that
            ' an earlier table row has already listed.
            PTent.oLoans.spPagosViewTable = PTent.oLoans.spPagosViewTA.spPagosViewPrestamoIDNoEstado(curPrestamoCuotas.PrestamoID, 5)
#Region "Sequence PagosAImpuestosACuotas"
            ' The LINQ query is only a definition; it runs when the For Each below enumerates it
            ' and picks out the tax rows, which are then paired with expenses, moras and insurance
            ' by their position.
            Dim spPagosViewFilter = From x In PTent.oLoans.spPagosViewTable
                                    Where x.TipoDeCuota = TipoDeCobro.PagosAImpuestosACuotas
                                    Select x
#End Region
            Dim impuestos As Decimal = 0
            Dim curInteresEnCuota As Decimal = 0
            Dim impuestosPrevios As Decimal = 0
            Dim interesPrevio As Decimal = 0
            Dim montoImpuesto As Decimal = 0
            Dim curTipoDeImpuesto As tipoDeImpuesto = &HFF
            Dim curBalance As Decimal = 0
            Dim porcionPorcentajeImpuesto As Decimal = 0
            Dim interesExtrasEnCuota As Decimal = 0
            Dim primerGastoIndex As Short = -1
            Dim impuestosAGastosCobrado As Decimal = 0
            Dim cuotaIDModificada As Short = 0
            ' Arrays declared with upper bound -1 are empty, so every Length test below fails
            ' until a tax row has been read. The three arrays stay parallel: for tax row k,
            ' impuestosArray(k) is its Monto, impuestosTypeArray(k) its Tipo and
            ' impuestosPagados(k) its Monto when cancelled or zero otherwise.
            Dim impuestosArray(-1) As Decimal
            Dim impuestosTypeArray(-1) As Integer
            Dim curdataRowSpPagosViewsIndex As Short = 0
            Dim impuestosTypeGastosIndex As Short = 0
            Dim impuestosPagados(-1) As Decimal

            'Cargar Impuestos generales a partir del Monto
            curBalance = curPrestamoCuotas.MontoPrestamo
            Dim capital As Decimal = curPrestamoCuotas.Incurrimiento

            ' Each tax row grows the three arrays by one slot with ReDim Preserve, which keeps the
            ' earlier values. For example, a cancelled tax row of 50 followed by a pending one of
            ' 18 gives amounts {50, 18} and paid {50, 0}.
            For Each impuestoRow In spPagosViewFilter
                PTent.oLoans.spPagosViewRow = impuestoRow
                ReDim Preserve impuestosArray(curdataRowSpPagosViewsIndex)
                impuestosArray.SetValue(PTent.oLoans.spPagosViewRow.Monto, curdataRowSpPagosViewsIndex)
                ReDim Preserve impuestosTypeArray(curdataRowSpPagosViewsIndex)
                impuestosTypeArray.SetValue(PTent.oLoans.spPagosViewRow.Tipo, curdataRowSpPagosViewsIndex)
                If PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado Then
                    ReDim Preserve impuestosPagados(curdataRowSpPagosViewsIndex)
                    impuestosPagados.SetValue(PTent.oLoans.spPagosViewRow.Monto, curdataRowSpPagosViewsIndex)
                Else
                    ReDim Preserve impuestosPagados(curdataRowSpPagosViewsIndex)
                    impuestosPagados.SetValue(Decimal.Parse(0), curdataRowSpPagosViewsIndex)
                End If
                curdataRowSpPagosViewsIndex += 1
                ' The Impuesto column is widened only when at least one tax row exists; otherwise
                ' its width is left as it was.
                listCuotaImpuesto.Width = 70
            Next

            ' flashIndex walks the whole table by position, including the tax rows already read
            ' above, which are handled again by their own case and folded into installment rows.
            While PTent.oLoans.spPagosViewTable.Count > flashIndex

                PTent.oLoans.spPagosViewRow = PTent.oLoans.spPagosViewTable.Item(flashIndex)
                ' TipoDeCuota chooses the case; a kind that has no Case below is passed over
                ' without adding or editing any row.
                curTipoDeCuota = PTent.oLoans.spPagosViewRow.TipoDeCuota
                If Config.curConf.developingMachine Then Debug.debugg.handleMessage(PTent.oLoans.spPagosViewRow.PagoID & " Tipo de Cobro " & System.Enum.GetName(GetType(TipoDeCobro), PTent.oLoans.spPagosViewRow.TipoDeCuota) & " Tipo de impuesto " & System.Enum.GetName(GetType(tipoDeImpuesto), PTent.oLoans.spPagosViewRow.Tipo) & " número " & PTent.oLoans.spPagosViewRow.Numero & " Monto " & PTent.oLoans.spPagosViewRow.Monto, "distributeCuotasspPagosViewRow", True, True)

                Select Case curTipoDeCuota
#Region "Case Gastos 3"
                    ' Expense rows become list rows of their own, labelled GC- plus their number,
                    ' with partial payment, paired tax and total.
                    Case TipoDeCobro.Gastos
                        Debug.debugg.handleMessage("curTipoDeCuota TipoDeCobro.Gastos" & vbNewLine, "distributeCuotasTipoDeCuota", Config.curConf.developingMachine, Config.curConf.developingMachine)
                        paidSegurosAControl = 0
                        descuentoExtra = 0
                        ' In a single-line If the statements after the colon belong to the inner
                        ' Then, so the counter increase and the abono lookup both happen only for
                        ' a pending expense while fewer than two lookups have been made; the third
                        ' and later pending expenses keep an abono of zero.
                        If Not PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado Then If gastosCurImpuestoIndex < 2 Then gastosCurImpuestoIndex += 1 : paidSegurosAControl = PTent.oLoans.spAbonosTA.spAbonadoCuotaID(PTent.oLoans.spPagosViewRow.PagoID, estados.Adelantada, tipoDeCuotas.PagoACostosIDs, 251, 251)

                        ' Cells are appended in a fixed order: ID, a zero, loan ID, charge type,
                        ' number, amount, due date, settle state, moras, receipt, cobrado, tax,
                        ' then three cells the installment rows use for principal, interest and
                        ' insurance, and the total, which the later cases rely on when they
                        ' address cells by column index.
                        ListCuotas.Items.Add(PTent.oLoans.spPagosViewRow.PagoID)
                        ListCuotas.Items(listedCuotas).SubItems.Add(0)
                        If primerGastoIndex = -1 Then primerGastoIndex = listedCuotas
                        ListCuotas.Items(listedCuotas).SubItems.Add(PTent.oLoans.spPagosViewRow.PrestamoID)
                        ListCuotas.Items(listedCuotas).SubItems.Add(FTipoDeCuotas.PagoACostosIDs)
                        ' Only pending expenses get a cuotasView, carrying the expense PagoID and
                        ' the abono already made; cancelled expenses take no slot and do not
                        ' advance cuotaViewsIndex.
                        If Not PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado Then
                            ReDim Preserve oCuotaViews(cuotaViewsIndex)
                            curCuotaView = New cuotasView
                            curCuotaView.costoCuotaID = PTent.oLoans.spPagosViewRow.PagoID
                            curCuotaView.abonoACosto = paidSegurosAControl
                            ' gastosPagados sums what is still owed on expenses neither cancelled nor disabled,
                            ' and the summary shows it as Gastos. For example, Monto 500 with
                            ' 200 abonado adds 300.
                            If PTent.oLoans.spPagosViewRow.Estado <> estados.Inhabilitado Then
                                gastosPagados += PTent.oLoans.spPagosViewRow.Monto
                                gastosPagados -= paidSegurosAControl
                            End If
                        End If
                        ListCuotas.Items(listedCuotas).SubItems.Add("GC-" & PTent.oLoans.spPagosViewRow.Numero)
                        ' The amount cell shows the full Monto for a cancelled expense and what is
                        ' still owed otherwise; for example, 800 with 150 abonado shows 650.
                        If PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado Then
                            ListCuotas.Items(listedCuotas).SubItems.Add(FormatCurrency(PTent.oLoans.spPagosViewRow.Monto, oConfig.decimalPlaces))
                        Else
                            ListCuotas.Items(listedCuotas).SubItems.Add(FormatCurrency(PTent.oLoans.spPagosViewRow.Monto - paidSegurosAControl, oConfig.decimalPlaces))
                        End If

                        ' Long or short date format is a configuration choice, and the column
                        ' header text is padded when the wider long format is used.
                        If Config.curConf.fechaDeVencimientoLarga Then
                            ListCuotas.Items(listedCuotas).SubItems.Add(oConfig.readDate(PTent.oLoans.spPagosViewRow.Fecha))
                            listCuotaVence.Text = "                Vence El"
                        Else
                            ListCuotas.Items(listedCuotas).SubItems.Add(oConfig.shortFecha(PTent.oLoans.spPagosViewRow.Fecha))
                            listCuotaVence.Text = "Vence El"
                        End If

                        ' An unsettled expense shows either how much has been paid toward it, in
                        ' tomato colour and added to costoPagosParciales, or No Saldada; a settled
                        ' one shows its settle date only when it is also cancelled.
                        If PTent.oLoans.spPagosViewRow.IsFechaSaldadaNull Then
                            If paidSegurosAControl > 0 Then
                                ListCuotas.Items(listedCuotas).ForeColor = Color.Tomato
                                ListCuotas.Items(listedCuotas).SubItems.Add("Ha abonado " & FormatCurrency(paidSegurosAControl, oConfig.decimalPlaces))
                                costoPagosParciales += paidSegurosAControl
                            Else
                                ListCuotas.Items(listedCuotas).SubItems.Add("No Saldada")
                            End If
                        Else
                            If PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado Then
                                ListCuotas.Items(listedCuotas).ForeColor = Color.Green
                                If Config.curConf.fechaDeSaldoLarga Then
                                    ListCuotas.Items(listedCuotas).SubItems.Add(oConfig.readDate(PTent.oLoans.spPagosViewRow.FechaSaldada))
                                    listCuotaSaldada.Text = "                Saldada El"
                                Else
                                    ListCuotas.Items(listedCuotas).SubItems.Add(oConfig.shortFecha(PTent.oLoans.spPagosViewRow.FechaSaldada))
                                    listCuotaSaldada.Text = "Saldada El"
                                End If
                            Else : ListCuotas.Items(listedCuotas).SubItems.Add("No Saldada")
                            End If
                        End If
                        ' This zero fills the moras cell of the expense row.
                        ListCuotas.Items(listedCuotas).SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                        If PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado Then
                            ' A cancelled expense counts its full Monto as paid. A pending one
                            ' adds its full Monto (unless disabled) to the pending total and its partial payment
                            ' to the paid total.
                            paidCuotas += PTent.oLoans.spPagosViewRow.Monto
                            paidCuotasNumber += 1
                            If Not PTent.oLoans.spPagosViewRow.IsReciboNull Then _
                             ListCuotas.Items(listedCuotas).SubItems.Add(PTent.oLoans.spPagosViewRow.Recibo)
                        Else
                            ' A disabled pending expense still counts as a pending row and its
                            ' abono as paid, but its Monto stays out of pendingTotal.
                            ListCuotas.Items(listedCuotas).SubItems.Add("Ninguno")
                            If PTent.oLoans.spPagosViewRow.Estado <> estados.Inhabilitado Then pendingTotal += PTent.oLoans.spPagosViewRow.Monto
                            paidCuotas += paidSegurosAControl
                            pendingCuotas += 1
                        End If

                        ' The nth expense row is paired with the nth tax row in query order
                        ' through impuestosTypeGastosIndex, whatever that tax row's Tipo; once the
                        ' tax rows run out, montoImpuesto and the tax paid stay at zero. For
                        ' example, a first expense of 500 with a first tax row of 50 gives a total
                        ' of 550.
                        impuestosAGastosCobrado = 0
                        montoImpuesto = 0

                        If impuestosArray.Length >= (impuestosTypeGastosIndex + 1) Then
                            montoImpuesto = Decimal.Parse(impuestosArray.GetValue(impuestosTypeGastosIndex))
                            impuestosAGastosCobrado = Decimal.Parse(impuestosPagados.GetValue(impuestosTypeGastosIndex))
                            impuestosTypeGastosIndex += 1
                        End If
                        'Impuestos cobrados 
                        If PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado Then
                            ' The cobrado cell of a cancelled expense is its Monto plus the tax
                            ' paid on it; a pending one shows only its abono.
                            ListCuotas.Items(listedCuotas).SubItems.Add(FormatCurrency(PTent.oLoans.spPagosViewRow.Monto + impuestosAGastosCobrado, oConfig.decimalPlaces))
                        Else
                            ListCuotas.Items(listedCuotas).SubItems.Add(FormatCurrency((paidSegurosAControl), oConfig.decimalPlaces))
                        End If

                        ' After the increment above this test holds whenever a tax entry was
                        ' taken, and montoImpuesto is zero whenever none was, so the tax cell
                        ' shows the paired tax or zero.
                        If impuestosArray.Length >= impuestosTypeGastosIndex Then
                            ListCuotas.Items(listedCuotas).SubItems.Add(FormatCurrency(montoImpuesto, oConfig.decimalPlaces))
                        Else
                            ListCuotas.Items(listedCuotas).SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                        End If
                        ' Total is Monto plus the paired tax, and the three zero cells before it
                        ' are the principal, interest and insurance cells, which expense rows
                        ' leave empty.
                        totalCuota = (PTent.oLoans.spPagosViewRow.Monto + montoImpuesto)
                        ListCuotas.Items(listedCuotas).SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                        ListCuotas.Items(listedCuotas).SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                        ListCuotas.Items(listedCuotas).SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                        ListCuotas.Items(listedCuotas).SubItems.Add(FormatCurrency(totalCuota, oConfig.decimalPlaces))

                        ' Debug output goes through handleMessage with both flags taken from the
                        ' developingMachine setting.
                        Debug.debugg.handleMessage("porcentajeImpuestos " & porcentajeImpuestos & vbNewLine & _
                                "interesExtrasEnCuota " & interesExtrasEnCuota & vbNewLine & _
                                "PTent.oLoans.spPagosViewRow.Principal " & PTent.oLoans.spPagosViewRow.Principal & vbNewLine & _
                                "PTent.oLoans.spPagosViewRow.Monto " & PTent.oLoans.spPagosViewRow.Monto & vbNewLine & _
                                "impuestos " & impuestos & vbNewLine & _
                                "(curPrestamoCuotas.Interes / 100)  " & curPrestamoCuotas.Interes / 100 & vbNewLine & _
                                "montoImpuesto " & montoImpuesto & vbNewLine & _
                                "impuestosAGastosCobrado " & impuestosAGastosCobrado & vbNewLine & _
                                "curInteresEnCuota " & curInteresEnCuota & vbNewLine & _
                                "porcionPorcentajeImpuesto " & porcionPorcentajeImpuesto & vbNewLine & _
                                "curPrestamoCuotas.Interes " & curPrestamoCuotas.Interes & vbNewLine & _
                                "curBalance " & curBalance, _
                              "distributeGastosImpuestos", _
                              Config.curConf.developingMachine, _
                             Config.curConf.developingMachine)

                        If PTent.oLoans.spPagosViewRow.Estado <> estados.Cancelado Then
                            oCuotaViews.SetValue(curCuotaView, cuotaViewsIndex)
                            cuotaViewsIndex += 1
                        End If
                        ' Final colour: disabled is gray, cancelled green, and pending with a date
                        ' on or before currentDate red; a pending expense that is not yet due
                        ' keeps the tomato colour set above when it is partly paid.
                        If PTent.oLoans.spPagosViewRow.Estado = estados.Inhabilitado Then
                            ListCuotas.Items(listedCuotas).ForeColor = Drawing.Color.DarkGray
                        ElseIf PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado Then
                            ListCuotas.Items(listedCuotas).ForeColor = Drawing.Color.Green
                        Else
                            If PTent.oLoans.spPagosViewRow.Fecha <= PTent.oLoans.currentDate Then
                                ListCuotas.Items(listedCuotas).ForeColor = Drawing.Color.Red
                            End If
                        End If

                        ' listedCuotas advances only after every cell is added, since each line
                        ' above addresses the new row through it.
                        listedCuotas += 1
#End Region
#Region "Case pagoACuota 1"
                    ' Installment rows get one list row and one cuotasView each, cancelled or not,
                    ' stored at consecutive slots of oCuotaViews.
                    Case TipoDeCobro.pagoACuota
                        Debug.debugg.handleMessage("curTipoDeCuota TipoDeCobro.pagoACuota" & vbNewLine, "distributeCuotasTipoDeCuota", Config.curConf.developingMachine, Config.curConf.developingMachine)
                        ' All per-row values are reset here; montoImpuesto is zeroed, so every +
                        ' montoImpuesto in this case adds nothing and taxes reach the row only
                        ' through later PagosAImpuestosACuotas rows.
                        cuotasCurIndex += 1
                        paidSegurosAControl = 0
                        descuentoExtra = 0
                        interesCobrado = 0
                        costoPagosParciales = 0
                        impuestosGasto = 0
                        montoImpuesto = 0

                        ' Under the two capital Incurrimiento kinds, the last pending installment
                        ' (Numero equal to CantidadDeCuotas) is looked up without using up the
                        ' counter; any other pending installment is looked up only while
                        ' segurosCurImpuestoIndex is below 2.
                        If Not PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado Then
                            If curPrestamoCuotas.Incurrimiento = Incurrimiento.MontoTotalACapital Or curPrestamoCuotas.Incurrimiento = Incurrimiento.CapitaMontoAcumuladoAlPrincipal Then
                                'Si el monto es capital tienes que sentir el monto en el primer espacio porque el resto tienen intereses
                                If curPrestamoCuotas.CantidadDeCuotas = PTent.oLoans.spPagosViewRow.Numero Then
                                    paidSegurosAControl = PTent.oLoans.spAbonosTA.spAbonosCuotaIDMonto(PTent.oLoans.spPagosViewRow.PagoID, estados.Adelantada, tipoDeCuotas.PagoACuota, 4, 16)
                                ElseIf segurosCurImpuestoIndex < 2 Then
                                    segurosCurImpuestoIndex += 1
                                    paidSegurosAControl = PTent.oLoans.spAbonosTA.spAbonosCuotaIDMonto(PTent.oLoans.spPagosViewRow.PagoID, estados.Adelantada, tipoDeCuotas.PagoACuota, 4, 16)
                                End If
                            Else
                                If segurosCurImpuestoIndex < 2 Then
                                    segurosCurImpuestoIndex += 1
                                    paidSegurosAControl = PTent.oLoans.spAbonosTA.spAbonosCuotaIDMonto(PTent.oLoans.spPagosViewRow.PagoID, estados.Adelantada, tipoDeCuotas.PagoACuota, 4, 16)
                                End If
                            End If
                        End If
                        ' Same cell order as expense rows, with the plain installment Numero as
                        ' the visible number.
                        ListCuotas.Items.Add(PTent.oLoans.spPagosViewRow.PagoID)
                        ListCuotas.Items(listedCuotas).SubItems.Add(0)
                        ListCuotas.Items(listedCuotas).SubItems.Add(curPrestamoCuotas.PrestamoID)
                        ListCuotas.Items(listedCuotas).SubItems.Add(FTipoDeCuotas.PagoACuotaIDs)
                        ListCuotas.Items(listedCuotas).SubItems.Add(PTent.oLoans.spPagosViewRow.Numero)

                        ' The view records the installment PagoID and number, and a pending
                        ' installment also carries its abono, the amount due and showAbono.
                        curCuotaView = New cuotasView
                        ReDim Preserve oCuotaViews(cuotaViewsIndex)
                        curCuotaView.cuotaID = PTent.oLoans.spPagosViewRow.PagoID
                        curCuotaView.cuotaNumero = PTent.oLoans.spPagosViewRow.Numero

                        If Not PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado Then
                            curCuotaView.cuotaAbono = paidSegurosAControl
                            curCuotaView.montoPago = PTent.oLoans.spPagosViewRow.Monto + montoImpuesto
                            curCuotaView.showAbono = True
                        End If

                        ' The amount cell shows the full Monto when cancelled, and otherwise what
                        ' remains after abono and descuento; for example, 1000 with 300 abonado
                        ' and 50 descuento shows 650, and pagosPendientes grows by those 350.
                        If PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado Then
                            ListCuotas.Items(listedCuotas).SubItems.Add(FormatCurrency(PTent.oLoans.spPagosViewRow.Monto + montoImpuesto, oConfig.decimalPlaces))
                        Else
                            If Not PTent.oLoans.spPagosViewRow.IsDescuentoNull Then
                                descuentoExtra = PTent.oLoans.spPagosViewRow.Descuento
                                curCuotaView.cuotaDescuento = PTent.oLoans.spPagosViewRow.Descuento
                            End If
                            ListCuotas.Items(listedCuotas).SubItems.Add(FormatCurrency(PTent.oLoans.spPagosViewRow.Monto - paidSegurosAControl - descuentoExtra + montoImpuesto, oConfig.decimalPlaces))
                            pagosPendientes += ((descuentoExtra + paidSegurosAControl))
                        End If

                        Debug.debugg.handleMessage("porcentajeImpuestos " & porcentajeImpuestos & vbNewLine & _
                            "interesExtrasEnCuota " & interesExtrasEnCuota & vbNewLine & _
                            "PTent.oLoans.spPagosViewRow.Principal " & PTent.oLoans.spPagosViewRow.Principal & vbNewLine & _
                            "PTent.oLoans.spPagosViewRow.Monto " & PTent.oLoans.spPagosViewRow.Monto & vbNewLine & _
                            "impuestos " & impuestos & vbNewLine & _
                            "(curPrestamoCuotas.Interes / 100)  " & curPrestamoCuotas.Interes / 100 & vbNewLine & _
                            "montoImpuesto " & montoImpuesto & vbNewLine & _
                            "curInteresEnCuota " & curInteresEnCuota & vbNewLine & _
                            "porcionPorcentajeImpuesto " & porcionPorcentajeImpuesto & vbNewLine & _
                            "curPrestamoCuotas.Interes " & curPrestamoCuotas.Interes & vbNewLine & _
                            "curBalance " & curBalance, _
                          "distributeCuotasImpuestosMontoCuota", _
                          Config.curConf.developingMachine, _
                         Config.curConf.developingMachine)

                        If Config.curConf.fechaDeVencimientoLarga Then
                            ListCuotas.Items(listedCuotas).SubItems.Add(oConfig.readDate(PTent.oLoans.spPagosViewRow.Fecha))
                            listCuotaVence.Text = "                Vence El"
                        Else
                            ListCuotas.Items(listedCuotas).SubItems.Add(oConfig.shortFecha(PTent.oLoans.spPagosViewRow.Fecha))
                            listCuotaVence.Text = "Vence El"
                        End If

                        ' An installment with an abono shows Ha abonado in place of its settle
                        ' state and adds the abono to costoPagosParciales; otherwise the settle
                        ' date appears only when the row is both settled and cancelled.
                        If paidSegurosAControl > 0 Then
                            ListCuotas.Items(listedCuotas).SubItems.Add("Ha abonado " & FormatCurrency(paidSegurosAControl, oConfig.decimalPlaces))
                            costoPagosParciales += paidSegurosAControl
                        Else
                            paidSegurosAControl = 0
                            If PTent.oLoans.spPagosViewRow.IsFechaSaldadaNull Then
                                ListCuotas.Items(listedCuotas).SubItems.Add("No Saldada")
                            ElseIf PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado Then
                                If Config.curConf.fechaDeSaldoLarga Then
                                    ListCuotas.Items(listedCuotas).SubItems.Add(oConfig.readDate(PTent.oLoans.spPagosViewRow.FechaSaldada))
                                    listCuotaSaldada.Text = "                Saldada El"
                                Else
                                    ListCuotas.Items(listedCuotas).SubItems.Add(oConfig.shortFecha(PTent.oLoans.spPagosViewRow.FechaSaldada))
                                    listCuotaSaldada.Text = "Saldada El"
                                End If
                            Else : ListCuotas.Items(listedCuotas).SubItems.Add("No Saldada")
                            End If
                        End If
                        ListCuotas.Items(listedCuotas).SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                        ' A cancelled installment adds its full Monto to paidCuotas; a pending one
                        ' adds Monto minus abono to pendingTotal and the abono to paidCuotas. For
                        ' example, 1000 with 300 abonado gives 700 pending and 300 paid.
                        If PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado Then
                            If Not PTent.oLoans.spPagosViewRow.IsReciboNull Then ListCuotas.Items(listedCuotas).SubItems.Add(PTent.oLoans.spPagosViewRow.Recibo)
                            paidCuotas += PTent.oLoans.spPagosViewRow.Monto
                            paidCuotasNumber += 1
                        Else
                            ListCuotas.Items(listedCuotas).SubItems.Add("Ninguno")
                            pendingTotal += PTent.oLoans.spPagosViewRow.Monto
                            pendingCuotas += 1
                            pendingTotal -= paidSegurosAControl
                            paidCuotas += paidSegurosAControl
                            If Config.curConf.developingMachine Then
                                Debug.debugg.handleMessage(pendingCuotas & " cuotas pendientes.", _
                                           "distributeCuotas", _
                                           Config.curConf.developingMachine, Config.curConf.developingMachine)
                            End If
                        End If

                        ' The cobrado cell grows by the full Monto for a cancelled installment and
                        ' by the abono for a pending one, whose view keeps the figure as
                        ' pagoCobrado; mora, tax and insurance rows later add to this same cell.
                        interesCobrado = impuestosAGastosCobrado
                        If PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado Then
                            interesCobrado += PTent.oLoans.spPagosViewRow.Monto
                        Else
                            interesCobrado += paidSegurosAControl
                            curCuotaView.pagoCobrado = interesCobrado
                        End If
                        ListCuotas.Items(listedCuotas).SubItems.Add(FormatCurrency(interesCobrado, oConfig.decimalPlaces))

                        ' The interest part is Monto minus Principal, so 1100 with a Principal of
                        ' 1000 gives 100; a later tax row of Tipo 1 moves part of it into the tax
                        ' cell.
                        interesExtrasEnCuota = PTent.oLoans.spPagosViewRow.Monto - PTent.oLoans.spPagosViewRow.Principal
                        curInteresEnCuota = interesExtrasEnCuota
                        ListCuotas.Items(listedCuotas).SubItems.Add(FormatCurrency(montoImpuesto, oConfig.decimalPlaces))

                        Debug.debugg.handleMessage("porcentajeImpuestos " & porcentajeImpuestos & vbNewLine & _
                              "interesExtrasEnCuota " & interesExtrasEnCuota & vbNewLine & _
                              "PTent.oLoans.spPagosViewRow.Principal " & PTent.oLoans.spPagosViewRow.Principal & vbNewLine & _
                              "PTent.oLoans.spPagosViewRow.Monto " & PTent.oLoans.spPagosViewRow.Monto & vbNewLine & _
                              "impuestos " & impuestos & vbNewLine & _
                              "(curPrestamoCuotas.Interes / 100)  " & curPrestamoCuotas.Interes / 100 & vbNewLine & _
                              "montoImpuesto " & montoImpuesto & vbNewLine & _
                              "curInteresEnCuota " & curInteresEnCuota & vbNewLine & _
                              "porcionPorcentajeImpuesto " & porcionPorcentajeImpuesto & vbNewLine & _
                              "curPrestamoCuotas.Interes " & curPrestamoCuotas.Interes & vbNewLine & _
                              "curBalance " & curBalance, _
                            "distributeCuotasImpuestos", _
                            Config.curConf.developingMachine, _
                           Config.curConf.developingMachine)

                        ' For these Incurrimiento kinds, including the values 10 and 11, the
                        ' running balance drops by each installment's Principal, so 5000 becomes
                        ' 4000 after a Principal of 1000; other kinds leave it at MontoPrestamo.
                        If curPrestamoCuotas.Incurrimiento = Incurrimiento.PrimerCuotaAFuturo Or _
                        curPrestamoCuotas.Incurrimiento = Incurrimiento.ClienteIdeal Or _
                        curPrestamoCuotas.Incurrimiento = Incurrimiento.IntercambieSuFavor Or _
                        curPrestamoCuotas.Incurrimiento = 11 Or _
                        curPrestamoCuotas.Incurrimiento = 10 Or _
                        curPrestamoCuotas.Incurrimiento = Incurrimiento.InteresAtrazado Or _
                        curPrestamoCuotas.Incurrimiento = Incurrimiento.Acuerdo Then
                            curBalance -= PTent.oLoans.spPagosViewRow.Principal
                        End If
                        ' The principal and interest cells are followed by a zero insurance cell,
                        ' which a later insurance row for this installment overwrites.
                        ListCuotas.Items(listedCuotas).SubItems.Add(FormatCurrency(PTent.oLoans.spPagosViewRow.Principal, oConfig.decimalPlaces))
                        ListCuotas.Items(listedCuotas).SubItems.Add(FormatCurrency(curInteresEnCuota, oConfig.decimalPlaces))
                        'Seguro en cero
                        ListCuotas.Items(listedCuotas).SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                        totalCuota = PTent.oLoans.spPagosViewRow.Monto + montoImpuesto
                        ListCuotas.Items(listedCuotas).SubItems.Add(FormatCurrency(totalCuota, oConfig.decimalPlaces))
                        ' totalCobrado on the view is set only for pending installments.
                        If Not PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado _
                            Then curCuotaView.totalCobrado = totalCuota

                        ' An installment whose total exceeds its cobrado and whose date is on or
                        ' before currentDate turns red, or tomato when partly paid, and adds one
                        ' to moraPendiente; with cobrado holding the full Monto, a cancelled
                        ' installment is not above it and shows green.
                        If PTent.oLoans.spPagosViewRow.Estado = estados.Inhabilitado Then
                            ListCuotas.Items(listedCuotas).ForeColor = Drawing.Color.DarkGray
                        ElseIf totalCuota > interesCobrado Then
                            If PTent.oLoans.spPagosViewRow.Fecha <= PTent.oLoans.currentDate Then
                                If paidSegurosAControl > 0 Then
                                    ListCuotas.Items(listedCuotas).ForeColor = Color.Tomato
                                Else
                                    ListCuotas.Items(listedCuotas).ForeColor = Drawing.Color.Red
                                End If
                                moraPendiente += 1
                            End If
                            If PTent.oLoans.spPagosViewRow.Estado <> estados.Cancelado Then
                                curCuotaView.showAbono = True
                            End If
                        Else
                            ListCuotas.Items(listedCuotas).ForeColor = Drawing.Color.Green
                        End If
                        ' The view is stored at the next slot, and both cuotaViewsIndex and
                        ' listedCuotas advance for the next row.
                        oCuotaViews.SetValue(curCuotaView, cuotaViewsIndex)
                        cuotaViewsIndex += 1
                        listedCuotas += 1
#End Region
#Region "Case moratorio 2"
                    ' Moras get no rows of their own; each one is added onto the installment row
                    ' it belongs to and into a cuotasView kept per installment for oMorasViews.
                    Case TipoDeCobro.PagoAMora
                        Debug.debugg.handleMessage("curTipoDeCuota TipoDeCobro.PagoAMora" & vbNewLine, "distributeCuotasTipoDeCuota", Config.curConf.developingMachine, Config.curConf.developingMachine)
#Region "Impuestos Mora"
                        ' A tax is shown for a mora only when the tax entry at position Numero - 1
                        ' has the mora type; its amount is appended as an extra cell of list row
                        ' Numero - 1.
                        If impuestosArray.Length > PTent.oLoans.spPagosViewRow.Numero - 1 Then
                            If impuestosTypeArray(PTent.oLoans.spPagosViewRow.Numero - 1) = tipoDeImpuesto.tipoDeMora Then
                                montoImpuesto = Decimal.Parse(impuestosArray.GetValue(PTent.oLoans.spPagosViewRow.Numero - 1))
                                ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems.Add(FormatCurrency(montoImpuesto, oConfig.decimalPlaces))
                            End If
                        End If
#End Region

                        impuestosGasto = 0
                        numeroMoraPagada = 0
                        paidSegurosAControl = 0

                        ' cuotaIDModificada is the list row of the installment: Numero 9999 maps
                        ' to the last installment, so CantidadDeCuotas 12 gives row 11, and any
                        ' other Numero n gives row n - 1.
                        If PTent.oLoans.spPagosViewRow.Numero = 9999 Then
                            cuotaIDModificada = curPrestamoCuotas.CantidadDeCuotas - 1
                        Else
                            cuotaIDModificada = PTent.oLoans.spPagosViewRow.Numero - 1
                        End If
                        ' The moras, tax and total cells are parsed back from their formatted
                        ' text, so several moras on one installment add up: a moras cell of 200
                        ' plus a new mora of 150 becomes 350.
                        montoMoratorio = oConfig.toDecimal(ListCuotas.Items(cuotaIDModificada).SubItems(listCuotaMoras.Index).Text, False, False)
                        impuestosGasto = oConfig.toDecimal(ListCuotas.Items(cuotaIDModificada).SubItems(listCuotaImpuesto.Index).Text, False, False)
                        totalCuota = oConfig.toDecimal(ListCuotas.Items(cuotaIDModificada).SubItems(listCuotaTotal.Index).Text, False, False)
                        montoMoratorio += PTent.oLoans.spPagosViewRow.Monto
                        montoMoratorioTotal += PTent.oLoans.spPagosViewRow.Monto
                        ' A mora that is still owed turns its installment row red, even when the
                        ' installment itself has been paid.
                        If Not PTent.oLoans.spPagosViewRow.Estado = estados.Inhabilitado And Not PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado Then
                            ListCuotas.Items(cuotaIDModificada).ForeColor = Color.Red
                        End If

                        ' The mora's descuento is added to the value read from the tax cell, and
                        ' that sum becomes the view's DescuentosMoratorios; descuentoMoratorio
                        ' totals the discounts for the status line.
                        If Not PTent.oLoans.spPagosViewRow.IsDescuentoNull Then
                            impuestosGasto += PTent.oLoans.spPagosViewRow.Descuento
                            descuentoMoratorio += PTent.oLoans.spPagosViewRow.Descuento
                        End If

                        ' There is one curMorasView per installment the moras land on (a
                        ' Numero of 9999 is the last installment's). When that number changes,
                        ' the finished view is stored at oMorasViews(previous number) and a
                        ' new view starts. Moras of the same installment must arrive together,
                        ' because a later group with that number overwrites the earlier view
                        ' at that index.
                        If moraSaldadaNumero = -1 Then moraSaldadaNumero = cuotaIDModificada + 1
                        If Not moraSaldadaNumero = cuotaIDModificada + 1 Then
                            If Not IsNothing(curMorasView) Then
                                oMorasViews.SetValue(curMorasView, moraSaldadaNumero)
                                curMorasView = New cuotasView
                            End If
                            moraSaldadaNumero = cuotaIDModificada + 1
                        End If
                        ' A view is created on the first mora and after each store above, so one
                        ' always exists when filling starts.
                        If IsNothing(curMorasView) Then curMorasView = New cuotasView
                        ' For a cancelled mora, the collected cell of the installment grows by
                        ' what was received of it: the mora amount less what was forgiven.
                        If PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado Then
                            ' A cancelled mora adds its full Monto to montoPago, abonoMoratorio,
                            ' abonosAMoras and totalCobrado of the view and stores receipt, settle
                            ' date, the moras cell figure and the discount sum;
                            ' paidSegurosAControl is zero on this path, so cuotaAbono does not
                            ' change.
                            interesCobrado = oConfig.toDecimal(ListCuotas.Items(cuotaIDModificada).SubItems(listCuotaCobrado.Index).Text, False, False)
                            'numero cuota moratoria
                            curMorasView.moraCuotaID = PTent.oLoans.spPagosViewRow.PagoID
                            curMorasView.cuotaAbono += paidSegurosAControl
                            curMorasView.cuotaNumero = PTent.oLoans.spPagosViewRow.Numero

                            curMorasView.montoPago += PTent.oLoans.spPagosViewRow.Monto
                            curMorasView.abonoMoratorio += PTent.oLoans.spPagosViewRow.Monto
                            curMorasView.abonosAMoras += PTent.oLoans.spPagosViewRow.Monto
                            curMorasView.recibo = PTent.oLoans.spPagosViewRow.Recibo
                            curMorasView.fechaSaldado = Date.Parse(PTent.oLoans.spPagosViewRow.FechaSaldada)
                            curMorasView.montoMoratorio = montoMoratorio
                            curMorasView.DescuentosMoratorios = impuestosGasto
                            'total cobrado
                            curMorasView.totalCobrado += PTent.oLoans.spPagosViewRow.Monto

                            ' The two paid totals count differently: paidCuotas takes only what
                            ' was received, while montoMoratorioPagadoTotal takes the full Monto
                            ' so the mora counts as settled. For example, Monto 200 with Descuento
                            ' 50 adds 150 to Pagado and 200 to moras paid, leaving nothing
                            ' outstanding for it.
                            Dim recibido As Decimal = PTent.oLoans.spPagosViewRow.Monto - If(PTent.oLoans.spPagosViewRow.IsDescuentoNull, 0, PTent.oLoans.spPagosViewRow.Descuento)
                            interesCobrado += recibido
                            paidCuotas += recibido
                            montoMoratorioPagadoTotal += PTent.oLoans.spPagosViewRow.Monto
                            ListCuotas.Items(cuotaIDModificada).SubItems(listCuotaCobrado.Index).Text = FormatCurrency(interesCobrado, oConfig.decimalPlaces)
                        Else
                            ' A pending mora adds its full Monto to pendingTotal, and any abono on
                            ' it is added to the view, the cobrado cell, paidCuotas and moras
                            ' paid. For example, a mora of 200 with 80 abonado adds 200 to
                            ' Pendiente and 80 to Pagado, and leaves 120 in the Moras figure.
                            pendingTotal += PTent.oLoans.spPagosViewRow.Monto
                            paidSegurosAControl = PTent.oLoans.spAbonosTA.spAbonosCuotaIDMonto(PTent.oLoans.spPagosViewRow.PagoID, estados.Adelantada, tipoDeCuotas.PagoAMora, 251, 251)
                            interesCobrado = oConfig.toDecimal(ListCuotas.Items(cuotaIDModificada).SubItems(listCuotaCobrado.Index).Text, False, False)
                            curMorasView.moraCuotaID = PTent.oLoans.spPagosViewRow.PagoID
                            curMorasView.cuotaAbono += paidSegurosAControl
                            curMorasView.cuotaNumero = PTent.oLoans.spPagosViewRow.Numero

                            curMorasView.abonoMoratorio += paidSegurosAControl
                            curMorasView.abonosAMoras += paidSegurosAControl
                            curMorasView.montoMoratorio += paidSegurosAControl
                            curMorasView.DescuentosMoratorios = impuestosGasto
                            'total cobrado
                            curMorasView.totalCobrado += paidSegurosAControl
                            interesCobrado += paidSegurosAControl
                            ListCuotas.Items(cuotaIDModificada).SubItems(listCuotaCobrado.Index).Text = FormatCurrency(interesCobrado, oConfig.decimalPlaces)
                            paidCuotas += paidSegurosAControl 'cuota pagada con abono
                            montoMoratorioPagadoTotal += paidSegurosAControl
                        End If

                        ' The installment total grows by the mora and by its abono, so a total of
                        ' 1000 with a pending mora of 200 and 80 abonado becomes 1280; the moras
                        ' and total cells are then written back so the next mora on this row reads
                        ' the new values.
                        totalCuota += PTent.oLoans.spPagosViewRow.Monto + paidSegurosAControl
                        costoPagosParciales += paidSegurosAControl
                        ListCuotas.Items(cuotaIDModificada).SubItems(listCuotaMoras.Index).Text = FormatCurrency(montoMoratorio, oConfig.decimalPlaces)
                        ListCuotas.Items(cuotaIDModificada).SubItems(listCuotaTotal.Index).Text = FormatCurrency(totalCuota, oConfig.decimalPlaces)
#End Region
#Region "Case PagosAImpuestosACuotas 16"
                    ' Tax rows edit the installment row at Numero - 1 and never add a row; their
                    ' Tipo decides the effect, and a Tipo other than 0, 1, 6 or 7 changes nothing.
                    Case TipoDeCobro.PagosAImpuestosACuotas
                        curTipoDeImpuesto = PTent.oLoans.spPagosViewRow.Tipo
                        Debug.debugg.handleMessage("curTipoDeCuota TipoDeCobro.PagosAImpuestosACuotas " & vbNewLine & curTipoDeImpuesto.ToString, "distributeCuotasTipoDeCuota", Config.curConf.developingMachine, Config.curConf.developingMachine)
                        ' Tipo 1 takes the amount out of the interest cell and writes it into the
                        ' tax cell, replacing what was there: interest 100 with a tax of 18
                        ' becomes interest 82 and tax 18, and the total stays the same.
                        If curTipoDeImpuesto = 1 Then
                            interesPrevio = oConfig.toDecimal(ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems(listCuotaIntereses.Index).Text, False, False)
                            interesPrevio -= PTent.oLoans.spPagosViewRow.Monto
                            ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems(listCuotaIntereses.Index).Text = FormatCurrency(interesPrevio, oConfig.decimalPlaces)
                            ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems(listCuotaImpuesto.Index).Text = FormatCurrency(PTent.oLoans.spPagosViewRow.Monto, oConfig.decimalPlaces)
                        ElseIf curTipoDeImpuesto = 0 Or curTipoDeImpuesto = 7 Or curTipoDeImpuesto = 6 Then
                            ' Tipos 0, 6 and 7 add the amount on top: the tax, amount and total
                            ' cells each grow by it, and the cobrado cell too when the tax is
                            ' cancelled. For example, amount 1000, tax 0 and total 1000 with a tax
                            ' of 18 become 1018, 18 and 1018.
                            impuestosPrevios = oConfig.toDecimal(ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems(listCuotaImpuesto.Index).Text, False, False)
                            montoImpuesto = impuestosPrevios + PTent.oLoans.spPagosViewRow.Monto
                            ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems(listCuotaImpuesto.Index).Text = FormatCurrency(montoImpuesto, oConfig.decimalPlaces)
                            ' CDec parses the formatted cell with the thread culture set at the
                            ' start, the same culture FormatCurrency wrote it with.
                            montoCuota = CDec(ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems(listCuotaMonto.Index).Text)
                            montoCuota += PTent.oLoans.spPagosViewRow.Monto
                            ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems(listCuotaMonto.Index).Text = FormatCurrency(montoCuota, oConfig.decimalPlaces)
                            Debug.debugg.handleMessage("impuestosPrevios " & vbNewLine & impuestosPrevios & _
                                "interesPrevio " & vbNewLine & interesPrevio & _
                                "MontoCuota " & montoCuota & vbNewLine, _
                                "PagosAImpuestosACuotas", _
                                Config.curConf.developingMachine, _
                                Config.curConf.developingMachine)
                            If PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado Then
                                interesCobrado = CDec(ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems(listCuotaCobrado.Index).Text)
                                interesCobrado += PTent.oLoans.spPagosViewRow.Monto
                                ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems(listCuotaCobrado.Index).Text = FormatCurrency(interesCobrado, oConfig.decimalPlaces)
                            End If
                            totalCuota = CDec(ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems(listCuotaTotal.Index).Text)
                            totalCuota += PTent.oLoans.spPagosViewRow.Monto
                            ListCuotas.Items(PTent.oLoans.spPagosViewRow.Numero - 1).SubItems(listCuotaTotal.Index).Text = FormatCurrency(totalCuota, oConfig.decimalPlaces)
                        End If
#End Region
#Region "Case pagoASeguro 14"
                    ' An insurance row with Numero above zero lands on an installment row; a
                    ' Numero of 0 becomes a row of its own inserted at the top of the list.
                    Case TipoDeCobro.pagoASeguro
                        Debug.debugg.handleMessage("curTipoDeCuota TipoDeCobro.pagoASeguro" & vbNewLine, "distributeCuotasTipoDeCuota", Config.curConf.developingMachine, Config.curConf.developingMachine)
                        If Config.curConf.developingMachine Then
                            Debug.debugg.handleMessage("PTent.oLoans.spPagosViewRow.Numero " & PTent.oLoans.spPagosViewRow.Numero & "   segurosIndex " & segurosIndex & _
                                                      "  cuotasCurIndex  " & cuotasCurIndex, "distributeCuotas", _
                                                      Config.curConf.developingMachine, Config.curConf.developingMachine)
                        End If
                        paidSegurosAControl = 0
                        If PTent.oLoans.spPagosViewRow.Numero > 0 Then
                            If Config.curConf.developingMachine Then
                                Debug.debugg.handleMessage("PTent.oLoans.spPagosViewRow.Numero > 0 " & PTent.oLoans.spPagosViewRow.Numero & "   segurosIndex " & segurosIndex & _
                                "  cuotasCurIndex  " & cuotasCurIndex, "distributeCuotas", _
                                Config.curConf.developingMachine, Config.curConf.developingMachine)
                            End If
                            ' prima is 1 once a Numero-0 seguro row sits at the top, because
                            ' every installment row has then moved down by one. For example,
                            ' Numero 3 with prima 1 targets row 3. A Numero of 9999, or one past
                            ' the last installment (the term was shortened), targets the last
                            ' installment's row.
                            If PTent.oLoans.spPagosViewRow.Numero = 9999 OrElse PTent.oLoans.spPagosViewRow.Numero > curPrestamoCuotas.CantidadDeCuotas Then
                                segurosIndex = curPrestamoCuotas.CantidadDeCuotas - 1 + prima
                            Else
                                segurosIndex = PTent.oLoans.spPagosViewRow.Numero - 1 + prima
                            End If
                            ' A tax is shown only when the tax entry at the same position as the
                            ' target row has the insurance type; it is appended as an extra cell.
                            If impuestosArray.Length > (segurosIndex) Then
                                If impuestosTypeArray(segurosIndex) = tipoDeImpuesto.tipoDeSeguro Then
                                    montoImpuesto = Decimal.Parse(impuestosArray.GetValue(segurosIndex))
                                    ListCuotas.Items(segurosIndex).SubItems.Add(FormatCurrency(montoImpuesto, oConfig.decimalPlaces))
                                End If
                            End If

                            ' Position 15 is the total cell; if reading it fails, the exception is
                            ' logged and totalCuota keeps the value left by the previous row, so
                            ' the loop goes on.
                            Try
                                totalCuota = oConfig.toDecimal(ListCuotas.Items(segurosIndex).SubItems(15).Text, False, False)
                            Catch ex As Exception
                                Debug.debugg.debugLog(ex, Config.curConf.displayMessages, Nothing)
                            End Try

                            ' Pending insurance turns its row red only when its date is strictly
                            ' before currentDate, while expenses, installments and a Numero-0
                            ' insurance row turn red on the due date itself.
                            If Not PTent.oLoans.spPagosViewRow.Estado = estados.Inhabilitado And Not PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado _
                                AndAlso PTent.oLoans.spPagosViewRow.Fecha < PTent.oLoans.currentDate Then
                                ListCuotas.Items(segurosIndex).ForeColor = Color.Red
                            End If

                            ' A cancelled insurance updates the view at slot segurosIndex, setting
                            ' its insurance ID, amount, number (segurosIndex + 1), receipt and
                            ' settle date, and adds its Monto to the cobrado cell and to
                            ' paidCuotas.
                            If PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado Then
                                interesCobrado = oConfig.toDecimal(ListCuotas.Items(segurosIndex).SubItems(listCuotaCobrado.Index).Text, False, False)
                                If Not seguroNumeroSaldado = PTent.oLoans.spPagosViewRow.PagoID Then
                                    seguroNumeroSaldado = PTent.oLoans.spPagosViewRow.PagoID
                                    curSegurosView = New cuotasView
                                End If
                                curSegurosView = oCuotaViews.GetValue(segurosIndex)
                                curSegurosView.seguroCuotaID = PTent.oLoans.spPagosViewRow.PagoID
                                curSegurosView.abonoASeguros = PTent.oLoans.spPagosViewRow.Monto
                                curSegurosView.seguroCuotaNumero = segurosIndex + 1
                                If Not PTent.oLoans.spPagosViewRow.IsReciboNull Then _
                                                                        curSegurosView.recibo = PTent.oLoans.spPagosViewRow.Recibo
                                If Not PTent.oLoans.spPagosViewRow.IsFechaSaldadaNull Then _
                                 curSegurosView.fechaSaldado = Date.Parse(PTent.oLoans.spPagosViewRow.FechaSaldada)

                                curSegurosView.totalCobrado += PTent.oLoans.spPagosViewRow.Monto

                                interesCobrado += PTent.oLoans.spPagosViewRow.Monto
                                paidCuotas += PTent.oLoans.spPagosViewRow.Monto
                                ListCuotas.Items(segurosIndex).SubItems(listCuotaCobrado.Index).Text = FormatCurrency(interesCobrado, oConfig.decimalPlaces)
                                oCuotaViews.SetValue(curSegurosView, segurosIndex)
                            Else
                                ' A pending insurance adds its Monto to both the seguro balance
                                ' and pendingTotal, and tags the view at slot segurosIndex with
                                ' its PagoID.
                                seguroBalance += PTent.oLoans.spPagosViewRow.Monto
                                pendingTotal += PTent.oLoans.spPagosViewRow.Monto
                                oCuotaViews.GetValue(segurosIndex).seguroCuotaID = PTent.oLoans.spPagosViewRow.PagoID

                                If seguroNumeroSaldado > 0 Then
                                    If seguroNumeroSaldado <> PTent.oLoans.spPagosViewRow.PagoID Then
                                        seguroNumeroSaldado = PTent.oLoans.spPagosViewRow.PagoID
                                        curSegurosView = Nothing
                                    Else : seguroNumeroSaldado = PTent.oLoans.spPagosViewRow.PagoID
                                    End If
                                End If
                                ' Only the first pending insurance is checked for an abono; when
                                ' one exists it moves from pending to paid. For example, insurance
                                ' of 100 with 40 abonado leaves 60 in Seguros and in Pendiente and
                                ' adds 40 to Pagado.
                                If Not primeSeguro Then
                                    primeSeguro = True
                                    paidSegurosAControl = PTent.oLoans.spAbonosTA.spAbonosCuotaIDMonto(PTent.oLoans.spPagosViewRow.PagoID, estados.Adelantada, tipoDeCuotas.PagoADeducidosIDs, 251, 251)
                                    If paidSegurosAControl > 0 Then

                                        interesCobrado = oConfig.toDecimal(ListCuotas.Items(segurosIndex).SubItems(listCuotaCobrado.Index).Text, False, False)
                                        curSegurosView = oCuotaViews.GetValue(segurosIndex)
                                        curSegurosView.seguroCuotaID = PTent.oLoans.spPagosViewRow.PagoID
                                        curSegurosView.abonoASeguros += paidSegurosAControl
                                        curSegurosView.seguroCuotaNumero = segurosIndex + 1
                                        If Not PTent.oLoans.spPagosViewRow.IsReciboNull Then _
                                                                                curSegurosView.recibo = PTent.oLoans.spPagosViewRow.Recibo
                                        If Not PTent.oLoans.spPagosViewRow.IsFechaSaldadaNull Then _
                                         curSegurosView.fechaSaldado = Date.Parse(PTent.oLoans.spPagosViewRow.FechaSaldada)
                                        'montopago 
                                        curSegurosView.montoPago += paidSegurosAControl

                                        'total cobrado
                                        curSegurosView.totalCobrado = paidSegurosAControl
                                        totalCuota += paidSegurosAControl
                                        interesCobrado += paidSegurosAControl
                                        paidCuotas += paidSegurosAControl 'cuota pagada con abono
                                        pendingTotal -= paidSegurosAControl
                                        seguroBalance -= paidSegurosAControl
                                        ListCuotas.Items(segurosIndex).SubItems(listCuotaCobrado.Index).Text = FormatCurrency(interesCobrado, oConfig.decimalPlaces)
                                        oCuotaViews.SetValue(curSegurosView, segurosIndex)
                                    End If

                                End If
                            End If
                            ' The insurance cell shows the insurance Monto and the total grows by
                            ' it, so 1000 plus an insurance of 100 gives 1100, plus any abono
                            ' found above.
                            totalCuota += PTent.oLoans.spPagosViewRow.Monto
                            costoPagosParciales += paidSegurosAControl
                            ListCuotas.Items(segurosIndex).SubItems(listCuotaSeguro.Index).Text = FormatCurrency(PTent.oLoans.spPagosViewRow.Monto, oConfig.decimalPlaces)
                            ListCuotas.Items(segurosIndex).SubItems(listCuotaTotal.Index).Text = FormatCurrency(totalCuota, oConfig.decimalPlaces)
                        Else
                            If Config.curConf.developingMachine Then
                                Debug.debugg.handleMessage("PTent.oLoans.spPagosViewRow.Numero = 0 " & PTent.oLoans.spPagosViewRow.Numero & "   segurosIndex " & segurosIndex & _
                                                          "  cuotasCurIndex  " & cuotasCurIndex, "distributeCuotas", _
                                                          Config.curConf.developingMachine, Config.curConf.developingMachine)
                            End If
                            ' A Numero-0 insurance fills the slot-0 view, marks it with cuotaID
                            ' -1, and sets prima so later insurance rows land one row further
                            ' down.
                            segurosIndex = 0
                            prima = 1
                            curCuotaView = oCuotaViews.GetValue(0)
                            curCuotaView.abonoASeguros = PTent.oLoans.spPagosViewRow.Monto
                            curCuotaView.seguroCuotaID = PTent.oLoans.spPagosViewRow.PagoID
                            curCuotaView.seguroCuotaNumero = segurosIndex
                            curCuotaView.cuotaID = -1
                            ' The new row follows the cell order of the other rows but leaves out
                            ' the receipt cell, which is inserted at listRecibo.Index once the
                            ' state is known and moves the cells after it one place to the right.
                            dataRowCuota = New ListViewItem
                            dataRowCuota.Text = PTent.oLoans.spPagosViewRow.PagoID
                            dataRowCuota.SubItems.Add(0)
                            dataRowCuota.SubItems.Add(curPrestamoCuotas.PrestamoID)
                            dataRowCuota.SubItems.Add(TipoDeCobro.pagoASeguro)
                            dataRowCuota.SubItems.Add(PTent.oLoans.spPagosViewRow.Numero)
                            ' The abono lookup is made for this row every time, without the
                            ' primeSeguro limit.
                            paidSegurosAControl = PTent.oLoans.spAbonosTA.spAbonosCuotaIDMonto(PTent.oLoans.spPagosViewRow.PagoID, estados.Adelantada, tipoDeCuotas.PagoADeducidosIDs, 251, 251)
                            dataRowCuota.SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))

                            If Config.curConf.fechaDeVencimientoLarga Then
                                dataRowCuota.SubItems.Add(oConfig.readDate(PTent.oLoans.spPagosViewRow.Fecha))
                            Else
                                dataRowCuota.SubItems.Add(oConfig.shortFecha(PTent.oLoans.spPagosViewRow.Fecha))
                            End If

                            ' A partial payment here shows light green rather than tomato; a
                            ' pending row that is due is turned red just below.
                            If PTent.oLoans.spPagosViewRow.IsFechaSaldadaNull Then
                                If paidSegurosAControl > 0 Then
                                    dataRowCuota.ForeColor = Drawing.Color.LightGreen
                                    dataRowCuota.SubItems.Add("Ha abonado " & FormatCurrency(paidSegurosAControl, oConfig.decimalPlaces))
                                    costoPagosParciales += paidSegurosAControl
                                Else
                                    dataRowCuota.SubItems.Add("No Saldada")
                                End If
                            Else
                                If PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado Then
                                    dataRowCuota.ForeColor = Drawing.Color.Green
                                    If Config.curConf.fechaDeSaldoLarga Then
                                        dataRowCuota.SubItems.Add(oConfig.readDate(PTent.oLoans.spPagosViewRow.FechaSaldada))
                                    Else
                                        dataRowCuota.SubItems.Add(oConfig.shortFecha(PTent.oLoans.spPagosViewRow.FechaSaldada))
                                    End If
                                Else : dataRowCuota.SubItems.Add("No Saldada")
                                End If
                            End If

                            If PTent.oLoans.currentDate >= PTent.oLoans.spPagosViewRow.Fecha AndAlso _
                                (Not PTent.oLoans.spPagosViewRow.Estado = estados.Inhabilitado And Not PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado) Then
                                dataRowCuota.ForeColor = Drawing.Color.Red
                            End If
                            ' From here the cells sit one position short of the other rows until
                            ' the receipt cell is inserted; the last one, the Monto, then takes
                            ' the total position.
                            dataRowCuota.SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                            interesCobrado = 0
                            dataRowCuota.SubItems.Add(FormatCurrency(interesCobrado, oConfig.decimalPlaces))
                            dataRowCuota.SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                            dataRowCuota.SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                            dataRowCuota.SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                            dataRowCuota.SubItems.Add(FormatCurrency(0, oConfig.decimalPlaces))
                            dataRowCuota.SubItems.Add(FormatCurrency(PTent.oLoans.spPagosViewRow.Monto, oConfig.decimalPlaces))
                            ' segurosIndex is 0 on this path, so the view goes back into slot 0.
                            oCuotaViews.SetValue(curCuotaView, segurosIndex)
                            ' Cancelled: the cobrado cell is the full Monto, the view gets
                            ' insurance ID, receipt and settle date, and paidCuotas grows by the
                            ' Monto.
                            If PTent.oLoans.spPagosViewRow.Estado = estados.Cancelado Then
                                If Not PTent.oLoans.spPagosViewRow.IsReciboNull Then
                                    dataRowCuota.SubItems.Insert(listRecibo.Index, New ListViewItem.ListViewSubItem(dataRowCuota, PTent.oLoans.spPagosViewRow.Recibo))
                                End If
                                interesCobrado = oConfig.toDecimal(PTent.oLoans.spPagosViewRow.Monto, False, False)
                                If seguroNumeroSaldado <> PTent.oLoans.spPagosViewRow.PagoID Then
                                    seguroNumeroSaldado = PTent.oLoans.spPagosViewRow.PagoID
                                End If
                                curCuotaView = oCuotaViews.GetValue(0)
                                curCuotaView.abonoASeguros = PTent.oLoans.spPagosViewRow.Monto
                                curCuotaView.seguroCuotaID = PTent.oLoans.spPagosViewRow.PagoID
                                curCuotaView.seguroCuotaNumero = segurosIndex
                                curCuotaView.cuotaID = -1
                                If Not PTent.oLoans.spPagosViewRow.IsReciboNull Then _
                                                                        curCuotaView.recibo = PTent.oLoans.spPagosViewRow.Recibo
                                If Not PTent.oLoans.spPagosViewRow.IsFechaSaldadaNull Then _
                                 curCuotaView.fechaSaldado = Date.Parse(PTent.oLoans.spPagosViewRow.FechaSaldada)

                                curCuotaView.totalCobrado += PTent.oLoans.spPagosViewRow.Monto
                                paidCuotas += PTent.oLoans.spPagosViewRow.Monto
                                dataRowCuota.SubItems(listCuotaCobrado.Index).Text = FormatCurrency(interesCobrado, oConfig.decimalPlaces)
                                oCuotaViews.SetValue(curCuotaView, segurosIndex)
                            Else
                                ' Pending: Ninguno fills the receipt cell, the Monto joins the
                                ' seguro balance and pendingTotal, and any abono moves from both
                                ' to paid, as in the other insurance branch.
                                dataRowCuota.SubItems.Insert(listRecibo.Index, New ListViewItem.ListViewSubItem(dataRowCuota, "Ninguno"))
                                seguroBalance += PTent.oLoans.spPagosViewRow.Monto
                                pendingTotal += PTent.oLoans.spPagosViewRow.Monto

                                If seguroNumeroSaldado > 0 Then
                                    If seguroNumeroSaldado <> PTent.oLoans.spPagosViewRow.PagoID Then
                                        seguroNumeroSaldado = PTent.oLoans.spPagosViewRow.PagoID
                                    Else : seguroNumeroSaldado = PTent.oLoans.spPagosViewRow.PagoID
                                    End If
                                End If
                                If paidSegurosAControl > 0 Then
                                    interesCobrado = oConfig.toDecimal(dataRowCuota.SubItems(listCuotaCobrado.Index).Text, False, False)
                                    curSegurosView = oCuotaViews.GetValue(segurosIndex)
                                    'montopago 
                                    curSegurosView.cuotaAbono += paidSegurosAControl
                                    curSegurosView.seguroCuotaID = PTent.oLoans.spPagosViewRow.PagoID
                                    curSegurosView.seguroCuotaNumero = segurosIndex
                                    curSegurosView.cuotaNumero = segurosIndex
                                    If Not PTent.oLoans.spPagosViewRow.IsReciboNull Then _
                                                                            curSegurosView.recibo = PTent.oLoans.spPagosViewRow.Recibo
                                    If Not PTent.oLoans.spPagosViewRow.IsFechaSaldadaNull Then _
                                     curSegurosView.fechaSaldado = Date.Parse(PTent.oLoans.spPagosViewRow.FechaSaldada)
                                    'montopago 
                                    curSegurosView.montoPago += paidSegurosAControl

                                    'total cobrado
                                    curSegurosView.totalCobrado = paidSegurosAControl
                                    totalCuota += paidSegurosAControl
                                    interesCobrado += paidSegurosAControl
                                    paidCuotas += paidSegurosAControl 'cuota pagada con abono
                                    pendingTotal -= paidSegurosAControl
                                    seguroBalance -= paidSegurosAControl
                                    dataRowCuota.SubItems(listCuotaCobrado.Index).Text = FormatCurrency(interesCobrado, oConfig.decimalPlaces)
                                    oCuotaViews.SetValue(curSegurosView, segurosIndex)
                                End If
                            End If
                            cuotaViewsIndex += 1
                            paidSegurosNumber = PTent.oLoans.spPagosViewRow.Monto
                            totalCuota += PTent.oLoans.spPagosViewRow.Monto
                            costoPagosParciales += paidSegurosAControl
                            ' Both the insurance and total cells show the insurance Monto, since
                            ' this row carries nothing else.
                            dataRowCuota.SubItems(listCuotaSeguro.Index).Text = FormatCurrency(paidSegurosNumber, oConfig.decimalPlaces)
                            dataRowCuota.SubItems(listCuotaTotal.Index).Text = FormatCurrency(PTent.oLoans.spPagosViewRow.Monto, oConfig.decimalPlaces)
                            ' Inserting at position 0 moves every row listed so far down by one.
                            ListCuotas.Items.Insert(segurosIndex, dataRowCuota)

                            If Config.curConf.developingMachine Then
                                Debug.debugg.handleMessage("PTent.oLoans.spPagosViewRow.Numero " & PTent.oLoans.spPagosViewRow.Numero & "   segurosIndex " & segurosIndex & _
                                               "  cuotasCurIndex  " & cuotasCurIndex, "distributeCuotas", Config.curConf.developingMachine, Config.curConf.developingMachine)
                            End If
                        End If
#End Region
                End Select
                flashIndex += 1
            End While
            ' Stores the last group's view, which the store-on-change step in the mora case does
            ' not reach; with no moras, moraSaldadaNumero is still -1 and curMorasView is Nothing,
            ' so nothing is stored.
            If Not IsNothing(curMorasView) Then oMorasViews.SetValue(curMorasView, moraSaldadaNumero)

            ' saldos runs in its own Try so that a failure there is logged and the caption and
            ' status line are still written.
            Try
                saldos()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, Config.curConf.displayMessages, Nothing)
            End Try

            lblstatus.Text = ""
            ' In the caption, Moras is all moras minus moras paid, so 300 with 120 paid shows 180;
            ' Gastos and Seguros are the unpaid expense and insurance balances gathered in the
            ' loop.
            cuotasBox.Text = curPrestamoCuotas.PrestamoID & " --> Pendiente = " _
            & FormatCurrency(pendingTotal, oConfig.decimalPlaces) _
            & "  Pagado = " _
            & FormatCurrency(paidCuotas, oConfig.decimalPlaces) _
            & "  Moras= " _
            & FormatCurrency(montoMoratorioTotal - montoMoratorioPagadoTotal, oConfig.decimalPlaces) _
            & "  |  Gastos= " _
            & FormatCurrency(gastosPagados, oConfig.decimalPlaces) _
            & ", Seguros= " & FormatCurrency(seguroBalance, oConfig.decimalPlaces)

            ' With discounts, the status line lists them and then the outstanding and paid moras
            ' when they are not zero; without discounts it shows outstanding and paid moras, or
            ' paid alone; with no moras at all it is empty. For example, no discount, 300 in moras
            ' and 120 paid gives Monto moratorio pendiente 180 followed by Monto moratorio pago
            ' 120.
            If descuentoMoratorio > 0 Then
                lblstatus.Text = "Descuentos moratorios otorgados = " & FormatCurrency(descuentoMoratorio, oConfig.decimalPlaces)
                If montoMoratorioTotal - montoMoratorioPagadoTotal > 0 Then lblstatus.Text &= ".  Monto moratorio pendiente " & FormatCurrency(montoMoratorioTotal - montoMoratorioPagadoTotal, oConfig.decimalPlaces)
                If montoMoratorioPagadoTotal > 0 Then lblstatus.Text &= ".  Monto moratorio pago " & FormatCurrency(montoMoratorioPagadoTotal, oConfig.decimalPlaces)
            ElseIf montoMoratorioTotal > 0 Then
                If montoMoratorioTotal - montoMoratorioPagadoTotal > 0 Then
                    lblstatus.Text = "Monto moratorio pendiente " & FormatCurrency(montoMoratorioTotal - montoMoratorioPagadoTotal, oConfig.decimalPlaces)
                    If montoMoratorioPagadoTotal > 0 Then lblstatus.Text &= ".  Monto moratorio pago " & FormatCurrency(montoMoratorioPagadoTotal, oConfig.decimalPlaces)
                ElseIf montoMoratorioPagadoTotal > 0 Then
                    lblstatus.Text = "Monto moratorio pago " & FormatCurrency(montoMoratorioPagadoTotal, oConfig.decimalPlaces)
                End If
            Else : lblstatus.Text = ""
            End If
        Catch ex As Exception
            ' Any other failure is logged through debugLog, leaving the list with the rows built
            ' so far and the caption and status line not updated.
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages, Nothing)
        End Try
    End Sub

End Class
