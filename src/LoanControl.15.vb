' Rebuilds the loan list screen for the current filter, optionally re-filtering curPrestamosTable
' through PTent.oLoans.refilter before handing it to renderFill, which fills ListPrestamos. The
' totals and counts shown afterwards are read back from the locals passed to renderFill and
' refilter, so they hold figures only if those calls set them. A summary line chosen by
' curEstiloDeImporteEnLinea, a status note and a title are then built, plus averages and an
' effectiveness rate whose form depends on the employee role. A single loan gets its installments
' distributed at once; several are sorted instead. The Finally block always clears
' fillingLoanList, restores the status area and resets the filter fields.
Imports ProBase
Imports CoreDB.prestamosDS
Imports CoreDB.socios1DS
Imports CoreDB
Imports CoreDB.calendario2DS
Imports coreTypes

Partial Public Class LoanControl
Inherits CoreBase.coreCredits

    Public Sub fillPrestamos()

        ' Every accumulator starts at zero; when the table is empty they are never passed on, and
        ' none of them is displayed.
        Dim recordcount As Integer = 0
        Dim totalPendiente As Decimal
        Dim saldo As Decimal
        Dim CargosAlDia As Decimal
        Dim moras As Decimal
        totalPendiente = 0
        saldo = 0
        CargosAlDia = 0
        moras = 0

        ' These counts feed the effectiveness rate in the non-supervisor branch, where paid-off
        ' loans are left out of the divisor.
        Dim saldadosCount As Integer = 0
        Dim vencidosCount As Integer = 0
        Dim alDiaCount As Integer = 0
        ' These four are filled only through refilter and read only in the supervisor group
        ' branch, so they remain zero whenever refiltering is skipped.
        Dim PPrestamosCount As Integer = 0
        Dim PAlDiaCount As Integer = 0
        Dim PDias As Integer = 0

        Dim curTotalCorriente As Decimal
        curTotalCorriente = 0
        Dim PromedioDias As Decimal = 0

        Dim CurCapitalPendiente As Decimal = 0
        Dim atrasadoCorriente As Decimal = 0

        Dim capitalPendiente As Decimal = 0

        Dim capitalGastosPendiente As Decimal = 0

        Dim GastosPendiente As Decimal = 0

        Dim GastosPagados As Decimal = 0

        Dim atrasado90 As Decimal = 0
        Dim capitalSegurosGAstos90 As Decimal = 0

        Dim porcentajeAtrasado90 As Decimal = 0
        Dim porcentajeAtrasado180 As Decimal = 0
        Dim capitalAtrasado180 As Decimal = 0

        Dim CurCapitalAtrasado90 As Decimal = 0
        Dim CurCapitalAtrasado180 As Decimal = 0

        Try
            ' Stays true for the whole rebuild and is cleared in Finally even when an exception
            ' escapes.
            fillingLoanList = True
            'Prepare the display to show the information
            ListPrestamos.Items.Clear()
            ListCuotas.Items.Clear()
            ' Paired with switchStatus(False) in Finally, so the status area is restored on every
            ' exit path.
            PTent.switchStatus(True)
            'Recharge the portion of curPrestamosTable corresponding to the filter type
            If refilterTable = True Then
                curPrestamosTable = PTent.oLoans.refilter(curPrestamosTable, varfilter, varfilterType, varfilterTwo, PPrestamosCount, PAlDiaCount, PromedioDias, PDias)
            End If
            refilterTable = True

            'Do the filling
            If curPrestamosTable.Count > 0 Then
                If Config.curConf.developingMachine Then
                    Debug.debugg.handleMessage("Preparing for entering renderFill", "fillPrestamos", Config.curConf.developingMachine, Config.curConf.developingMachine)
                End If

                ' Progress starts from zero here; Finally sets Maximum back to 100.
                PTent.statusProgressBar.Value = 0

                ' The arguments are positional, so their order must match renderFill's parameter
                ' list exactly, or totals land in the wrong variables.
                PTent.oLoans.renderFill(ListPrestamos, curPrestamosTable, alDiaCount, vencidosCount, saldadosCount, moras, totalPendiente, saldo, capitalGastosPendiente, recordcount, GastosPagados, curTotalCorriente, atrasadoCorriente, atrasado90, CargosAlDia, capitalSegurosGAstos90, capitalAtrasado180, GastosPendiente, capitalPendiente, porcentajeAtrasado90, porcentajeAtrasado180, listPrestamosCodigo, CurCapitalAtrasado90, CurCapitalAtrasado180, CurCapitalPendiente)
                'Display data in the status area
                If recordcount > 0 Then
                    ' When totals are turned off, only the record count is shown, and the status
                    ' label, title and averages are left untouched.
                    If showPrestamosTotals Then
                        Select Case curEstiloDeImporteEnLinea
                            Case OpcionesEnLineaDeImportes.tituloDescripcionDetallada

                                ' The collected amount is the same sum in every style; for
                                ' example, 1000 capital + 50 moras + 20 gastos + 30 cargos shows
                                ' as 1,100.
                                lnkDetallesDeImportes.Text = FormatNumber(recordcount, 0) & " Préstamo por un total de " & FormatCurrency(saldo, 0) & " para cobrar un total de " & FormatCurrency(totalPendiente, 0) & " de los cuales se ha cobrado " & FormatCurrency(capitalGastosPendiente + moras + GastosPagados + CargosAlDia, 0)

                            Case OpcionesEnLineaDeImportes.vencidosYNoVencidos
                                lnkDetallesDeImportes.Text = FormatNumber(recordcount, 0) & " Préstamo por un total de " & FormatCurrency(saldo, 0) & " con un total vencido de " & FormatCurrency(atrasado90, 0) & " y un total cobrado de " & FormatCurrency(capitalGastosPendiente + moras + GastosPagados + CargosAlDia, 0)
                            Case OpcionesEnLineaDeImportes.corrienteYvencido

                                lnkDetallesDeImportes.Text = FormatNumber(recordcount, 0) & " Préstamo por un total de " & FormatCurrency(saldo, 0) & "  total corriente de " & FormatCurrency(curTotalCorriente, 0) & " y un total vencido de " & FormatCurrency(atrasado90, 0)

                            Case OpcionesEnLineaDeImportes.capitalSeguroGastos90dias
                                lnkDetallesDeImportes.Text = FormatNumber(recordcount, 0) & " Préstamo " & FormatCurrency(saldo, 0) & ", Pendiente " & FormatCurrency(totalPendiente, 0) & ", atrasado > 90 días " & FormatCurrency(capitalSegurosGAstos90, 0) & ", cobrado de " & FormatCurrency(capitalGastosPendiente + moras + GastosPagados + CargosAlDia, 0)
                            Case OpcionesEnLineaDeImportes.vencidos3y6meses
                                ' Both percentages are printed with two decimals, while every
                                ' other amount is rounded to whole units.
                                lnkDetallesDeImportes.Text = FormatNumber(recordcount, 0) & " Préstamos | Capital Pendiente " & FormatCurrency(CurCapitalPendiente, 0) & " | Capital Atrasado<180 " & FormatCurrency(CurCapitalAtrasado90, 0) & " = " & FormatNumber(porcentajeAtrasado90, 2) & "% | Capital Atrasado " & FormatNumber(CurCapitalAtrasado180, 0) & " = " & FormatNumber(porcentajeAtrasado180, 2) & "%"

                            Case OpcionesEnLineaDeImportes.tituloDescripcionBreve

                                lnkDetallesDeImportes.Text = FormatNumber(recordcount, 0) & " Préstamo " & FormatCurrency(saldo, 0) & " | Pendiente " & FormatCurrency(totalPendiente, 0) & " | Capital+Seguros+Gastos>90 días " & FormatCurrency(capitalSegurosGAstos90, 0) & " | cobrado " & FormatCurrency(capitalGastosPendiente + moras + GastosPagados + CargosAlDia, 0)
                            Case OpcionesEnLineaDeImportes.capitalGastosAdmon
                                lnkDetallesDeImportes.Text = FormatNumber(recordcount, 0) & " Préstamo " & FormatCurrency(saldo, 0) & " | Pendiente " & FormatCurrency(totalPendiente, 0) & " | Capital+Gastos " & FormatCurrency(capitalPendiente + GastosPendiente, 0) & " | cobrado " & FormatCurrency(capitalGastosPendiente + moras + GastosPagados + CargosAlDia, 0)
                        End Select

                        ' The note says what the collected total contains; with no moras and no
                        ' gastos it is left empty.
                        If moras > 0 Then
                            lblstatus.Text = "El total cobrado incluye moras cobradas de " & FormatCurrency(moras, 0)
                            If GastosPagados > 0 Then
                                lblstatus.Text &= ", y Gastos/Cargos por un total de " & FormatCurrency(GastosPagados, 0)
                            End If
                        Else
                            lblstatus.Text = ""
                            If GastosPagados > 0 Then lblstatus.Text = "El total cobrado incluye Gastos/Cargos por un total de " & FormatCurrency(GastosPagados, 0)
                        End If

                        ' The window title keeps topTitle and appends the current total and
                        ' pending capital, so it is rebuilt on every fill.
                        PTent.Text = PTent.topTitle & " => Total Corriente= " & FormatCurrency(curTotalCorriente, 0) & " | Capital Pendiente " & FormatCurrency(capitalPendiente, 0)

                        ' For supervisors, statusText is written only in the group view; otherwise
                        ' it keeps its previous text.
                        If PTent.oConfig.curEmpleadoCargo = coreTypes.RecursoRol.Supervisor Then
                            ' apartaciones holds the filter type saved by the previous call's
                            ' Finally, so the group view stays in effect after varfilterType has
                            ' been reset to Nothing.
                            If varfilterType = coreTypes.apartaciones.Datos_del_grupo Or apartaciones = coreTypes.apartaciones.Datos_del_grupo Then

                                ' recordcount is above zero here, so the division is safe; for
                                ' example, a saldo of 250,000 over 4 loans shows as 62,500.
                                PTent.statusText.Text = "Promedio de los " & FormatNumber(recordcount, 0) & " Préstamos es igual a " & FormatCurrency(Decimal.Round(Decimal.Parse(CStr(saldo / recordcount)), 0), 0)
                                If PDias > 0 Then PTent.statusText.Text &= ". Promedio = " & FormatCurrency(Decimal.Round(Decimal.Parse(CStr(PromedioDias / PDias)), 0), 0)
                                PTent.statusText.Text &= ". Total = " & FormatCurrency(PromedioDias, 0)
                                ' The / operator on the integer counts gives a fractional result;
                                ' 45 of 60 loans up to date shows as 75%.
                                If PPrestamosCount > 0 Then PTent.statusText.Text &= ". Efectividad=" & Decimal.Round(Decimal.Parse(CStr(PAlDiaCount / PPrestamosCount * 100.0)), 0) & "%"

                            End If
                        Else
                            PTent.statusText.Text = "Promedio de los " & FormatNumber(recordcount, 0) & " Préstamos es igual a " & FormatCurrency(Decimal.Round(Decimal.Parse(CStr(saldo / recordcount)), 0), 0) & " de los cuales hay " & FormatNumber(vencidosCount, 0) & " con el término vencido y " & FormatNumber(alDiaCount, 0) & " al día. "
                            ' Paid-off loans are excluded from the divisor: 6 up to date out of 10
                            ' with 2 paid off gives 6 / 8 = 75%. When every loan is paid off, the
                            ' divisor falls back to recordcount so it never becomes zero.
                            If recordcount > saldadosCount Then
                                PTent.statusText.Text &= " Efectividad=" & Decimal.Round(Decimal.Parse(CStr(alDiaCount / (recordcount - saldadosCount) * 100.0)), 0) & "%"
                            Else
                                PTent.statusText.Text &= " Efectividad=" & Decimal.Round(Decimal.Parse(CStr(alDiaCount / recordcount * 100.0)), 0) & "%"
                            End If
                        End If
                    Else
                        lnkDetallesDeImportes.Text = FormatNumber(recordcount, 0) & " Préstamo activos"
                    End If
                End If

                ' With exactly one loan, its installments are shown at once without a click;
                ' otherwise the list is sorted ascending.
                If curPrestamosTable.Count = 1 Then
                    'In the case that there's just one prestamo distribute the amortizaciones automatically
                    distributeCuotas(curPrestamosTable.Item(0))
                Else
                    ListPrestamos.Sorting = System.Windows.Forms.SortOrder.Ascending
                    ListPrestamos.Sort()
                End If
            Else
                ' With no matching loans, the labels switch to guidance text and the loan menu is
                ' left disabled.
                lblstatus.Text = ""
                cuotasBox.Text = "Cuotas - Debe hacerle clic a una cuota para que el menú de cuotas se habilite."
                lnkDetallesDeImportes.Text = "Préstamos - Debe hacerle clic a un Préstamos para que el menú de Préstamos se habilite."
                PTent.statusText.Text = "No se encontraron Préstamos con los parámetros elegidos."
                Debug.debugg.handleMessage("El menú flotante de los Préstamos va a estar deshabilitado mientras no se elijan Préstamos en la moneda elegida.")
            End If
        Catch ex As Exception
            ' The error is logged with the displayMessages setting and then rethrown, so callers
            ' still see the failure.
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages, Nothing)
            Throw ex
        Finally
            'Prevents execution errors
            Try
                ' This records the filter type just used, before varfilterType is cleared below,
                ' so the next call can still tell it was a group view.
                apartaciones = varfilterType
                fillingLoanList = False
                PTent.statusProgressBar.Maximum = 100
                PTent.switchStatus(False)
                'All filtering variables are set to default value upon exit
                'in order to avoid further filtering with them
                varfilter = Nothing
                varfilterType = Nothing
                varfilterTwo = 0
            Catch ex As Exception

            End Try
        End Try
    End Sub

End Class
