' Builds hover tooltips that list the payments (abonos), legal costs, insurance and late-fee
' amounts recorded against one loan installment, and opens employee collection reports. Both
' tooltip methods read and overwrite shared state in ManageLoan (curCuotaView, oCuotaViews,
' oMorasViews, curAbonosTable) and in oLoans (row and table fields). readAbonos scans an abonos
' table that is already loaded, while readAbonosYCostos queries the abonos again by cuota ID. Both
' do nothing while creatingInforme is set. Each tooltip is assembled as one string, closed with a
' count-and-total line, and shown at getcurPoint. Every method logs any exception with
' debugg.debugLog and rethrows it to the caller.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Environment
Imports System.Math
Imports ProBase
Imports ProBase.Polizas
Imports Debug
Imports Config
Imports CoreBase
Imports Respaldos
Imports loanBase
Imports coreTypes
Imports coreTech
Imports DocPortes

Partial Public Class frmPresTent
    Inherits System.Windows.Forms.Form

#Region "Public Sub"
    ''' <summary>
    ''' Shows the abonos for a clicked installment row, using listViewIndex to pick a cuotasView
    ''' from ManageLoan.oCuotaViews and matching rows of ManageLoan.curAbonosTable against that
    ''' view's cuota, seguro and costo IDs.
    ''' </summary>
    Public Sub readAbonos(CuotaID As Long,
                              abonoTipo As TipoDeCobro,
                              cuotaNumero As String,
                              PrestamoID As String,
                              listViewIndex As Integer)

        Try
            descriptionTip.Hide(Me)

            ' While a report is being built, the method only hides the tooltip and returns.
            If creatingInforme Then
            Else
                ' -- Contiene tanto el abono de los seguros y moras
                Dim tooltipstring As String = ""
                Dim TotalCuota As Decimal = 0
                ' countOfAbonos starts at 1 because it numbers the lines as they are added; the
                ' summary line subtracts 1 to get the real count.
                Dim countOfAbonos As Integer = 1
                Dim tooltipcontainsText As Boolean = False

                Dim hasCosto As Boolean = False
                Dim hasDescuento As Boolean = False
                ' For a legal-cost click, the cost row is reloaded by its ID before any abonos are
                ' listed, so the cost text always comes first in the tooltip.
                If abonoTipo = TipoDeCobro.CostoLegal Then
                    '-- Actualizamos la tabla de los costos.
                    oLoans.spCostosLegalesTable = oLoans.spCostosLegalesTA.spCostoLegalID(CuotaID)
                    If oLoans.spCostosLegalesTable.Count > 0 Then
                        oLoans.spCostosLegalesRow = oLoans.spCostosLegalesTable.FindByCostosLegalesID(CuotaID)
                        tooltipstring += "Costo de: " & FormatCurrency(oLoans.spCostosLegalesRow.Costo, oConfig.decimalPlaces) & " por: " & oLoans.spTipoDeCostosTA.spRetrieveTipoDeCosto(oLoans.spCostosLegalesRow.TipoDeCosto) & vbNewLine & vbNewLine
                        hasCosto = True
                        tooltipcontainsText = True
                        descriptionTip.ToolTipTitle = "Costos para el préstamo " & oLoans.spCostosLegalesRow.PrestamoID
                    End If

                End If
                ' -- Obtenemos el objeto de cuota de la tabla que ha sido clickeada.
                If listViewIndex < ManageLoan.oCuotaViews.Length Then
                    ' When listViewIndex is inside the array, element 0 is read here, and its
                    ' seguroCuotaNumero decides which element is scanned below. An index at or
                    ' past Length leaves curCuotaView Nothing, so neither abonos nor moras are
                    ' added.
                    ManageLoan.curCuotaView = CType(ManageLoan.oCuotaViews.GetValue(0), cuotasView)
                Else
                    ManageLoan.curCuotaView = Nothing
                End If


                ' -- Ahora preguntamos si la curCuotaView tiene un pago de seguro
                If Not IsNothing(ManageLoan.curCuotaView) Then
                    ' With seguroCuotaNumero 0 the clicked element itself is used. For example,
                    ' listViewIndex 2 scans element 2 here but element 3 in the Else branch.
                    If ManageLoan.curCuotaView.seguroCuotaNumero = 0 Then ' Esto significa que la cuota tomada no tiene un seguro cuota asociado
                        '-- en estas cuotas se comporta similar al del costo legal.
                        ManageLoan.curCuotaView = CType(ManageLoan.oCuotaViews.GetValue(listViewIndex), cuotasView)
                        ' Every abono row is tested against the view's seguro, costo and own cuota
                        ' IDs, each with its own TipoDeAbono.
                        For Each row In ManageLoan.curAbonosTable

                            ' oLoans.spAbonosRow is a shared field, overwritten on every pass;
                            ' after the loop it holds the last row.
                            oLoans.spAbonosRow = row
                            ' A seguro match sets tooltipcontainsText but not hasDescuento. If
                            ' only seguro abonos match, no summary line is added and the seguro
                            ' title is kept.
                            If oLoans.spAbonosRow.CuotaID = ManageLoan.curCuotaView.seguroCuotaID And oLoans.spAbonosRow.TipoDeAbono = TipoDeCobro.Seguro Then
                                tooltipstring = tooltipstring & CStr(countOfAbonos) & ") " & curConf.toPhrase([Enum].GetName(GetType(TipoDeCobro), oLoans.spAbonosRow.TipoDeAbono)) & " de " & FormatCurrency(oLoans.spAbonosRow.Abono, oConfig.decimalPlaces) & " cobrados el " & oConfig.readDate(oLoans.spAbonosRow.FechaTransaccion) & " en el recibo " & oLoans.spAbonosRow.Recibo & vbNewLine
                                TotalCuota = TotalCuota + oLoans.spAbonosRow.Abono
                                countOfAbonos = countOfAbonos + 1
                                tooltipcontainsText = True
                                descriptionTip.ToolTipTitle = "Abonos para el préstamo " & PrestamoID & " en la cuota de seguro " & ManageLoan.curCuotaView.seguroCuotaNumero
                                ' The running total is appended after each seguro abono, so two
                                ' seguro abonos give two "Hasta la fecha" lines. The total also
                                ' includes whatever was summed earlier in the loop.
                                tooltipstring += vbNewLine & "Hasta la fecha se ha cobrado " & FormatCurrency(TotalCuota, oConfig.decimalPlaces) & " en seguros para esta cuota." & vbNewLine

                            End If
                            ' costoCuotaID 0 means no legal-cost cuota is linked, so costo abonos
                            ' are skipped.
                            If ManageLoan.curCuotaView.costoCuotaID > 0 Then
                                If oLoans.spAbonosRow.CuotaID = ManageLoan.curCuotaView.costoCuotaID And oLoans.spAbonosRow.TipoDeAbono = TipoDeCobro.CostoLegal Then
                                    tooltipstring = tooltipstring & CStr(countOfAbonos) & ") " & curConf.toPhrase([Enum].GetName(GetType(TipoDeCobro), oLoans.spAbonosRow.TipoDeAbono)) & " de " & FormatCurrency(oLoans.spAbonosRow.Abono, oConfig.decimalPlaces) & " cobrados el " & oConfig.readDate(oLoans.spAbonosRow.FechaTransaccion) & " en el recibo " & oLoans.spAbonosRow.Recibo & vbNewLine
                                    TotalCuota = TotalCuota + oLoans.spAbonosRow.Abono
                                    countOfAbonos = countOfAbonos + 1
                                    hasDescuento = True
                                End If
                            End If

                            ' AndAlso means the three descuento types are tested only when the row
                            ' belongs to this cuota.
                            If oLoans.spAbonosRow.CuotaID = ManageLoan.curCuotaView.cuotaID AndAlso (oLoans.spAbonosRow.TipoDeAbono = TipoDeCobro.DescuentoMensual Or oLoans.spAbonosRow.TipoDeAbono = TipoDeCobro.DescuentoSemanal Or oLoans.spAbonosRow.TipoDeAbono = TipoDeCobro.DescuentoQuincenal) Then
                                tooltipstring = tooltipstring & CStr(countOfAbonos) & ") " & curConf.toPhrase([Enum].GetName(GetType(TipoDeCobro), oLoans.spAbonosRow.TipoDeAbono)) & " de " & FormatCurrency(oLoans.spAbonosRow.Abono, oConfig.decimalPlaces) & " cobrados el " & oConfig.readDate(oLoans.spAbonosRow.FechaTransaccion) & " en el recibo " & oLoans.spAbonosRow.Recibo & vbNewLine
                                TotalCuota = TotalCuota + oLoans.spAbonosRow.Abono
                                countOfAbonos = countOfAbonos + 1
                                hasDescuento = True
                            End If
                        Next

                    Else
                        ' Element 0 carries a seguro cuota number, so the view one position past
                        ' the clicked index is used.
                        Try
                            ' If listViewIndex + 1 is past the end of the array, GetValue throws
                            ' and the exception is swallowed. curCuotaView is then cleared, so no
                            ' abonos are listed for this branch.
                            ManageLoan.curCuotaView = CType(ManageLoan.oCuotaViews.GetValue(listViewIndex + 1), cuotasView)
                        Catch ex As Exception
                            ManageLoan.curCuotaView = Nothing
                        End Try
                        '-- en caso de que no exista la curCuotaView, procedemos con la de listViewIndex + 1

                        If Not IsNothing(ManageLoan.curCuotaView) Then

                            For Each row In ManageLoan.curAbonosTable
                                oLoans.spAbonosRow = row

                                ' In this branch seguro and costo matches both set hasDescuento,
                                ' and no per-abono running total is written.
                                If ManageLoan.curCuotaView.costoCuotaID > 0 Then
                                    If oLoans.spAbonosRow.CuotaID = ManageLoan.curCuotaView.costoCuotaID And oLoans.spAbonosRow.TipoDeAbono = TipoDeCobro.CostoLegal Then
                                        tooltipstring = tooltipstring & CStr(countOfAbonos) & ") " & curConf.toPhrase([Enum].GetName(GetType(TipoDeCobro), oLoans.spAbonosRow.TipoDeAbono)) & " de " & FormatCurrency(oLoans.spAbonosRow.Abono, oConfig.decimalPlaces) & " cobrados el " & oConfig.readDate(oLoans.spAbonosRow.FechaTransaccion) & " en el recibo " & oLoans.spAbonosRow.Recibo & vbNewLine
                                        TotalCuota = TotalCuota + oLoans.spAbonosRow.Abono
                                        countOfAbonos = countOfAbonos + 1
                                        hasDescuento = True
                                    End If
                                End If

                                If ManageLoan.curCuotaView.seguroCuotaID > 0 Then
                                    If oLoans.spAbonosRow.CuotaID = ManageLoan.curCuotaView.seguroCuotaID And oLoans.spAbonosRow.TipoDeAbono = TipoDeCobro.Seguro Then
                                        tooltipstring = tooltipstring & CStr(countOfAbonos) & ") " & curConf.toPhrase([Enum].GetName(GetType(TipoDeCobro), oLoans.spAbonosRow.TipoDeAbono)) & " de " & FormatCurrency(oLoans.spAbonosRow.Abono, oConfig.decimalPlaces) & " cobrados el " & oConfig.readDate(oLoans.spAbonosRow.FechaTransaccion) & " en el recibo " & oLoans.spAbonosRow.Recibo & vbNewLine
                                        TotalCuota = TotalCuota + oLoans.spAbonosRow.Abono
                                        countOfAbonos = countOfAbonos + 1
                                        hasDescuento = True
                                    End If
                                End If

                                If oLoans.spAbonosRow.CuotaID = ManageLoan.curCuotaView.cuotaID AndAlso (oLoans.spAbonosRow.TipoDeAbono = TipoDeCobro.DescuentoMensual Or oLoans.spAbonosRow.TipoDeAbono = TipoDeCobro.DescuentoSemanal Or oLoans.spAbonosRow.TipoDeAbono = TipoDeCobro.DescuentoQuincenal) Then
                                    tooltipstring = tooltipstring & CStr(countOfAbonos) & ") " & curConf.toPhrase([Enum].GetName(GetType(TipoDeCobro), oLoans.spAbonosRow.TipoDeAbono)) & " de " & FormatCurrency(oLoans.spAbonosRow.Abono, oConfig.decimalPlaces) & " cobrados el " & oConfig.readDate(oLoans.spAbonosRow.FechaTransaccion) & " en el recibo " & oLoans.spAbonosRow.Recibo & vbNewLine
                                    TotalCuota = TotalCuota + oLoans.spAbonosRow.Abono
                                    countOfAbonos = countOfAbonos + 1
                                    hasDescuento = True
                                End If
                            Next

                        End If
                    End If

                End If

                ' Moras are looked up for whichever view survived the selection above.
                If Not IsNothing(ManageLoan.curCuotaView) Then
                    ' The cuota number is used directly as the index into oMorasViews. An index
                    ' past its end raises an exception that the outer handler logs and rethrows.
                    ManageLoan.curMorasView = CType(ManageLoan.oMorasViews.GetValue(ManageLoan.curCuotaView.cuotaNumero), cuotasView)
                    If Not IsNothing(ManageLoan.curMorasView) Then
                        '-- Desde aqui este codigo podria ser optimizado

                        debugg.handleMessage("cuotaNumerooo " & ManageLoan.curCuotaView.cuotaNumero & " listViewIndex " & listViewIndex & " PrestamoID " & PrestamoID & vbNewLine & "  ManageLoan.curCuotaView.cuotaNumero " & ManageLoan.curCuotaView.cuotaNumero & " " &
                        " ManageLoan.curCuotaView.seguroCuotaID " & ManageLoan.curCuotaView.seguroCuotaID & " " &
                        " ManageLoan.curMorasView.cuotaNumero " & ManageLoan.curMorasView.cuotaNumero & " " &
                        " ManageLoan.curCuotaView.costoCuotaID " & ManageLoan.curCuotaView.costoCuotaID & " " &
                        " ManageLoan.oMorasViews.Length " & ManageLoan.oMorasViews.Length & " " &
                        " ManageLoan.curCuotaView.cuotaID " & ManageLoan.curCuotaView.cuotaID & " " &
                           " ManageLoan.curAbonosTable.Count " & ManageLoan.curAbonosTable.Count, "readAbonos", curConf.developingMachine, curConf.developingMachine)
                        ' Moras are added only when a mora cuota exists and something was paid to
                        ' it. The amount goes into TotalCuota but not into countOfAbonos.
                        If ManageLoan.curMorasView.moraCuotaID > 0 And ManageLoan.curMorasView.abonosAMoras > 0 Then
                            hasDescuento = True
                            tooltipstring += vbNewLine & "Hasta la fecha se ha cobrado " & FormatCurrency(ManageLoan.curMorasView.abonosAMoras, oConfig.decimalPlaces) & " en moras para esta cuota - elija " & vbNewLine &
                        """Manejar Moras"" en el menú de las cuotas para más detalles." & vbNewLine
                            TotalCuota += ManageLoan.curMorasView.abonosAMoras
                        End If
                        '-- Aqui termina el codigo por optimizar
                    End If
                End If
                '-- Ahora vamos a asignar el total de los abonos al tooltip.
                If hasDescuento Then
                    ' Example: two descuento abonos of 100 and 50 plus 30 in moras leave
                    ' countOfAbonos at 3, giving "2 abonos ... total de 180".
                    tooltipstring = tooltipstring & vbNewLine & CStr(countOfAbonos - 1) & " abonos a la cuota " & cuotaNumero & " para completar un total de " & FormatCurrency(TotalCuota, oConfig.decimalPlaces)
                    If hasCosto Then
                        ' This title replaces any seguro or costo title set earlier.
                        descriptionTip.ToolTipTitle = "Costos y Abonos para el préstamo " & PrestamoID & " en la cuota " & cuotaNumero
                    ElseIf hasDescuento Then
                        descriptionTip.ToolTipTitle = "Abonos para el préstamo " & PrestamoID & " en la cuota " & cuotaNumero
                    End If
                    tooltipcontainsText = True
                End If

                ' When nothing matched, the tooltip stays hidden from the start of the method.
                If tooltipcontainsText Then
                    ' Three wide placeholder texts are shown for 1 ms each at the same point
                    ' before the real text.
                    descriptionTip.Show(" _____________________________________________________________________________________________________________                                          .", Me, getcurPoint, 1)
                    descriptionTip.Show(" _____________________________________________________________________________________________________________                                          .", Me, getcurPoint, 1)
                    descriptionTip.Show(" _____________________________________________________________________________________________________________                                          .", Me, getcurPoint, 1)
                    ' The assembled text stays visible for 10,000 ms.
                    descriptionTip.Show(tooltipstring, Me, getcurPoint, 10000)
                End If

            End If

        Catch ex As Exception
            ' The exception is logged, and shown when displayMessages is set, and then rethrown to
            ' the caller.
            debugg.debugLog(ex, curConf.displayMessages)
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Builds the same kind of tooltip from a fresh abonos query for cuotaID. It then adds moras
    ''' and seguros from the views currently held in ManageLoan when their cuota number matches
    ''' curCuotaView.
    ''' </summary>
    Public Sub readAbonosYCostos(cuotaID As Long,
                              abonoTipo As TipoDeCobro,
                              cuotaNumero As String,
                              PrestamoID As String)
        Try
            Dim tooltipstring As String = ""
            Dim TotalCuota As Decimal = 0
            Dim countOfAbonos As Integer = 1
            Dim tooltipcontainsText As Boolean = False
            Dim hasCosto As Boolean = False
            Dim hasDescuento As Boolean = False
            ' cuotaParsed stays -1 unless cuotaNumero parses as a 16-bit integer.
            Dim cuotaParsed As Short = -1

            Dim iCounter As Int16 = 0

            descriptionTip.Hide(Me)

            debugg.handleMessage("cuotaNumero " & cuotaNumero & " cuotaID " & cuotaID & " abonoTipo " & abonoTipo.ToString & " PrestamoID " & PrestamoID, "AbonosInfo", curConf.developingMachine, False)

            ' While a report is being built, no abonos are gathered, but the moras and seguros
            ' checks below still run.
            If creatingInforme Then
            Else
                ' For a legal cost only the cost line is added, and curCuotaView is left as
                ' earlier code set it.
                If abonoTipo = TipoDeCobro.CostoLegal Then
                    '-- Actualizamos la tabla de los costos.
                    oLoans.spCostosLegalesTable = oLoans.spCostosLegalesTA.spCostoLegalID(cuotaID)
                    If oLoans.spCostosLegalesTable.Count > 0 Then
                        oLoans.spCostosLegalesRow = oLoans.spCostosLegalesTable.FindByCostosLegalesID(cuotaID)
                        tooltipstring += "Costo de: " & FormatCurrency(oLoans.spCostosLegalesRow.Costo, oConfig.decimalPlaces) & " por: " & oLoans.spTipoDeCostosTA.spRetrieveTipoDeCosto(oLoans.spCostosLegalesRow.TipoDeCosto) & vbNewLine & vbNewLine
                        hasCosto = True
                        tooltipcontainsText = True
                        descriptionTip.ToolTipTitle = "Costos para el préstamo " & oLoans.spCostosLegalesRow.PrestamoID
                    End If
                Else
                    ' The query receives cuotaID, the Eliminado state and the three excluded types
                    ' AbonoProximaCuota, Apartado and PrimerAbono.
                    oLoans.spAbonosTable = oLoans.spAbonosTA.spAbonosCuotaIDTiposNotEstado(cuotaID,
                                                                                           EstadoDeRegistro.Eliminado,
                                                                                           TipoDeCobro.AbonoProximaCuota,
                                                                                           TipoDeCobro.Apartado,
                                                                                           TipoDeCobro.PrimerAbono)
                    If oLoans.spAbonosTable.Count > 0 Then

                        '-- Buscamos si es descuento para agregar el textbox correcto
                        If abonoTipo = TipoDeCobro.CostoLegal Then
                            tooltipstring &= "Abonos: " & vbNewLine
                        End If

                        For Each row In oLoans.spAbonosTable
                            oLoans.spAbonosRow = row
                            ' Rows in the Eliminado state are skipped here as well, so they are
                            ' never counted or summed.
                            If oLoans.spAbonosRow.Estado <> EstadoDeRegistro.Eliminado Then
                                tooltipstring = tooltipstring & CStr(countOfAbonos) & ") " & curConf.toPhrase([Enum].GetName(GetType(TipoDeCobro), oLoans.spAbonosRow.TipoDeAbono)) & " de " & FormatCurrency(oLoans.spAbonosRow.Abono, oConfig.decimalPlaces) & " cobrados el " & oConfig.readDate(oLoans.spAbonosRow.FechaTransaccion) & " en el recibo " & oLoans.spAbonosRow.Recibo & vbNewLine
                                TotalCuota = TotalCuota + oLoans.spAbonosRow.Abono
                                countOfAbonos = countOfAbonos + 1
                                hasDescuento = True
                            End If
                        Next row
                    End If
                    '-- Para cuando nos lleguemos a traer un cuotaID que no corresponda con un costo o un seguro, hay que ver que el 
                    '-- indice realmente este en la lista.
                    For Each row In ManageLoan.oCuotaViews
                        ' curCuotaView is assigned on every pass. After the loop it is the
                        ' matching view, or the last element when nothing matched.
                        ManageLoan.curCuotaView = CType(row, cuotasView)
                        If curConf.developingMachine Then
                            debugg.handleMessage("curCuotaView.cuotaNumero " & ManageLoan.curCuotaView.cuotaNumero & " estado " & CByte(ManageLoan.curCuotaView.cuotaEstado) & " totalCobrado " & ManageLoan.curCuotaView.totalCobrado & " pagoCobrado " & ManageLoan.curCuotaView.pagoCobrado & " cuotaNumero " & cuotaNumero & " abonoMoratorio " & ManageLoan.curCuotaView.abonoMoratorio & " descuentoMoratorio " & ManageLoan.curCuotaView.DescuentosMoratorios & " morasCobradas " & ManageLoan.curCuotaView.abonosAMoras, "AbonosInfo", curConf.developingMachine, False)
                        End If
                        ' The parse is repeated on every pass. A non-numeric cuotaNumero never
                        ' matches, so the scan runs to the end.
                        If Int16.TryParse(cuotaNumero, cuotaParsed) Then
                            If ManageLoan.curCuotaView.cuotaNumero = cuotaParsed Then
                                '-- No necesita ingresar los abonos a moras puesto que ingresaran con el tickete de moras.
                                Exit For
                            ElseIf ManageLoan.curCuotaView.cuotaNumero = 0 Then
                                ' A view numbered 0 also stops the scan. Example: with views
                                ' numbered 1, 0, 3 and cuotaNumero "3", the scan stops at the
                                ' second view.
                                Exit For
                            End If
                        End If
                        iCounter += 1
                    Next

                End If
            End If

            'Buscamos las moras.
            If Not IsNothing(ManageLoan.curMorasView) Then
                ' curMorasView and curSegurosView are not set in this method; they are read as
                ' other code left them in ManageLoan.
                If ManageLoan.curCuotaView.cuotaNumero = ManageLoan.curMorasView.cuotaNumero Then
                    '-- aqui no hay un documento por mora separado, debemos presentar el monto a moras unicamente y no el total de la cuota

                    hasDescuento = True
                    ' Unlike readAbonos, there is no abonosAMoras > 0 test, so a zero amount still
                    ' adds this line and sets hasDescuento.
                    tooltipstring += vbNewLine & "Hasta la fecha se ha cobrado " & FormatCurrency(ManageLoan.curMorasView.abonosAMoras, oConfig.decimalPlaces) & " en moras para esta cuota - elija ""Desglose Moratorio"" en el menú de las cuotas para más detalles." & vbNewLine
                    TotalCuota += ManageLoan.curMorasView.abonosAMoras
                End If
            End If
            If Not IsNothing(ManageLoan.curSegurosView) Then
                If ManageLoan.curCuotaView.cuotaNumero = ManageLoan.curSegurosView.cuotaNumero Then
                    hasDescuento = True
                    ' The seguro amount comes from cuotaAbono on the seguros view and is added to
                    ' the total without being counted as an abono.
                    tooltipstring += vbNewLine & "Hasta la fecha se ha cobrado " & FormatCurrency(ManageLoan.curSegurosView.cuotaAbono, oConfig.decimalPlaces) & " en seguros para esta cuota." & vbNewLine
                    TotalCuota += ManageLoan.curSegurosView.cuotaAbono
                End If
            End If
            If hasDescuento Then
                tooltipstring = tooltipstring & vbNewLine & CStr(countOfAbonos - 1) & " abonos a la cuota " & cuotaNumero & " para completar un total de " & FormatCurrency(TotalCuota, oConfig.decimalPlaces)
                If hasCosto Then
                    descriptionTip.ToolTipTitle = "Costos y Abonos para el préstamo " & PrestamoID & " en la cuota " & cuotaNumero
                ElseIf hasDescuento Then
                    descriptionTip.ToolTipTitle = "Abonos para el préstamo " & PrestamoID & " en la cuota " & cuotaNumero
                End If
                tooltipcontainsText = True
            End If

            If tooltipcontainsText Then
                ' A single placeholder is shown for 1 ms before the real text, which stays for
                ' 10,000 ms.
                descriptionTip.Show("                                                                                                                                             .", Me, getcurPoint, 1)
                descriptionTip.Show(tooltipstring, Me, getcurPoint, 10000)
            End If

        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages)
            Throw ex
        End Try

    End Sub

