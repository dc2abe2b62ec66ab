' Routines for a loan list control. One reports whether a chosen loan can be refinanced. The other
' lists settled loans with summary totals. Both hand the loan logic to PTent.oLoans and write
' their results into PTent's status text and into this control's labels and lists.
' prestamosSaldados replaces the shared curPrestamosTable with its settled subset, so later
' routines that read that field see the filtered table. Errors in either routine are logged
' through Debug.debugg.debugLog and then rethrown to the caller.
Imports coreTypes.coreTypes
Imports CoreDB.prestamosDS
Imports ProBase
Imports CoreDB
Imports coreTypes

Partial Public Class LoanControl
    Inherits CoreBase.coreCredits


#Region "prestamosPrincipal Routines"
    ''' <summary>
    ''' Looks the loan up by its key in the given table and shows the text that
    ''' oLoans.esRefinanciable returns for that row in PTent's status bar.
    ''' </summary>
    Public Sub esRefinanciable(ByVal prestamoID As String, ByVal prestamoTable As spPrestamosDataTable)
        Dim prestamoRow As CoreDB.prestamosDS.spPrestamosRow = Nothing
        Try
            prestamoRow = prestamoTable.FindByPrestamoID(prestamoID)
            PTent.statusText.Text = PTent.oLoans.esRefinanciable(prestamoRow)
        Catch ex As Exception
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages)
            Throw ex
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Shows settled loans in three steps: the table is refiltered, the rows are rendered into
    ''' ListPrestamos while the totals accumulate, and one summary line is built in the format
    ''' chosen by curEstiloDeImporteEnLinea. The status progress bar is reset on every exit.
    ''' </summary>
    Public Sub prestamosSaldados(Optional filter As String = Nothing, Optional presType As Global.coreTypes.apartaciones = Global.coreTypes.apartaciones.Corrientes)
        ' Every accumulator starts at zero and is handed to renderFill. The totals are read back
        ' after that call, and only the ones used below affect the display.
        Dim totalCapitalPendiente As Decimal = 0
        Dim totalDeCapital As Decimal = 0
        Dim totalDeCapitalPagado As Decimal = 0
        Dim totalMoras As Decimal = 0
        Dim totalDeGastosPagados As Decimal = 0
        Dim totalDeInteresesDepreciadosPagados As Decimal = 0
        Dim totalInteresesInactivos As Decimal = 0
        Dim capitalAtrasado90 As Decimal = 0
        Dim saldoCapitalDeCorrientesConAtraso90 As Decimal = 0
        Dim atrasadosMasDe90Dias As Decimal = 0
        Dim totalDeInteresesPagados As Decimal = 0
        Dim totalVencido As Decimal = 0
        Dim contadorDePrestamos As Integer = 0
        Dim seRefinanciaron As Integer = 0
        Dim contadorDePrestamosAtrasados As Integer = 0
        Dim saldoTotalDePrestamos As Decimal = 0
        Dim totalCapitalMasSegurosMasCargos As Decimal = 0
        Dim porcentajeDeDocumentosAtrasados As Decimal = 0
        Dim porcentajeDeCapitalAtrasado As Decimal = 0
        Dim capital180 As Decimal = 0
        Dim capitalAtrasado As Decimal = 0
        Dim capitalPendiente As Decimal = 0
        Try
            ' Both lists and all status labels are cleared first, so nothing from an earlier
            ' listing remains when no loans match.
            ListPrestamos.Items.Clear()
            ListCuotas.Items.Clear()

            PTent.statusText.Text = ""
            lblstatus.Text = ""
            cuotasBox.Text = "Cuotas"

            ' The result is assigned back to curPrestamosTable, so from here on the shared field
            ' holds only the settled subset.
            curPrestamosTable = PTent.oLoans.refilter(curPrestamosTable, etapaDePrestamo.Saldado, Global.coreTypes.apartaciones.CorrientesYaSaldados)
            If curPrestamosTable.Count > 0 Then
                ' renderFill adds the loan items and supplies the counters and sums.
                ' saldoTotalDePrestamos is then shown as the number of loans, not as an amount.
                PTent.oLoans.renderFill(ListPrestamos, curPrestamosTable, contadorDePrestamos, contadorDePrestamosAtrasados, seRefinanciaron, totalMoras, totalCapitalPendiente, totalDeCapital, totalDeCapitalPagado, saldoTotalDePrestamos, totalDeGastosPagados, totalDeInteresesDepreciadosPagados, totalInteresesInactivos, atrasadosMasDe90Dias, totalDeInteresesPagados, totalVencido, totalCapitalMasSegurosMasCargos, saldoCapitalDeCorrientesConAtraso90, capitalAtrasado90, porcentajeDeDocumentosAtrasados, porcentajeDeCapitalAtrasado, listPrestamosCodigo, capital180, capitalAtrasado, capitalPendiente)
                PTent.Text = PTent.topTitle()
                ' This check also keeps the average below from dividing by zero.
                If saldoTotalDePrestamos > 0 Then
                    If showPrestamosTotals Then
                        Select Case curEstiloDeImporteEnLinea
                            Case OpcionesEnLineaDeImportes.Todo
                                ' The collected figure is capital paid plus late fees, charges and
                                ' interest paid. For example, 8,000 + 300 + 200 + 1,500 shows as
                                ' 10,000.
                                lnkDetallesDeImportes.Text = FormatNumber(saldoTotalDePrestamos, 0) + " Préstamos por un total de " + FormatCurrency(totalDeCapital, 0) + " para cobrar un total de " + FormatCurrency(totalCapitalPendiente, 0) + " de los cuales se ha cobrado " + FormatCurrency((totalDeCapitalPagado + totalMoras + totalDeGastosPagados + totalDeInteresesPagados), 0)
                            Case OpcionesEnLineaDeImportes.Atraso90dias
                                lnkDetallesDeImportes.Text = FormatNumber(saldoTotalDePrestamos, 0) + " Préstamos por un total de " + FormatCurrency(totalDeCapital, 0) + " con un total vencido de " + FormatCurrency(atrasadosMasDe90Dias, 0) + " y un total cobrado de " + FormatCurrency((totalDeCapitalPagado + totalMoras + totalDeGastosPagados + totalDeInteresesPagados), 0)
                            Case OpcionesEnLineaDeImportes.SoloVencido
                                lnkDetallesDeImportes.Text = FormatNumber(saldoTotalDePrestamos, 0) + " Préstamos por un total de " + FormatCurrency(totalDeCapital, 0) + "  total corriente de " + FormatCurrency(totalCapitalPendiente, 0) + " y un total vencido de " + FormatCurrency(atrasadosMasDe90Dias, 0)
                            Case OpcionesEnLineaDeImportes.Todo4Data
                                lnkDetallesDeImportes.Text = FormatNumber(saldoTotalDePrestamos, 0) + " Préstamos " + FormatCurrency(totalDeCapital, 0) + ", Pendiente " + FormatCurrency(totalCapitalPendiente, 0) + ", atrasado > 90 días " + FormatCurrency(totalVencido, 0) + ", cobrado de " + FormatCurrency((totalDeCapitalPagado + totalMoras + totalDeGastosPagados + totalDeInteresesPagados), 0)
                            Case OpcionesEnLineaDeImportes.LimitadoAlServicio
                                ' Only this style uses the 180-day figure and the two percentages.
                                ' The overdue capital goes through FormatNumber, so it prints
                                ' without a currency sign.
                                lnkDetallesDeImportes.Text = FormatNumber(saldoTotalDePrestamos, 0) + " Préstamos | Capital Pendiente " + FormatCurrency(capitalPendiente, 0) + " | Capital Atrasado<180 " + FormatCurrency(capital180, 0) + " = " + FormatNumber(porcentajeDeDocumentosAtrasados, 2) + "% | Capital Atrasado " + FormatNumber(capitalAtrasado, 0) + " = " + FormatNumber(porcentajeDeCapitalAtrasado, 2) + "%"
                            Case OpcionesEnLineaDeImportes.Reporte
                                lnkDetallesDeImportes.Text = FormatNumber(saldoTotalDePrestamos, 0) + " Préstamos " + FormatCurrency(totalDeCapital, 0) + " | Pendiente " + FormatCurrency(totalCapitalPendiente, 0) + " | Capital+Seguros+Cargos>90 días " + FormatCurrency(totalCapitalMasSegurosMasCargos, 0) + " | cobrado " + FormatCurrency((totalDeCapitalPagado + totalMoras + totalDeGastosPagados + totalDeInteresesPagados), 0)
                            Case OpcionesEnLineaDeImportes.atrasadoMayor90Dias
                                lnkDetallesDeImportes.Text = FormatNumber(saldoTotalDePrestamos, 0) + " Préstamos " + FormatCurrency(totalDeCapital, 0) + " | Pendiente " + FormatCurrency(totalCapitalPendiente, 0) + " | Capital+Cargos " + FormatCurrency(capitalAtrasado90 + saldoCapitalDeCorrientesConAtraso90, 0) + " | cobrado " + FormatCurrency((totalDeCapitalPagado + totalMoras + totalDeGastosPagados + totalDeInteresesPagados), 0)
                        End Select
                        ' Late fees and charges are mentioned only when they are positive. When
                        ' fees are present, the charges are appended to the same sentence;
                        ' otherwise the charges get a sentence of their own.
                        If totalMoras > 0 Then
                            lblstatus.Text = "El monto cobrado incluye moras cobradas de " + FormatCurrency(totalMoras, oConfig.decimalPlaces)
                            If totalDeGastosPagados > 0 Then
                                lblstatus.Text += ", y Gastos/Cargos por un total de " + FormatCurrency(totalDeGastosPagados, oConfig.decimalPlaces)
                            End If
                        Else
                            lblstatus.Text = ""
                            If totalDeGastosPagados > 0 Then
                                lblstatus.Text = "El monto cobrado incluye Gastos/Cargos por un total de " + FormatCurrency(totalDeGastosPagados, oConfig.decimalPlaces)
                            End If
                        End If
                        ' Average loan size, for example 100,000 over 3 loans: the quotient
                        ' 33,333.33... is converted to text and parsed back, rounded to 33,333,
                        ' then formatted with the configured decimal places.
                        PTent.statusText.Text = "Promedio de los " + FormatNumber(saldoTotalDePrestamos, 0) + " Préstamos es igual a " + FormatCurrency(Decimal.Round(Decimal.Parse(CStr(totalDeCapital / saldoTotalDePrestamos)), 0), oConfig.decimalPlaces)
                    Else
                        lnkDetallesDeImportes.Text = FormatNumber(saldoTotalDePrestamos, 0) + " Préstamos."
                    End If
                End If
                ' Sorting ascending after the fill orders the items by their text.
                Me.ListPrestamos.Sorting = SortOrder.Ascending
                Me.ListPrestamos.Sort()
            Else
                ' With no matches, the labels instead tell the user that the loan and installment
                ' menus stay disabled until an item is clicked.
                lblstatus.Text = ""
                cuotasBox.Text = "Cuotas - Debe hacerle clic a una cuota para que el menú de cuotas se habilite."
                lnkDetallesDeImportes.Text = "Préstamos - Debe hacerle clic a un Préstamos para que el menú de Préstamos se habilite."

                PTent.statusText.Text = "No se encontraron Préstamos con los filtros elegidos."
                Debug.debugg.handleMessage("El menú flotante de los Préstamos va a estar deshabilitado mientras no se elijan Préstamos.")
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages)
            Throw ex
        Finally
            ' The inner Try stops a failure while resetting the status bar from replacing the
            ' exception that is already being rethrown.
            Try
                PTent.statusProgressBar.Maximum = 100
                PTent.switchStatus(False)
            Catch ex2 As Exception
            End Try
        End Try
    End Sub

End Class
