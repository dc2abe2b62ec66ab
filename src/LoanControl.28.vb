' Menu and text-box handlers for the loan list (ListPrestamos) and the installment list
' (ListCuotas). Most handlers read the focused or selected item's text as a loan ID and look it up
' with curPrestamosTable.FindByPrestamoID, often saving the row in the shared curPrestamoRow
' field. They then hand the work to PTent.oLoans or to the filtering and printing helpers
' downloadPrestamos, apartarPor, adjustFormulaMenu and imprimirContrato. A few handlers edit
' installment rows directly through PTent.oLoans.spCuotasTA, using the shared spCuotasTable and
' spCuotasRow fields as working state, and save them with Update. Each handler catches its own
' exceptions, so a missing focused item or row ends in the Catch block rather than escaping the
' click event.
Imports CoreBase
Imports coreTech
Imports CoreDB
Imports loanBase
Imports FluentFTP
Imports PresTion.Documentos
Imports coreTypes
Imports Debug
Imports CoreBase.utilidades
Imports ProBase


Partial Public Class LoanControl
    Inherits coreCredits

    ''' <summary>
    ''' Shows the collections breakdown for the focused loan's first co-debtor, which is held in
    ''' GaranteID.
    ''' </summary>
    Private Sub ReporteDeCobrosActivosToolStripMenuItem1_Click(
    sender As Object, e As EventArgs) Handles ReporteDeCobrosActivosToolStripMenuItem1.Click

        Try

            ' The focused item's text is the loan ID. If nothing is focused, or no row matches,
            ' the next member access throws and the Catch logs it.
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)

            ' Reading a null column on a typed DataRow throws StrongTypingException, so the null
            ' check has to come before GaranteID is read.
            If curPrestamoRow.IsGaranteIDNull Then
                debugg.handleMessage("El Préstamo " & curPrestamoRow.PrestamoID & " no tiene CoDeudor asignado.")
            Else
                PTent.oLoans.DesgloseDeCobrosPorCliente(curPrestamoRow.GaranteID, True)
            End If

        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as the first co-debtor report, but it uses the PrestamoGID column for the second
    ''' co-debtor.
    ''' </summary>
    Private Sub ReporteDeCobrosActivosToolStripMenuItem2_Click(
    sender As Object, e As EventArgs) Handles ReporteDeCobrosActivosToolStripMenuItem2.Click

        Try

            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)

            If curPrestamoRow.IsPrestamoGIDNull Then
                debugg.handleMessage("El Préstamo " & curPrestamoRow.PrestamoID & " no tiene Segundo CoDeudor asignado.")
            Else
                ' PrestamoGID is converted with CInt before it is passed as the client key.
                PTent.oLoans.DesgloseDeCobrosPorCliente(CInt(curPrestamoRow.PrestamoGID), True)
            End If

        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Passes the focused loan's row straight to recalcularMora without updating curPrestamoRow.
    ''' </summary>
    Private Sub RecalcularMorasToolStripMenuItem_Click(sender As Object,
    e As EventArgs) Handles RecalcularMorasToolStripMenuItem.Click

        Try

            PTent.oLoans.recalcularMora(curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text))

        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Moves the due date of installments for every selected loan to a date picked in a calendar
    ''' dialog, then reports how many loans were rescheduled.
    ''' </summary>
    Private Sub SaltarFechaDeCuotaToolStripMenuItem_Click(sender As Object,
    e As EventArgs) Handles SaltarFechaDeCuotaToolStripMenuItem.Click

        Dim itm As ListViewItem = Nothing
        Dim counter As Integer = 0
        Dim PrestamoIDs As String() = New String() {}
        ' Default target date: today's date with the time part removed. It is used when the dialog
        ' closes without marking a selected date.
        Dim fechaDeCobro As DateTime = PTent.oLoans.currentDate.Date

        ' Created outside the Try so that the Finally block can always dispose it. An exception
        ' thrown by this constructor is not caught here.
        Dim fCalendario As New frmCalendar(PTent.oConfig, PTent.oLoans.currentTime)

        Try

            If progLoaded Then

                ' With no selection the handler returns early. The Finally block still disposes
                ' the unused calendar.
                If ListPrestamos.SelectedItems.Count <= 0 Then


                    PTent.statusText.Text = "Debe seleccionar por lo menos un Préstamo antes de proceder."
                    Exit Sub

                End If

                If MsgBox("Esta función le permite saltar la fecha de " &
                          "una cuta elegida.  ¿Desea continuar?",
                          MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    fCalendario.Top = PTent.getcurPoint.Y
                    fCalendario.Left = PTent.getcurPoint.X

                    ' Sets the shared config's caption text before the dialog opens, so the
                    ' calendar shows the "Saltar" heading.
                    PTent.oConfig.calendarTopText = "Saltar "
                    fCalendario.ShowDialog()

                    If fCalendario.operacionCancelada Then

                        debugg.handleMessage("La operación ha sido cancelada")
                        Exit Sub

                    Else

                        ' selectedaDate is tested as a flag. Only when it is set does selectedDate
                        ' replace the default of today.
                        If PTent.oConfig.selectedaDate Then

                            fechaDeCobro = PTent.oConfig.selectedDate

                        End If


                    End If

                    ' Builds the ID array by growing it one slot per selected item. For three
                    ' selections the array goes from length 1 to 2 to 3, and counter ends at 3.
                    For Each itm In ListPrestamos.SelectedItems

                        ' The trace message is shown only on a development machine.
                        If Config.curConf.developingMachine Then debugg.handleMessage(
                        "Saltar cuota en Préstamo " & itm.Text, "SaltarFechaDeCuota",
                        Config.curConf.developingMachine, Config.curConf.developingMachine)

                        Array.Resize(PrestamoIDs, counter + 1)
                        PrestamoIDs.SetValue(itm.Text, counter)
                        counter += 1

                    Next

                    counter = 0
                    ' counter is reused to hold the number of loans that saltarFecha reports as
                    ' rescheduled. When it returns 0, no status text is set.
                    counter = PTent.oLoans.saltarFecha(PrestamoIDs, curPrestamosTable, fechaDeCobro)

                    If counter = 1 Then

                        ' With exactly one loan rescheduled, the message names it when only one
                        ' was chosen, and the chosen loans' list entries are refreshed.
                        PTent.statusText.Text = If(PrestamoIDs.Length = 1, "Al Préstamo " & PrestamoIDs(0) & " se le ha", "A 1 Préstamo se le ha") &
                        " reorganizado las fechas satisfactoriamente."

                        For Each presID As String In PrestamoIDs
                            updatePrestamoList(presID)
                        Next

                    ElseIf counter > 1 Then

                        ' When more than one loan is rescheduled, only the status text changes.
                        ' The list entries are not refreshed in this branch.
                        PTent.statusText.Text = "A " & counter & " Préstamos se le han " &
                                "reorganizado las fechas satisfactoriamente."
                    End If


                End If

            End If

        Catch ex As Exception

            debugg.debugLog(ex, True)

        Finally

            ' Forms shown with ShowDialog are not disposed when they close, so the calendar is
            ' released here whichever path was taken.
            fCalendario.Dispose()

        End Try

    End Sub

    Private Sub CálculosPersonalizadosToolStripMenuItem_Click(sender As Object,
    e As EventArgs) Handles CálculosPersonalizadosToolStripMenuItem.Click

        Try

            ' Switches the formula menu to the custom calculation type. The True argument is
            ' passed through unchanged.
            adjustFormulaMenu(Incurrimiento.Personalizado, True)

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds each installment's FechaInicio so that installment 1 starts on the loan's
    ''' FechaInicioDeIncurrimiento and every later one starts on the date stored for the installment
    ''' before it.
    ''' </summary>
    Private Sub RecalcularFechaInicialToolStripMenuItem_Click(sender As Object,
    e As EventArgs) Handles RecalcularFechaInicialToolStripMenuItem.Click

        Try

            ' With more than one selected item, each selected loan is processed. The
            ' curPrestamoRow field is set for each one, so afterwards it holds the last loan.
            If ListPrestamos.SelectedItems.Count > 1 Then

                For Each itm As ListViewItem In ListPrestamos.SelectedItems

                    curPrestamoRow = curPrestamosTable.FindByPrestamoID(itm.Text)

                    ' Reloads all installments of the loan into the shared spCuotasTable. Any
                    ' earlier contents of that field are replaced.
                    PTent.oLoans.spCuotasTable =
                    PTent.oLoans.spCuotasTA.spCuotasPrestamoID(curPrestamoRow.PrestamoID)

                    ' The loop variable is the shared field spCuotasRow itself, so after the loop
                    ' that field points at the last installment processed.
                    For Each PTent.oLoans.spCuotasRow In PTent.oLoans.spCuotasTable

                        If PTent.oLoans.spCuotasRow.Numero = 1 Then

                            PTent.oLoans.spCuotasRow.FechaInicio = curPrestamoRow.FechaInicioDeIncurrimiento

                        Else

                            ' The previous installment's date is read from the database through
                            ' spCuotaFecha, not from the edited table. For installment 3, it takes
                            ' the stored value for number 2 as it was before this Update.
                            PTent.oLoans.spCuotasRow.FechaInicio =
                            PTent.oLoans.spCuotasTA.spCuotaFecha(curPrestamoRow.PrestamoID,
                                            PTent.oLoans.spCuotasRow.Numero - 1)

                        End If

                    Next


                    ' Nothing is saved until this Update, which writes every edited installment
                    ' row of this loan in one call.
                    PTent.oLoans.spCuotasTA.Update(PTent.oLoans.spCuotasTable)
                    PTent.statusText.Text = "La fecha inicial del préstamo " & curPrestamoRow.PrestamoID &
                                          " ha sido recalculada satisafactoriamente."

                    ' One message is shown for each selected loan.
                    debugg.handleMessage(PTent.statusText.Text)
                    PTent.Refresh()

                Next

            Else

                ' With zero or one item selected, the focused item decides the loan. If nothing is
                ' focused, the lookup throws and the Catch logs it.
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)

                PTent.oLoans.spCuotasTable =
                    PTent.oLoans.spCuotasTA.spCuotasPrestamoID(curPrestamoRow.PrestamoID)


                For Each PTent.oLoans.spCuotasRow In PTent.oLoans.spCuotasTable

                    If PTent.oLoans.spCuotasRow.Numero = 1 Then

                        PTent.oLoans.spCuotasRow.FechaInicio = curPrestamoRow.FechaInicioDeIncurrimiento

                    Else

                        PTent.oLoans.spCuotasRow.FechaInicio =
                        PTent.oLoans.spCuotasTA.spCuotaFecha(curPrestamoRow.PrestamoID,
                                                             PTent.oLoans.spCuotasRow.Numero - 1)

                    End If

                Next

                ' Same save, status text and message as in the multi-select branch, but done only
                ' once.
                PTent.oLoans.spCuotasTA.Update(PTent.oLoans.spCuotasTable)
                PTent.statusText.Text = "La fecha inicial del préstamo " & curPrestamoRow.PrestamoID &
                    " ha sido recalculada satisafactoriamente."
                debugg.handleMessage(PTent.statusText.Text)
                PTent.Refresh()

            End If

        Catch ex As Exception
            debugg.debugLog(ex, True)


        End Try


    End Sub

    Private Sub PerfilDePréstamosToolStripMenuItem_Click(sender As Object,
    e As EventArgs) Handles PerfilDePréstamosToolStripMenuItem.Click

        Try

            debugg.handleMessage("Comenzando procesarPerfil Seleccion", "procesarPerfil",
                          Config.curConf.developingMachine, Config.curConf.developingMachine)

            ' Collects the selected loans into a new, separate spPrestamos table. ImportRow copies
            ' each row, so the shared curPrestamosTable is left untouched.
            Dim prestamosTable As New prestamosDS.spPrestamosDataTable

            Dim itm As ListViewItem = Nothing

            For Each itm In ListPrestamos.SelectedItems

                prestamosTable.ImportRow(curPrestamosTable.FindByPrestamoID(itm.Text))

            Next

            ' Sends the whole batch of selected loans to the profile processing in one call.
            PTent.oLoans.procesarPerfilDePrestamos(prestamosTable)

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    ''' <summary>
    ''' Same flow as the loan profile report. The only difference is the extra True argument passed
    ''' to procesarPerfilDePrestamos.
    ''' </summary>
    Private Sub PerfilDePréstamoPorEmailToolStripMenuItem_Click(sender As Object,
    e As EventArgs) Handles PerfilDePréstamoPorEmailToolStripMenuItem.Click

        Dim prestamosTable As New prestamosDS.spPrestamosDataTable

        Dim itm As ListViewItem = Nothing

        Try

            For Each itm In ListPrestamos.SelectedItems

                prestamosTable.ImportRow(curPrestamosTable.FindByPrestamoID(itm.Text))

            Next

            PTent.oLoans.procesarPerfilDePrestamos(prestamosTable, True)

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    Private Sub incobrablesMenuItem_Click(sender As Object,
    e As EventArgs) Handles incobrablesMenuItem.Click

        Try

            ' Reloads the loan list with the uncollectible category. No formula type is given, and
            ' the arguments 0 and True are passed as the other filter handlers pass them.
            downloadPrestamos(Nothing, coreTypes.apartaciones.prestamos_incobrables, 0, True)

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    Private Sub OtrosDeudoresToolStripMenuItem_Click(sender As Object,
    e As EventArgs) Handles OtrosDeudoresToolStripMenuItem.Click

        Dim prestamoID As String = Nothing

        Try

            prestamoID = ListPrestamos.FocusedItem.Text
            ' Keeps curPrestamoRow in step with the focused loan before the co-debtor dialog
            ' opens.
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(prestamoID)

            ' The dialog gets the loan ID as text and works on PTent.oLoans.coreDataCopy, not on
            ' the local loan table.
            Dim frmCoDeudores As New frmCoDeudores(PTent.oLoans.coreDataCopy, prestamoID, False, PTent)

            frmCoDeudores.ShowDialog()

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    Private Sub RectificarPagoToolStripMenuItem_Click(sender As Object,
    e As EventArgs) Handles RectificarPagoToolStripMenuItem.Click

        Dim curprestamoID As String = Nothing

        Try

            ' In the installment list, the third column (SubItems(2)) holds the loan ID and the
            ' item text holds the installment ID.
            curprestamoID = ListCuotas.FocusedItem.SubItems(2).Text
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(curprestamoID)
            PTent.oLoans.RectificarPago(ListCuotas.FocusedItem.Text)
            ' The loan row is found before the payment is rectified, so that distributeCuotas can
            ' redraw that loan's installments afterwards.
            distributeCuotas(curPrestamoRow)

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the balances window for the focused loan. It is shown modeless and owned by PTent, so
    ''' it stays above the main form and is not disposed here.
    ''' </summary>
    Private Sub detallesDeSaldos()

        Dim curprestamoID As String = Nothing

        Try

            curprestamoID = ListPrestamos.FocusedItem.Text
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(curprestamoID)

            Dim fSaldos As New frmSaldos(PTent.oLoans, Me.curPrestamoRow, PTent) With {
                .Owner = PTent, .StartPosition = FormStartPosition.CenterParent}
            fSaldos.Show()

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    Private Sub InfoCorrienteToolStripMenuItem_Click(sender As Object,
     e As EventArgs) Handles InfoCorrienteToolStripMenuItem.Click

        Try

            detallesDeSaldos()

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    ''' <summary>
    ''' Keeps the closing-cost amount in step with the percentage. For example, an approved amount
    ''' of 50,000 at 2.5 gives (2.5 × 50,000) / 100 = 1,250, formatted as currency with the
    ''' configured decimal places.
    ''' </summary>
    Private Sub txtCostoDeCierrePercent_TextChanged(sender As Object, e As EventArgs) Handles txtCostoDeCierrePercent.TextChanged

        Try

            Dim monto As Decimal = New Decimal
            Dim porciento As Decimal = New Decimal
            Dim resultado As Decimal = New Decimal

            ' progLoaded blocks the recalculation while the form is still loading.
            If progLoaded Then

                ' In VB, comparing a string with Nothing treats Nothing as an empty string, so an
                ' empty percentage clears the cost. An empty approved amount leaves the cost as it
                ' was.
                If txtCostoDeCierrePercent.Text = Nothing Then

                    txtCostoDeCierre.Text = Nothing

                ElseIf txtMontoAprobado.Text <> Nothing Then

                    If Decimal.TryParse(oConfig.toDecimal(txtMontoAprobado.Text), monto) Then

                        If Decimal.TryParse(oConfig.toDecimal(txtCostoDeCierrePercent.Text), porciento) Then

                            resultado = (porciento * monto) / 100

                            txtCostoDeCierre.Text = FormatCurrency(resultado, oConfig.decimalPlaces)


                        Else

                            ' A percentage that cannot be parsed clears the cost instead of
                            ' leaving a stale value.
                            txtCostoDeCierre.Text = Nothing

                        End If

                    Else

                        txtCostoDeCierre.Text = Nothing

                    End If

                End If

            End If


        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    ''' <summary>
    ''' Lowers the principal of the focused installment by an amount typed into an input dialog,
    ''' keeps the installment's non-principal part the same, saves the row and records a note on the
    ''' loan.
    ''' </summary>
    Private Sub ReducirCapitalToolStripMenuItem_Click(sender As Object,
    e As EventArgs) Handles ReducirCapitalToolStripMenuItem.Click

        Dim fMonto As frmInput = Nothing
        Dim monto As Decimal = Nothing
        Dim pendienteAntes As Decimal = Nothing
        Dim curTextLog As String = Nothing
        Dim capitalIncurrido As Decimal = Nothing
        Dim numero As Int16 = Nothing

        Try

            ' The loan comes from the focused item in ListPrestamos, while the installment comes
            ' from the focused item in ListCuotas. The two lists are read independently of each
            ' other.
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            ' Loads the installment by its ID and then takes the matching row from the result,
            ' placing it in the shared spCuotasRow field.
            PTent.oLoans.spCuotasRow = PTent.oLoans.spCuotasTA.spCuotaID(ListCuotas.FocusedItem.Text).FindByCuotaID(ListCuotas.FocusedItem.Text)

            fMonto = New frmInput With {.Owner = PTent}
            fMonto.lblMonto.Text = "Monto"
            fMonto.ShowDialog()

            If fMonto.operacioCancelada Then

                debugg.handleMessage("La operación ha sido cancelada.")
                Exit Sub

            End If

            monto = oConfig.toDecimal(fMonto.txtMonto.Text)

            ' The amount may not exceed the installment's current principal. Equal amounts are
            ' allowed and reduce the principal to zero.
            If monto <= PTent.oLoans.spCuotasRow.Principal Then

                PTent.oLoans.spCuotasRow.modo = coreTypes.prestamosModoEnum.Monto
                ' Example: Monto 1,200 and Principal 1,000 give a non-principal part of 200.
                ' Reducing by 300 leaves Principal at 700 and Monto at 900.
                capitalIncurrido = PTent.oLoans.spCuotasRow.Monto - PTent.oLoans.spCuotasRow.Principal
                pendienteAntes = PTent.oLoans.spCuotasRow.Principal
                PTent.oLoans.spCuotasRow.Principal = pendienteAntes - monto

                If capitalIncurrido > 0 Then

                    PTent.oLoans.spCuotasRow.Monto = PTent.oLoans.spCuotasRow.Principal + capitalIncurrido


                Else

                    ' When Monto does not exceed Principal, Monto is set equal to the new
                    ' principal.
                    PTent.oLoans.spCuotasRow.Monto = PTent.oLoans.spCuotasRow.Principal

                End If

                ' monto is reused here to hold the new principal, and the log text reports it.
                monto = PTent.oLoans.spCuotasRow.Principal
                numero = PTent.oLoans.spCuotasRow.Numero
                PTent.oLoans.spCuotasTA.Update(PTent.oLoans.spCuotasRow)
                curTextLog = "El capital de la cuota " & numero & " del préstamo " &
                    PTent.oLoans.spCuotasRow.PrestamoID & " ha sido reducido a " & FormatCurrency(monto, oConfig.decimalPlaces) &
                    " de " & FormatCurrency(pendienteAntes, oConfig.decimalPlaces)

                ' The note records the employee ID, the loan's client and the current time from
                ' oLoans.
                PTent.oLoans.guardarAnotaciones(curTextLog, curPrestamoRow.PrestamoID, PTent.oConfig.curEmpleadoID, curPrestamoRow.ClienteID, PTent.oLoans.currentTime)

            Else

                ' Reached when the amount is greater than the principal. Nothing is saved in that
                ' case.
                curTextLog = "El monto no puede ser menor que el capital pendiente en esta cuota."
                debugg.handleMessage(curTextLog)
                PTent.statusText.Text = curTextLog

            End If


        Catch ex As Exception
            debugg.debugLog(ex, True)
        Finally
            ' fMonto stays Nothing if an exception happens before the dialog is created, so it is
            ' checked before it is disposed.
            If fMonto IsNot Nothing Then fMonto.Dispose()
        End Try

    End Sub

    Private Sub AmortizadoToolStripMenuItem1_Click(sender As Object,
    e As EventArgs) Handles AmortizadoToolStripMenuItem1.Click

        Try

            ' Each formula-type handler from here on reloads the list with the
            ' prestamos_incurrimiento category and its own Incurrimiento value, passing 0 and True
            ' in the same way.
            downloadPrestamos(Incurrimiento.Amortizado, coreTypes.apartaciones.prestamos_incurrimiento, 0, True)

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    Private Sub AmortizadoCompToolStripMenuItem_Click(sender As Object,
    e As EventArgs) Handles AmortizadoCompToolStripMenuItem.Click

        Try

            downloadPrestamos(Incurrimiento.AmortizadoComp, coreTypes.apartaciones.prestamos_incurrimiento, 0, True)

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    Private Sub CapitalLinealToolStripMenuItem_Click(sender As Object,
    e As EventArgs) Handles CapitalLinealToolStripMenuItem.Click

        Try

            downloadPrestamos(Incurrimiento.Lineal, coreTypes.apartaciones.prestamos_incurrimiento, 0, True)

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    Private Sub SaldoInsolutoToolStripMenuItem_Click(sender As Object,
    e As EventArgs) Handles SaldoInsolutoToolStripMenuItem.Click

        Try

            downloadPrestamos(Incurrimiento.SaldoInsoluto, coreTypes.apartaciones.prestamos_incurrimiento, 0, True)

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    Private Sub CapitalAlTérminoToolStripMenuItem_Click(sender As Object,
    e As EventArgs) Handles CapitalAlTérminoToolStripMenuItem.Click

        Try

            downloadPrestamos(Incurrimiento.CapitalAlTernino, coreTypes.apartaciones.prestamos_incurrimiento, 0, True)

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    Private Sub CapitalSinTérminoToolStripMenuItem1_Click(sender As Object,
    e As EventArgs) Handles CapitalSinTérminoToolStripMenuItem1.Click

        Try

            downloadPrestamos(Incurrimiento.SinTermino, coreTypes.apartaciones.prestamos_incurrimiento, 0, True)

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    Private Sub PersonalizadoToolStripMenuItem_Click(sender As Object,
    e As EventArgs) Handles PersonalizadoToolStripMenuItem.Click

        Try

            downloadPrestamos(Incurrimiento.Personalizado,
            coreTypes.apartaciones.prestamos_incurrimiento, 0, True)

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    Private Sub CastigadosMenuItem_Click(sender As Object, e As EventArgs) Handles CastigadosMenuItem.Click

        Try

            ' Reloads the list with the charged-off category, with no formula type given.
            downloadPrestamos(Nothing, coreTypes.apartaciones.prestamos_castigados, 0, True)

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    Private Sub ToolStripMenuItem21_Click(sender As Object,
    e As EventArgs) Handles ToolStripMenuItem21.Click

        Try

            ' This menu item and CorrientesToolStripMenuItem1 make the same call, so both show the
            ' current loans.
            downloadPrestamos(Nothing, coreTypes.apartaciones.prestamos_corrientes, 0, True)

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    Private Sub CorrientesToolStripMenuItem1_Click(sender As Object,
    e As EventArgs) Handles CorrientesToolStripMenuItem1.Click

        Try

            downloadPrestamos(Nothing, coreTypes.apartaciones.prestamos_corrientes, 0, True)

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    Private Sub MayorDeToolStripMenuItem3_Click(sender As Object,
    e As EventArgs) Handles MayorDeToolStripMenuItem3.Click

        Try

            ' Filters by installment count through apartarPor, using the greater-than comparison.
            ' The menu item below uses less-than.
            apartarPor(coreTypes.apartaciones.cuotas_mayor_que, "Cuotas")

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    Private Sub MenorDeToolStripMenuItem3_Click(sender As Object,
    e As EventArgs) Handles MenorDeToolStripMenuItem3.Click

        Try

            apartarPor(coreTypes.apartaciones.cuotas_menor_que, "Cuotas")

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    Private Sub ItinerarioDePagosImpuestosToolStripMenuItem_Click(sender As Object,
    e As EventArgs) Handles ItinerarioDePagosImpuestosToolStripMenuItem.Click

        Try

            ' Produces the payment itinerary of the tax type for the focused loan.
            PTent.oLoans.itinerarioDePagos(curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text), coreTypes.tipoDeItinerario.Impuestos)

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    Private Sub FinanciamientoDeVehículoToolStripMenuItem_Click(sender As Object,
    e As EventArgs) Handles FinanciamientoDeVehículoToolStripMenuItem.Click

        Try

            ' Prints the contract for the focused context with the sale act type. The
            ' voluntary-surrender handler passes EntregaVoluntaria instead.
            imprimirContrato(coreTypes.TipoDeActo.Venta)

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    Private Sub EntregaVoluntariaToolStripMenuItem_Click(sender As Object,
     e As EventArgs) Handles EntregaVoluntariaToolStripMenuItem.Click

        Try

            imprimirContrato(coreTypes.TipoDeActo.EntregaVoluntaria)

        Catch ex As Exception

            debugg.debugLog(ex, True)

        End Try

    End Sub

    Private Sub AlquilerToolStripMenuItem_Click(sender As Object,
    e As EventArgs) Handles AlquilerToolStripMenuItem.Click

        Try

            ' Switches the formula menu to the rental type.
            adjustFormulaMenu(Incurrimiento.Alquiler, True)

        Catch ex As Exception

            ' Unlike the other handlers, this one shows only the exception message and does not
            ' call debugLog.
            debugg.handleMessage(ex.Message)

        End Try

    End Sub

End Class