#End Region


#Region "Informes"
    ''' <summary>
    ''' Asks for an employee in a modal list, then runs the collection report for that employee.
    ''' </summary>
    Public Sub informeDeCobros()
        Try
            ' The list is opened in employee mode over oLoans.coreDataCopy and owned by this form,
            ' so it stays above it while modal.
            Dim listOModeList As New frmItemList(oLoans.coreDataCopy, oConfig, loadingOption.empleadoList)
            listOModeList.Owner = Me
            listOModeList.ShowDialog()

            ' Cancelling raises an exception that the handler below logs and rethrows, so the
            ' caller sees the cancellation as an error.
            If listOModeList.operacionCancelada Then
                Throw New Exception("La operación ha sido cancelada.")
            Else
                ' The report runs only when an ID was chosen. Comparing with Nothing treats the
                ' type's default value as no selection.
                If listOModeList.individualID <> Nothing Then
                    ' paraGerente is set on the form before the report call.
                    paraGerente = True
                    oLoans.InformeDeCobros(listOModeList.individualName, listOModeList.curEmpleadoRow.Cargo, CInt(listOModeList.individualID))

                End If
            End If
        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages)
            Throw ex
        End Try


    End Sub

    ''' <summary>
    ''' Like informeDeCobros, but it also asks for an end date and passes it to the report.
    ''' </summary>
    Public Sub informeDeCobrosHasta()
        Try
            ' The end date defaults to today's date from oLoans, with the time part dropped.
            Dim dateHasta As Date = oLoans.currentDate.Date
            Dim listOModeList As New frmItemList(oLoans.coreDataCopy, oConfig, loadingOption.empleadoList)
            listOModeList.Owner = Me
            listOModeList.ShowDialog()

            ' Here a cancelled selection only logs a message and returns quietly, unlike
            ' informeDeCobros, which throws.
            If listOModeList.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            ' Using disposes the calendar even when Exit Sub leaves from inside the block.
            Using calendarForm = New frmCalendar(oConfig, oLoans.currentTime)
            calendarForm.Top = Me.getcurPoint.Y
            calendarForm.Left = Me.getcurPoint.X
            ' The heading text is placed on the shared oConfig before the dialog opens.
            oConfig.calendarTopText = "Hasta "
            calendarForm.ShowDialog()

            If calendarForm.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using
            ' The chosen date is read from oConfig rather than from the calendar form. When
            ' selectedaDate is False, the default date stays.
            If oConfig.selectedaDate Then
                dateHasta = oConfig.selectedDate
            End If
            If listOModeList.individualID <> Nothing Then
                paraGerente = True
                debugg.handleMessage("informeDeCobrosHasta " & dateHasta.ToShortDateString, "informeDeCobrosHasta", curConf.developingMachine, curConf.developingMachine)
                ' The employee's name, position, integer ID and end date are passed to the report.
                oLoans.InformeDeCobrosHasta(listOModeList.individualName, listOModeList.curEmpleadoRow.Cargo, CInt(listOModeList.individualID), dateHasta)

            End If

        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages)
            Throw ex
        End Try

    End Sub

#End Region

End Class
