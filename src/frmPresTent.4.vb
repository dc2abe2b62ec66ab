' Builds the informational displays and housekeeping of the loan form: retrievePrestamoDescription
' picks the short or long loan summary, and retrieveShortDescription assembles one multi-line text
' from a loan row plus lookups through oLoans and shows it in descriptionTip at getcurPoint.
' calcularSaldo asks for a date through frmCalendar and writes the balance at that date to the
' status bar, while switchStatus shows or hides this form's progress bar together with
' ManageLoan's. Two timers run in sequence: tmrCloseSplash closes the login splash and starts
' tmrAutoClose, which later ends the process once curConf.closePresTent is set. The foundGarante
' field is set during the short description and reset before it returns.
Option Explicit On
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports System.Math
Imports System.Threading
Imports CoreDB
Imports Config
Imports coreTypes
Imports CoreBase
Imports loanBase
Imports Respaldos
Imports Debug
Imports ProBase
Imports coreTech
Imports DocPortes
Imports Documentos
Imports PresTion

Partial Public Class frmPresTent
    Inherits System.Windows.Forms.Form

#Region " Info Display "

    ''' <summary>
    ''' Builds the tooltip for one loan: the title holds the client name and loan ID, and the body
    ''' is accumulated in strGarante section by section. If FindByPrestamoID finds no row, prestamo
    ''' stays Nothing and the first member access throws into the Catch, so nothing is shown. Any
    ''' exception is only logged, and foundGarante is reset in Finally on every path.
    ''' </summary>
    Sub retrieveShortDescription(prestamoID As String, ByRef prestamoTable As prestamosDS.spPrestamosDataTable)
        Dim prestamo As prestamosDS.spPrestamosRow = Nothing
        Dim strCliente, strGarante As String
        Dim montoAprobadoFormatted As String
        Dim pPrestamoNombre As String = Nothing
        Dim montoInteresActual As String
        Dim valor As String = Nothing
        Dim interesTotal As Decimal

        Try
            prestamo = prestamoTable.FindByPrestamoID(prestamoID)
            ' Hides any tooltip still on screen before the title is replaced, so the old text is
            ' not shown under the new title.
            descriptionTip.Hide(Me)

            valor = oLoans.spClientesTA.spClienteRetrieveNombre(prestamo.ClienteID) & "    (" & prestamoID & ")" & "               "

            descriptionTip.ToolTipTitle = valor
            If prestamo.IsGaranteIDNull = False Then
                ' Guarantor names are added only when GaranteID is set; otherwise strGarante is
                ' still Nothing, which VB concatenation treats as an empty string below.
                strGarante = oLoans.spClientesTA.spClienteRetrieveNombre(prestamo.GaranteID) & "    (" & prestamoID & ")" & vbCrLf

                Dim pGID As Integer = Nothing
                If prestamo.IsPrestamoGIDNull = False Then
                    ' A second guarantor is listed only when PrestamoGID parses as an integer; a
                    ' value that does not parse is skipped without error.
                    If Integer.TryParse(prestamo.PrestamoGID, pGID) = True Then
                        strGarante += oLoans.spClientesTA.spClienteRetrieveNombre(pGID) & "    (" & prestamoID & ")" & vbCrLf
                    End If
                End If
                strGarante &= vbCrLf
            End If

            strGarante = strGarante & oLoans.retrieveTel(prestamo.ClienteID, 1, 9, False, False)
            strGarante &= vbCrLf
            strGarante = strGarante & "Fecha de Gestión: " & prestamo.Fecha.ToLongDateString
            strGarante &= vbCrLf
            strGarante = strGarante & "Fecha de Vencimiento: " & prestamo.FechaTermino.ToLongDateString
            strGarante &= vbCrLf
            ' Overwrites the shared oLoans.spSolicitudesTable and spSolicitudesRow with this
            ' loan's application, so other code reading them afterwards sees this loan. Only the
            ' first row is used.
            oLoans.spSolicitudesTable = oLoans.spSolicitudesTA.spSolicitudID(prestamo.SolicitudID)
            If oLoans.spSolicitudesTable.Count > 0 Then
                oLoans.spSolicitudesRow = oLoans.spSolicitudesTable(0)
                strGarante = strGarante & "Número de Solicitud: " & oLoans.spSolicitudesRow.SolicitudCliente
                If oLoans.spSolicitudesRow.IsSolicitudGaranteNull = False Then
                    ' foundGarante is True only from here until the Finally block resets it.
                    foundGarante = True
                    strGarante = strGarante & ", Solicitud de Garante: " & oLoans.spSolicitudesRow.SolicitudGarante
                End If
            End If
            strGarante &= vbCrLf
            ' Enum values are shown through their member names, which curConf.toPhrase turns into
            ' readable text.
            strGarante = strGarante & "Acuerdo: " & curConf.toPhrase(System.Enum.GetName(GetType(TipoDeActo), prestamo.TipoDeActo))
            strGarante &= " "
            strGarante = strGarante & curConf.toPhrase(System.Enum.GetName(GetType(Incurrimiento), prestamo.Incurrimiento))
            strGarante &= ", "
            strGarante = strGarante & "Etapa: " & curConf.toPhrase(System.Enum.GetName(GetType(etapaDePrestamo), prestamo.Etapa))
            strGarante &= vbCrLf
            strGarante = strGarante & "Estado: " & curConf.toPhrase(System.Enum.GetName(GetType(estadoDePrestamo), prestamo.Estado))

            If prestamo.IsPlacaNull = False Then
                If prestamo.Placa <> Nothing Then
                    strGarante = strGarante & vbCrLf
                    strGarante = strGarante & "Placa: " & prestamo.Placa
                End If
            End If

            strGarante &= vbCrLf

            ' Stage 8 only changes the label to "requested"; both branches print the same
            ' MontoAprobado field.
            If prestamo.Etapa = 8 Then
                strGarante = strGarante & vbCrLf
                strGarante = strGarante & "Monto Solicitado: " & FormatCurrency(prestamo.MontoAprobado, oConfig.decimalPlaces)
            Else
                strGarante = strGarante & vbCrLf
                strGarante = strGarante & "Monto Aprobado: " & FormatCurrency(prestamo.MontoAprobado, oConfig.decimalPlaces)
            End If
            If prestamo.CostosDeCierre > 0 Then
                montoAprobadoFormatted = FormatCurrency(prestamo.CostosDeCierre, oConfig.decimalPlaces)
                strGarante = strGarante & " más un gasto de: " & montoAprobadoFormatted & vbCrLf
            Else
                strGarante &= vbCrLf
            End If
            ' Interest for the term is the estimated total at maturity minus principal and closing
            ' costs, e.g. 13,000 − (10,000 + 500) = 2,500.
            interesTotal = prestamo.MontoEstimadoAlTermino - (prestamo.MontoAprobado + prestamo.CostosDeCierre)
            strGarante = strGarante & "Interés por el término: " & FormatCurrency(interesTotal, oConfig.decimalPlaces)
            strGarante &= vbCrLf
            strGarante = strGarante & "Pagos: " & prestamo.CantidadDeCuotas & " cuotas "
            strGarante = strGarante & curConf.toPhrase(System.Enum.GetName(GetType(FrecuenciaDePagos), prestamo.FrecuenciaDePagos))
            ' Appends a plural ending to the frequency phrase: "s" for Quincenas and
            ' Mensualidades, "es" for every other frequency.
            If prestamo.FrecuenciaDePagos = FrecuenciaDePagos.Quincenas Or prestamo.FrecuenciaDePagos = FrecuenciaDePagos.Mensualidades Then
                strGarante = strGarante & "s"
            Else
                strGarante = strGarante & "es"
            End If
            strGarante = strGarante & " de "
            strGarante = strGarante & FormatCurrency(prestamo.MontoPorPagos, oConfig.decimalPlaces)

            strGarante &= vbCrLf
            strGarante &= vbCrLf
            ' Days since the last payment are shown only when that date is after the loan date and
            ' some amount was collected; every other case prints the same "no date" message. For
            ' example, currentDate on the 20th and ultimoPago on the 5th of the same month gives
            ' 15 whole days.
            If prestamo.IsultimoPagoNull Then
                strGarante &= "No se ha registrado fecha para el último pago."
            Else
                If prestamo.Fecha < prestamo.ultimoPago Then
                    If (prestamo.MontoCobrado + prestamo.MorasCobradas + prestamo.CostosLegalesCobrados + prestamo.SegurosCobrados) > 0 Then
                        strGarante &= "Han pasado " & (oLoans.currentDate.Subtract(prestamo.ultimoPago).Days).ToString & " días desde su último pago."
                    Else
                        strGarante &= "No se ha registrado fecha para el último pago."
                    End If
                Else
                    strGarante &= "No se ha registrado fecha para el último pago."
                End If
            End If
            ' Late installments are counted from the loan date to oLoans.currentDate; renewed
            ' loans skip the count and only get the line break.
            If prestamo.Estado <> estadoDePrestamo.Renovado Then
                strGarante += " | " & oLoans.spCuotasTA.spCuotasAtrasadasEnCount(prestamoID, 1, prestamo.Fecha, oLoans.currentDate, oLoans.currentDate) & " cuotas atrasadas " & vbCrLf
            Else
                strGarante &= vbCrLf
            End If

            ' Outside the cartera stage the overdue amount is always printed, as 0 when it is not
            ' positive, while current debt appears only when it is positive.
            If prestamo.Etapa <> etapaDePrestamo.cartera Then
                If prestamo.MontoVencido > 0 Then
                    montoInteresActual = FormatCurrency(prestamo.MontoVencido, oConfig.decimalPlaces)
                    strGarante = strGarante & "Monto Vencido: " & montoInteresActual
                Else
                    montoInteresActual = FormatCurrency(0, oConfig.decimalPlaces)
                    strGarante = strGarante & "Monto Vencido: " & montoInteresActual
                End If

                If prestamo.BalanceCorriente > 0 Then
                    Dim balanceCurrent = FormatCurrency(prestamo.BalanceCorriente, oConfig.decimalPlaces)
                    strGarante = strGarante & "  |  Deuda Corriente: " & balanceCurrent
                End If
            End If

            strGarante &= vbCrLf
            strGarante = strGarante & "Porcentaje de Interés: " & oConfig.smoothDecimals(prestamo.Interes) & "% mensual = "
            ' montoInteresMensual is parsed from text and rounded to the configured decimals; text
            ' that does not parse throws and the whole tooltip is lost.
            strGarante = strGarante & FormatCurrency(Round(Decimal.Parse(prestamo.montoInteresMensual), oConfig.decimalPlaces), oConfig.decimalPlaces)
            strGarante &= vbCrLf
            strGarante &= vbCrLf
            strGarante = strGarante & "Acuerdo moratorio: " & oConfig.smoothDecimals(prestamo.PorcentajeMoratorio) & "% de penalidad moratoria Mensual"
            strGarante = strGarante & vbCrLf
            strGarante = strGarante & "Monto moratorio por cuota atrasada: " & FormatCurrency(prestamo.PorcionMoratoriaPorCuota, oConfig.decimalPlaces)
            strGarante &= " "
            strGarante = strGarante & curConf.toPhrase(System.Enum.GetName(GetType(FrecuenciaDePagos), prestamo.FrecuenciaDePagos))
            If prestamo.FrecuenciaDePagos = FrecuenciaDePagos.Quincenas Or prestamo.FrecuenciaDePagos = FrecuenciaDePagos.Mensualidades Then
                strGarante = strGarante & "s"
            Else
                strGarante = strGarante & "es"
            End If
            ' With no forgiveness term recorded, only the grace days per payment are shown.
            If prestamo.IsperdonMoratorioTerminoNull = True Then
                strGarante = strGarante & vbCrLf
                strGarante = strGarante & prestamo.FrecuenciaMoratoria & " días de gracia por pago "
            Else
                strGarante = strGarante & vbCrLf
                strGarante = strGarante & "Exempto de moras por " & prestamo.perdonMoratorioTermino & " meses, "
                strGarante = strGarante & prestamo.FrecuenciaMoratoria & " días de gracia por pago "
            End If

            ' The collected section appears only when payments, legal costs or late fees are
            ' positive, but the printed total also adds SegurosCobrados.
            If prestamo.MontoCobrado > 0 Or prestamo.CostosLegalesCobrados > 0 Or prestamo.MorasCobradas > 0 Then
                strGarante &= vbCrLf
                strGarante &= vbCrLf
                strGarante = strGarante & "Monto Cobrado=" & FormatCurrency(prestamo.MontoCobrado + prestamo.CostosLegalesCobrados + prestamo.MorasCobradas + prestamo.SegurosCobrados, oConfig.decimalPlaces)
                ' Breakdown order is late fees, then charges, then payments; charges are listed
                ' alone when no late fees were collected.
                If prestamo.MorasCobradas > 0 Then
                    strGarante = strGarante & " incluye " & FormatCurrency(prestamo.MorasCobradas, oConfig.decimalPlaces) & " en Moras, "
                    If prestamo.CostosLegalesCobrados > 0 Then
                        strGarante = strGarante & vbCrLf
                        strGarante = strGarante & FormatCurrency(prestamo.CostosLegalesCobrados, oConfig.decimalPlaces) & " Gastos/Cargos, "
                    End If
                    strGarante = strGarante & " y " & FormatCurrency(prestamo.MontoCobrado, oConfig.decimalPlaces) & " en Pagos"
                ElseIf prestamo.CostosLegalesCobrados > 0 Then
                    strGarante = strGarante & " incluye " & FormatCurrency(prestamo.CostosLegalesCobrados, oConfig.decimalPlaces) & " Gastos/Cargos, "
                    strGarante = strGarante & " y " & FormatCurrency(prestamo.MontoCobrado, oConfig.decimalPlaces) & " en Pagos"
                End If
            End If

            '' CAPITAL UP AND BACK
            strGarante &= vbCrLf
            ' Capital and income figures are shown only to employees whose position is authorized
            ' for the tasasDeGanancia function.
            If oLoans.estaAutorizado(Funciones.tasasDeGanancia, oConfig.curEmpleadoCargo) = True Then
                If (prestamo.GananciaCobrada > 0) Or (prestamo.GananciaIncurrida > 0) Or (prestamo.CapitalCobrado > 0) Or (prestamo.GananciaIncurrida > 0) Then
                    If prestamo.CapitalCobrado > 0 Then
                        strGarante = strGarante & "Capital Cobrado: " & FormatCurrency(prestamo.CapitalCobrado, oConfig.decimalPlaces)
                        If (prestamo.CapitalCobrado > 0) And (prestamo.MontoAprobado > 0) Then
                            ' Recovered share is CapitalCobrado divided by MontoAprobado, rounded
                            ' to a whole percent with Math.Round's default to-even rule: 2,500 /
                            ' 10,000 = 0.25, shown as 25%. The MontoAprobado > 0 test keeps the
                            ' division from being by zero.
                            Dim divisionResult As Decimal = Decimal.Parse(CStr(prestamo.CapitalCobrado / prestamo.MontoAprobado))
                            strGarante = strGarante & "  |  % Recuperado: " & Round(divisionResult * 100, 0) & "%"
                        End If
                        strGarante &= vbCrLf
                    End If
                    If (prestamo.GananciaCobrada > 0) Or (prestamo.GananciaIncurrida > 0) Then
                        strGarante = strGarante & "Ingreso Cobrado: " & FormatCurrency(prestamo.GananciaCobrada, oConfig.decimalPlaces)
                        strGarante = strGarante & "  |  Ingreso Incurrido: " & FormatCurrency(prestamo.GananciaIncurrida, oConfig.decimalPlaces)
                    End If
                End If
            End If

            strGarante &= vbCrLf
            strGarante &= vbCrLf
            ' The issuing employee and approver are always named; the collector line appears only
            ' when that employee differs from the approver.
            strGarante += "Gestionado por: " & oLoans.spEmpleadosTA.spEmpleadoNombre(prestamo.EmitidoPorEID)
            strGarante += vbCrLf
            strGarante += "Aprobado por: " & oLoans.spEmpleadosTA.spEmpleadoNombre(prestamo.DirectorID) & vbCrLf
            If prestamo.DirectorID <> prestamo.EmpleadoID Then
                strGarante += "Rep./Cobrador: " & oLoans.spEmpleadosTA.spEmpleadoNombre(prestamo.EmpleadoID)
            End If

            ' A row of underscores is shown for 5 ms, then replaced by the summary, which stays up
            ' for 30 seconds at the same point.
            descriptionTip.Show("__________________________________________________________________________________________________", Me, getcurPoint, 5)
            descriptionTip.Show(strGarante, Me, getcurPoint, 30000)

        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages, Nothing)
        Finally
            foundGarante = False
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches on AutoInfoResumida to the short or long summary; any exception is logged and not
    ''' passed on.
    ''' </summary>
    Sub retrievePrestamoDescription(prestamoID As String, ByRef prestamoTable As prestamosDS.spPrestamosDataTable)
        Try
            If AutoInfoResumida Then
                retrieveShortDescription(prestamoID, prestamoTable)
            Else
                retrieveLongDescription(prestamoID, prestamoTable)
            End If
        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Computes a loan's current debt at a date chosen by the user and reports it in statusText.
    ''' oLoans.oSaldos is replaced with a fresh Saldos on each run before being passed to
    ''' oLoans.calcularSaldo. Exceptions are logged and then rethrown to the caller.
    ''' </summary>
    Sub calcularSaldo(prestamoID As String)
        Dim saldo As Decimal
        Dim SD As DateTime

        Try
            saldo = Nothing
            ' The calendar opens at the mouse position; the Using block disposes it on every exit,
            ' including the cancel path.
            Using isDateForm As New frmCalendar(oConfig, oLoans.currentTime)
            isDateForm.Top = MousePosition.Y
            isDateForm.Left = MousePosition.X
            isDateForm.ShowDialog()

            ' Cancelling shows a message and leaves without touching the status bar.
            If isDateForm.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            Else
                ' frmCalendar receives oConfig, and the chosen date is then read from
                ' oConfig.selectedDate; the balance is computed only when the selectedaDate flag
                ' is True.
                If oConfig.selectedaDate Then
                    oLoans.oSaldos = New Saldos
                    ' The loan row comes from ManageLoan.curPrestamosTable, not from a table
                    ' passed in, so the ID must exist there.
                    saldo = oLoans.calcularSaldo(ManageLoan.curPrestamosTable.FindByPrestamoID(prestamoID), oConfig.selectedDate, False, True, oLoans.oSaldos, False)

                    statusText.Text = "Deuda corriente a la fecha de " & oConfig.selectedDate.ToLongDateString & " para el préstamo " & prestamoID _
                        & " es equivalente a " & FormatCurrency(saldo, oConfig.decimalPlaces)
                End If
            End If
            End Using

        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages, Nothing)
            Throw ex
        Finally
            Try

            Catch ex As Exception

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' When oPlanControl raises suspender, authorization is withdrawn through desAutorizar; errors
    ''' are logged and rethrown.
    ''' </summary>
    Private Sub oPlanControl_suspender() Handles oPlanControl.suspender
        Try
            desAutorizar()
        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages, Nothing)
            Throw ex

        End Try
    End Sub

    ''' <summary>
    ''' Shows oPlanControl's termination message as an application-modal critical box titled
    ''' "Licencia"; any error from showing it is ignored.
    ''' </summary>
    Private Sub Terminate(msg As String) Handles oPlanControl.terminate
        Try
            MsgBox(msg, vbCritical + MsgBoxStyle.ApplicationModal, "Licencia")
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' With bar True both progress bars are reset to 0 and made visible, and statusText gets a
    ''' fixed width of 565 to leave room for the 150-wide bar. With bar False they are hidden and
    ''' statusText sizes itself again. Maximum is set to 100 in both cases, so callers report
    ''' progress as a percentage.
    ''' </summary>
    Sub switchStatus(bar As Boolean)
        Try
            If bar Then
                statusProgressBar.Width = 150
                statusText.AutoSize = False
                statusText.Width = 565
                statusProgressBar.Visible = True
                statusProgressBar.Value = 0
                ManageLoan.ProgressBar.Value = 0
                ManageLoan.ProgressBar.Visible = True
            Else
                statusProgressBar.Visible = False
                statusProgressBar.Width = 0
                statusText.AutoSize = True
                ManageLoan.ProgressBar.Visible = False
            End If

            statusProgressBar.Maximum = 100
            ManageLoan.ProgressBar.Maximum = 100
        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages, Nothing)
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Menu handler for the total overdue amount; errors are logged with display forced on.
    ''' </summary>
    Private Sub TotalAtrasadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TotalAtrasadosToolStripMenuItem.Click
        Try
            montoTotalAtrasado()
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Menu handler for the amount due; errors are logged with display forced on.
    ''' </summary>
    Private Sub MontoPorCobrarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MontoPorCobrarToolStripMenuItem.Click
        Try
            montoTotalVencido()
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try


    End Sub

    ''' <summary>
    ''' On its first tick the form drops TopMost and the interval shrinks to 50 ms, so later ticks
    ''' poll closePresTent often. Once that flag is set the timer stops and End terminates the whole
    ''' process at once, with no further form events.
    ''' </summary>
    Private Sub tmrAutoClose_Tick(sender As Object, e As EventArgs) Handles tmrAutoClose.Tick
        Try
            If Me.TopMost Then
                tmrAutoClose.Interval = 50
                Me.TopMost = False
            End If
            If curConf.closePresTent = True Then
                Me.tmrAutoClose.Enabled = False
                End
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub displayAds()
        Try
            If Me.ContainsFocus Then
                Dim currentState As FormWindowState = Me.WindowState
            End If

        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)

            Try
            Catch ex1 As Exception
                debugg.debugLog(ex1, True, Nothing)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Tmrs the close splash_ tick.
    ''' </summary>
    ''' <param name="sender">The sender.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub tmrCloseSplash_Tick(sender As Object, e As EventArgs) Handles tmrCloseSplash.Tick

        Try
            ' With doAdDisplay set, the timer only stops itself. Otherwise it starts tmrAutoClose
            ' and closes the login's splash. The interval is then set to 30 seconds, and the timer
            ' is re-enabled only if doAdDisplay is True, which is never the case in this branch,
            ' so it ends disabled.
            If doAdDisplay Then
                tmrCloseSplash.Enabled = False
            Else
                tmrCloseSplash.Enabled = False
                tmrAutoClose.Enabled = True
                Me.oLogin.nextSplash.Visible = False
                Me.oLogin.nextSplash.Close()

                tmrCloseSplash.Interval = 30000
                tmrCloseSplash.Enabled = doAdDisplay
                If doAdDisplay = False Then
                    tmrCloseSplash.Enabled = False
                End If
            End If

        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages, Nothing)
        End Try
    End Sub

#End Region

End Class
