' Event handlers for the loan screen, acting on the form's shared state: the chosen calculation
' method (oIncurrimientos), the selected loan row (curPrestamoRow, looked up in
' curPrestamosTable), the current currency in oConfig and the thread culture. Choosing a method
' from the formulas menu goes through adjustFormulaMenu, which reshapes the screen, stores the
' method and can trigger recalcularLosPagos. The list-view handlers read the focused or selected
' rows, call PTent.oLoans to change data, then redraw with distributeCuotas or save the table. The
' currency handlers reset the thread culture first, so the later FormatCurrency calls and reloads
' use the new currency.
Option Explicit On
Imports CoreBase
Imports coreTypes
Imports coreTech
Imports Config
Imports Debug
Imports CoreDB
Imports loanBase
Imports FluentFTP
Imports System.Data.Common
Imports CoreDB.prestamosDS
Partial Public Class LoanControl
    Inherits CoreBase.coreCredits

#Region "prestamo inicial atributos"

    ''' <summary>
    ''' Applies a calculation method: the screen is reset to its default state, then changed for the
    ''' chosen method. The method is stored in curConf and both contract rows before any
    ''' recalculation, so the schedule shown is the one of the method chosen.
    ''' </summary>
    Private Sub adjustFormulaMenu(ByVal oFormula As Incurrimiento, ByVal recalcularPagos As Boolean)
        Try
            ' The method is stored before anything else because the label text and the Select Case
            ' below both read oIncurrimientos rather than the parameter.
            oIncurrimientos = oFormula

            ' The enum member's name, such as "AMORTIZADO", is turned into display text by
            ' curConf.toPhrase for the link label.
            lnkFormula.Text = curConf.toPhrase([Enum].GetName(GetType(Incurrimiento), oIncurrimientos))

            ' These lines give the screen a common base state on every call, so choosing another
            ' method after PERSONALIZADO undoes the fields it showed and unlocked.
            lblMontoPorPago.Visible = False
            txtPagos.Visible = False

            lnkSeguros.Visible = False
            txtSeguros.Visible = False

            txtIntereses.Enabled = True
            txtCuotas.Enabled = True

            ' Amount, term and total are read-only by default. Only the PERSONALIZADO case opens
            ' them again.
            txtMontoPrestamo.ReadOnly = True
            txtTermino.ReadOnly = True
            txtMontoTotal.ReadOnly = True

            ' The insurance box's background colour is copied as the read-only shade.
            ' PERSONALIZADO replaces it with white.
            txtMontoPrestamo.BackColor = txtSeguros.BackColor
            txtTermino.BackColor = txtSeguros.BackColor
            txtMontoTotal.BackColor = txtSeguros.BackColor

            ' Each case checks its own menu item and clears the other ten, so exactly one item
            ' stays checked. A new method needs its item added to every case. A value with no case
            ' leaves the check marks as they were.
            Select Case oIncurrimientos
                Case Incurrimiento.AMORTIZADO
                    AmortizadoToolStripMenuItem.Checked = True
                    AmortizaciónCmptaToolStripMenuItem.Checked = False
                    SóloAInterésToolStripMenuItem.Checked = False
                    LinearToolStripMenuItem.Checked = False
                    InsolutoCapitalIgualInterésDescendienteToolStripMenuItem.Checked = False
                    CálculosPersonalizadosToolStripMenuItem.Checked = False
                    CapitalSinTérminoToolStripMenuItem.Checked = False
                    AlquilerToolStripMenuItem.Checked = False
                    CapitalPendienteToolStripMenuItem.Checked = False
                    SubscripcionToolStripMenuItem.Checked = False
                    ArrendamientoToolStripMenuItem.Checked = False
                Case Incurrimiento.FRANCESA
                    AmortizadoToolStripMenuItem.Checked = False
                    AmortizaciónCmptaToolStripMenuItem.Checked = True
                    SóloAInterésToolStripMenuItem.Checked = False
                    LinearToolStripMenuItem.Checked = False
                    InsolutoCapitalIgualInterésDescendienteToolStripMenuItem.Checked = False
                    CálculosPersonalizadosToolStripMenuItem.Checked = False
                    CapitalSinTérminoToolStripMenuItem.Checked = False
                    AlquilerToolStripMenuItem.Checked = False
                    CapitalPendienteToolStripMenuItem.Checked = False
                    SubscripcionToolStripMenuItem.Checked = False
                    ArrendamientoToolStripMenuItem.Checked = False
                Case Incurrimiento.ALQUILER
                    ' For rent the interest box is disabled and set to zero, so the schedule is
                    ' calculated with no interest. Subscription and leasing below do the same.
                    txtIntereses.Enabled = False
                    txtIntereses.Text = 0
                    AlquilerToolStripMenuItem.Checked = True
                    AmortizadoToolStripMenuItem.Checked = False
                    AmortizaciónCmptaToolStripMenuItem.Checked = False
                    SóloAInterésToolStripMenuItem.Checked = False
                    LinearToolStripMenuItem.Checked = False
                    InsolutoCapitalIgualInterésDescendienteToolStripMenuItem.Checked = False
                    CálculosPersonalizadosToolStripMenuItem.Checked = False
                    CapitalSinTérminoToolStripMenuItem.Checked = False
                    CapitalPendienteToolStripMenuItem.Checked = False
                    SubscripcionToolStripMenuItem.Checked = False
                    ArrendamientoToolStripMenuItem.Checked = False
                Case Incurrimiento.SUBSCRIPCIÓN
                    txtIntereses.Enabled = False
                    txtIntereses.Text = 0
                    SubscripcionToolStripMenuItem.Checked = True
                    AlquilerToolStripMenuItem.Checked = False
                    AmortizadoToolStripMenuItem.Checked = False
                    AmortizaciónCmptaToolStripMenuItem.Checked = False
                    SóloAInterésToolStripMenuItem.Checked = False
                    LinearToolStripMenuItem.Checked = False
                    InsolutoCapitalIgualInterésDescendienteToolStripMenuItem.Checked = False
                    CálculosPersonalizadosToolStripMenuItem.Checked = False
                    CapitalSinTérminoToolStripMenuItem.Checked = False
                    CapitalPendienteToolStripMenuItem.Checked = False
                    ArrendamientoToolStripMenuItem.Checked = False
                Case Incurrimiento.ARRENDAMIENTO
                    txtIntereses.Enabled = False
                    txtIntereses.Text = 0
                    ArrendamientoToolStripMenuItem.Checked = True
                    AlquilerToolStripMenuItem.Checked = False
                    AmortizadoToolStripMenuItem.Checked = False
                    AmortizaciónCmptaToolStripMenuItem.Checked = False
                    SóloAInterésToolStripMenuItem.Checked = False
                    LinearToolStripMenuItem.Checked = False
                    InsolutoCapitalIgualInterésDescendienteToolStripMenuItem.Checked = False
                    CálculosPersonalizadosToolStripMenuItem.Checked = False
                    CapitalSinTérminoToolStripMenuItem.Checked = False
                    CapitalPendienteToolStripMenuItem.Checked = False
                    SubscripcionToolStripMenuItem.Checked = False
                Case Incurrimiento.SOLOINTERES
                    AmortizadoToolStripMenuItem.Checked = False
                    AmortizaciónCmptaToolStripMenuItem.Checked = False
                    SóloAInterésToolStripMenuItem.Checked = True
                    LinearToolStripMenuItem.Checked = False
                    InsolutoCapitalIgualInterésDescendienteToolStripMenuItem.Checked = False
                    CálculosPersonalizadosToolStripMenuItem.Checked = False
                    CapitalSinTérminoToolStripMenuItem.Checked = False
                    AlquilerToolStripMenuItem.Checked = False
                    CapitalPendienteToolStripMenuItem.Checked = False
                    SubscripcionToolStripMenuItem.Checked = False
                    ArrendamientoToolStripMenuItem.Checked = False
                Case Incurrimiento.CAPITALSINTERMINO
                    AmortizadoToolStripMenuItem.Checked = False
                    AmortizaciónCmptaToolStripMenuItem.Checked = False
                    SóloAInterésToolStripMenuItem.Checked = False
                    LinearToolStripMenuItem.Checked = False
                    InsolutoCapitalIgualInterésDescendienteToolStripMenuItem.Checked = False
                    CálculosPersonalizadosToolStripMenuItem.Checked = False
                    CapitalSinTérminoToolStripMenuItem.Checked = True
                    AlquilerToolStripMenuItem.Checked = False
                    CapitalPendienteToolStripMenuItem.Checked = False
                    SubscripcionToolStripMenuItem.Checked = False
                    ArrendamientoToolStripMenuItem.Checked = False

                    ' With this method the number of installments is fixed at 1 and cannot be
                    ' edited.
                    txtCuotas.Text = 1
                    txtCuotas.Enabled = False
                Case Incurrimiento.CAPITALPENDIENTE
                    AmortizadoToolStripMenuItem.Checked = False
                    AmortizaciónCmptaToolStripMenuItem.Checked = False
                    SóloAInterésToolStripMenuItem.Checked = False
                    LinearToolStripMenuItem.Checked = False
                    InsolutoCapitalIgualInterésDescendienteToolStripMenuItem.Checked = False
                    CálculosPersonalizadosToolStripMenuItem.Checked = False
                    CapitalSinTérminoToolStripMenuItem.Checked = False
                    AlquilerToolStripMenuItem.Checked = False
                    CapitalPendienteToolStripMenuItem.Checked = True
                    SubscripcionToolStripMenuItem.Checked = False
                    ArrendamientoToolStripMenuItem.Checked = False

                    ' With this method the number of installments is fixed at 2 and cannot be
                    ' edited.
                    txtCuotas.Text = 2
                    txtCuotas.Enabled = False
                Case Incurrimiento.LINEAL
                    AmortizadoToolStripMenuItem.Checked = False
                    AmortizaciónCmptaToolStripMenuItem.Checked = False
                    SóloAInterésToolStripMenuItem.Checked = False
                    LinearToolStripMenuItem.Checked = True
                    InsolutoCapitalIgualInterésDescendienteToolStripMenuItem.Checked = False
                    CálculosPersonalizadosToolStripMenuItem.Checked = False
                    CapitalSinTérminoToolStripMenuItem.Checked = False
                    AlquilerToolStripMenuItem.Checked = False
                    CapitalPendienteToolStripMenuItem.Checked = False
                    SubscripcionToolStripMenuItem.Checked = False
                    ArrendamientoToolStripMenuItem.Checked = False
                Case Incurrimiento.INSOLUTOCAPIGINTDECR
                    AmortizadoToolStripMenuItem.Checked = False
                    AmortizaciónCmptaToolStripMenuItem.Checked = False
                    SóloAInterésToolStripMenuItem.Checked = False
                    LinearToolStripMenuItem.Checked = False
                    InsolutoCapitalIgualInterésDescendienteToolStripMenuItem.Checked = True
                    CálculosPersonalizadosToolStripMenuItem.Checked = False
                    CapitalSinTérminoToolStripMenuItem.Checked = False
                    AlquilerToolStripMenuItem.Checked = False
                    CapitalPendienteToolStripMenuItem.Checked = False
                    SubscripcionToolStripMenuItem.Checked = False
                    ArrendamientoToolStripMenuItem.Checked = False
                Case Incurrimiento.PERSONALIZADO
                    AmortizadoToolStripMenuItem.Checked = False
                    AmortizaciónCmptaToolStripMenuItem.Checked = False
                    SóloAInterésToolStripMenuItem.Checked = False
                    LinearToolStripMenuItem.Checked = False
                    InsolutoCapitalIgualInterésDescendienteToolStripMenuItem.Checked = False
                    CálculosPersonalizadosToolStripMenuItem.Checked = True
                    CapitalSinTérminoToolStripMenuItem.Checked = False
                    AlquilerToolStripMenuItem.Checked = False
                    CapitalPendienteToolStripMenuItem.Checked = False
                    SubscripcionToolStripMenuItem.Checked = False
                    ArrendamientoToolStripMenuItem.Checked = False
                    ' Custom calculation shows the per-payment amount box. It also makes amount,
                    ' term and total editable, with a white background to mark them as open to
                    ' input.
                    lblMontoPorPago.Visible = True
                    txtPagos.Visible = True

                    txtSeguros.Visible = False
                    lnkSeguros.Visible = False

                    txtMontoPrestamo.ReadOnly = False
                    txtTermino.ReadOnly = False
                    txtMontoTotal.ReadOnly = False

                    txtMontoPrestamo.BackColor = Drawing.Color.White
                    txtTermino.BackColor = Drawing.Color.White
                    txtMontoTotal.BackColor = Drawing.Color.White
            End Select
            curConf.IncurrimientoIndex = oIncurrimientos
            PTent.aContract.PrestamoRow.Incurrimiento = oIncurrimientos
            curContract.PrestamoRow.Incurrimiento = oIncurrimientos
            ' Callers that pass False get only the screen and the stored method updated. The
            ' payment schedule stays as it is until something recalculates it.
            If recalcularPagos Then
                recalcularLosPagos(True)
            End If
        Catch ex As Exception
            ' Errors are only reported, not rethrown. A failure partway through skips the
            ' remaining steps, so the screen can change while the stored method does not.
            debugg.handleMessage(ex.Message)
        End Try
    End Sub

    Private Sub lnkFormula_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkFormula.LinkClicked
        Dim curPos As New Point
        Try
            ' The menu opens at a fixed offset from curLocaltion. For example, a location of (10,
            ' 20) shows it at (140, 295) on this control.
            curPos.Y = curLocaltion.Y + 275
            curPos.X = curLocaltion.X + 130
            FormulasContextMenu.Show(Me, curPos)
        Catch ex As Exception
            debugg.handleMessage(ex.Message)
        End Try
    End Sub

    Private Sub AmortizadoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AmortizadoToolStripMenuItem.Click
        Try
            ' Menu choices pass True, so the schedule is recalculated as soon as the method
            ' changes.
            adjustFormulaMenu(Incurrimiento.AMORTIZADO, True)
        Catch ex As Exception
            debugg.handleMessage(ex.Message)
        End Try
    End Sub

    Private Sub AmortizaciónCmptaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AmortizaciónCmptaToolStripMenuItem.Click
        Try
            ' The AmortizaciónCmpta menu item maps to the FRANCESA method.
            adjustFormulaMenu(Incurrimiento.FRANCESA, True)
        Catch ex As Exception
            debugg.handleMessage(ex.Message)
        End Try

    End Sub

    Private Sub SóloAInterésToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SóloAInterésToolStripMenuItem.Click
        Try
            adjustFormulaMenu(Incurrimiento.SOLOINTERES, True)
        Catch ex As Exception
            debugg.handleMessage(ex.Message)
        End Try

    End Sub

    Private Sub LinearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinearToolStripMenuItem.Click
        Try
            adjustFormulaMenu(Incurrimiento.LINEAL, True)
        Catch ex As Exception
            debugg.handleMessage(ex.Message)
        End Try

    End Sub

    Private Sub lnkCuotaInicial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCuotaInicial.LinkClicked
        Dim selCalendar As frmCalendar = Nothing
        Try
            ' The calendar is created before the authorization check, so the Finally block
            ' disposes of it on every path, including refusal and cancel.
            selCalendar = New frmCalendar(PTent.oConfig, PTent.oLoans.currentTime)
            ' Only a role authorized for the PrestacioNes function may change the first
            ' installment date. Anyone else gets a message and nothing changes.
            If (PTent.oLoans.estaAutorizado(Funciones.PrestacioNes, PTent.oConfig.curEmpleadoCargo)) Then
                ' The dialog opens 30 pixels below and to the right of the mouse pointer.
                selCalendar.Top = Control.MousePosition.Y + 30
                selCalendar.Left = Control.MousePosition.X + 30
                selCalendar.ShowDialog()
                If selCalendar.operacionCancelada Then
                    debugg.handleMessage("La operación ha sido cancelada")
                    Return
                End If
                ' The selectedaDate flag is checked before selectedDate is read. When it is not
                ' set, the contract and the label stay unchanged.
                If PTent.oConfig.selectedaDate Then
                    ' A first installment earlier than the loan date is rejected, but a date equal
                    ' to it is accepted.
                    If PTent.oConfig.selectedDate < PTent.aContract.PrestamoRow.Fecha Then
                        debugg.handleMessage("La fecha de la primera cuota no puede ser menor que la fecha del Préstamo.")
                        Return
                    End If
                    ' The contract stores the date after curConf.startDate has processed it, while
                    ' the label shows the date exactly as picked.
                    PTent.aContract.PrestamoRow.FechaInicioDeIncurrimiento = curConf.startDate(PTent.oConfig.selectedDate)
                    lnkCuotaInicial.Text = oConfig.shortFecha(PTent.oConfig.selectedDate)
                    ' The schedule is recalculated so the installments start from the new date.
                    recalcularLosPagos(True)
                End If
            Else
                debugg.handleMessage("No está autorizado para cambiar la fecha de gestionar Préstamos.")
            End If
        Catch ex As Exception
            debugg.handleMessage(ex, curConf.developingMachine, True)
        Finally
            If selCalendar IsNot Nothing Then selCalendar.Dispose()
        End Try
    End Sub

#End Region

    Private Sub AnularCuotaDeSeguroToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnularCuotaDeSeguroToolStripMenuItem.Click
        Dim cuotaNumero As Int16 = 0
        Dim seguroID As Long = 0
        Dim indice As Long = 0
        Try
            ' The loan ID comes from the third column of the focused row. The row's index is used
            ' to look up oCuotaViews, so that array must be in the same order as the rows of
            ' ListCuotas. With no focused row an exception occurs and is logged.
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListCuotas.FocusedItem.SubItems(2).Text)
            indice = ListCuotas.FocusedItem.Index
            cuotaNumero = oCuotaViews.GetValue(indice).cuotaNumero
            seguroID = oCuotaViews.GetValue(indice).seguroCuotaID
            ' The diagnostic message with the IDs appears only on a development machine.
            If curConf.developingMachine Then
                debugg.handleMessage("SeguroPagoID = " & seguroID & " cuotaNumero = " & cuotaNumero & " elIndice = " & indice, "AnularSeguros", curConf.developingMachine, curConf.developingMachine)
            End If
            PTent.oLoans.anularCuotaDeSeguro(curPrestamoRow.PrestamoID, cuotaNumero, seguroID)
            ' distributeCuotas redraws the installment list for the loan, so the voided insurance
            ' installment shows its new state.
            distributeCuotas(curPrestamoRow)
        Catch ex As Exception
            debugg.debugLog(ex, True, " elIndice = " & indice)
        End Try
    End Sub

    Private Sub EliminarCostoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminarCostoToolStripMenuItem.Click
        Dim Item As ListViewItem = Nothing
        Try
            ' Only selected rows whose fourth column marks them as cost installments are deleted.
            ' Other selected rows are skipped without a message, and the first column's text
            ' identifies each cost.
            If MsgBox("Está seguro que desea eliminar esta cuota de costos/cargos?", vbYesNo, "Eliminar Costo") = vbYes Then
                If ListCuotas.SelectedItems.Count > 0 Then
                    For Each Item In ListCuotas.SelectedItems
                        If Item.SubItems(3).Text = TipoDeCuota.Costos Then
                            PTent.oLoans.eliminarCosto(Item.Text, PTent.oConfig.curEmpleadoID)
                        End If
                    Next
                End If
                ' The loan is reloaded from the focused row even when nothing was selected. The
                ' list is therefore redrawn whenever the user answers yes.
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListCuotas.FocusedItem.SubItems(2).Text)
                distributeCuotas(curPrestamoRow)
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub EliminarPagoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminarPagoToolStripMenuItem.Click
        Try
            ' Only the focused row is acted on, and only if it is a payment installment. For any
            ' other type nothing happens and no message is shown.
            If ListCuotas.FocusedItem.SubItems(3).Text = TipoDeCuota.Pagos Then
                PTent.oLoans.eliminarPago(ListCuotas.FocusedItem.Text, PTent.oConfig.curEmpleadoID)
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListCuotas.FocusedItem.SubItems(2).Text)
                distributeCuotas(curPrestamoRow)
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub ReasignarSucursalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReasignarSucursalToolStripMenuItem.Click
        Dim loteInput As frmInput
        Dim elDato As Int32
        Dim totSeleccionados As Int32
        Dim lePre As prestamosDS.spPrestamosDataTable
        Dim oItem As ListViewItem = Nothing
        Try
            loteInput = New frmInput
            elDato = 0
            totSeleccionados = 0
            lePre = New prestamosDS.spPrestamosDataTable
            oItem = Nothing

            ' The generic input dialog is relabelled to ask for a branch ID. It is owned by PTent
            ' so it stays on top of the main window.
            loteInput.lblMonto.Text = "SucursalID"
            loteInput.Owner = PTent
            loteInput.ShowDialog()

            If loteInput.operacioCancelada Then
                debugg.handleMessage("La operación ha sido cancelada.")
                Return
            End If

            ' An empty entry equals Nothing for a VB string, so it fails this test. Every invalid
            ' entry throws the same message, which the outer Catch logs.
            If loteInput.txtMonto.Text <> Nothing Then
                ' The code must be exactly three characters and parse as an integer. For example,
                ' "012" is stored as 12, while "12" or "abc" is rejected.
                If loteInput.txtMonto.Text.Length = 3 Then
                    If Not Int32.TryParse(loteInput.txtMonto.Text, elDato) Then
                        Throw New Exception("Favor de revisar el código de la Sucursal.")
                    End If
                Else
                    Throw New Exception("Favor de revisar el código de la Sucursal.")
                End If
            Else
                Throw New Exception("Favor de revisar el código de la Sucursal.")
            End If

            ' Each selected loan gets the new OficinaID in memory only. If a lookup fails partway,
            ' the exception skips Update, and rows already changed stay unsaved in the table.
            For Each oItem In ListPrestamos.SelectedItems

                curPrestamoRow = curPrestamosTable.FindByPrestamoID(oItem.Text)
                curPrestamoRow.OficinaID = elDato
                totSeleccionados += 1
            Next oItem
            ' All changed rows are written in one Update call on the whole table.
            PTent.oLoans.spPrestamosTA.Update(curPrestamosTable)
            ' The status line shows the count and the code as typed, for example "3 ... sucursal
            ' 012", not the parsed number.
            PTent.statusText.Text = totSeleccionados & " han sido transferidos a la sucursal " & loteInput.txtMonto.Text & " satisfactoriamente."
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub lnkMoneda_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMoneda.LinkClicked
        Dim curPos As New Point
        Try
            curPos.Y = curLocaltion.Y + 270
            ' The currency menu opens at offset (470, 270) from curLocaltion.
            curPos.X = curLocaltion.X + 470
            MonedasContextMenu.Show(Me, curPos)
        Catch ex As Exception
            debugg.handleMessage(ex.Message)
        End Try
    End Sub

    Private Sub cmdMonedaNacional_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMonedaNacional.Click
        Try
            ' The culture comes from the national-currency parameter, using the current country as
            ' the default. The decimal places come from their parameter, using the country's
            ' initial value as the default.
            oConfig.curMoneda = curConf.getCultureInfo(PTent.oLoans.downloadParametro(Parametros.MonedaNacional, oConfig.curPais))
            oConfig.decimalPlaces = PTent.oLoans.downloadParametro(Parametros.DecimalPlaces, curConf.initialDecimalPlaces(oConfig.curPais))
            ' The thread culture is switched before formatting, so FormatCurrency uses the new
            ' currency.
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(oConfig.curMoneda)
            ' Formatting zero with no decimals and removing every "0" leaves only the currency
            ' symbol. For example, "$0" becomes "$".
            cmdTipoDeMoneda.Text = FormatCurrency(0, 0).Replace("0", "")
            ' readPrestamos reloads the loan list so amounts are shown in the new culture.
            readPrestamos()
        Catch ex As Exception
            debugg.handleMessage(ex.Message)
        End Try
    End Sub

    Private Sub cmdMonedaExtragera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMonedaExtragera.Click
        Try
            ' Foreign currency defaults to the country "Estados Unidos" and to 2 decimal places
            ' when the parameters are not set.
            oConfig.curMoneda = curConf.getCultureInfo(PTent.oLoans.downloadParametro(Parametros.OtraMonedaPaisDefault, "Estados Unidos"))
            oConfig.decimalPlaces = PTent.oLoans.downloadParametro(Parametros.OtraMonedaDecimalPlaces, 2)
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(oConfig.curMoneda)
            cmdTipoDeMoneda.Text = FormatCurrency(0, 0).Replace("0", "")
            readPrestamos()
        Catch ex As Exception
            debugg.handleMessage(ex.Message)
        End Try
    End Sub

    Private Sub MonedaNacionalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MonedaNacionalToolStripMenuItem.Click
        Dim defaultMoneda As String = Nothing
        Try
            ' This changes the currency of the loan being created, so it works only after the
            ' program has loaded and a loan has been started. Unlike the buttons above, it leaves
            ' decimal places alone and does not reload the list.
            If progLoaded And prestamoComenzado Then
                ' The country parameter is read first and then used as the default country for the
                ' national-currency parameter.
                defaultMoneda = PTent.oLoans.downloadParametro(Parametros.Pais, oConfig.curPais)
                oConfig.curMoneda = curConf.getCultureInfo(PTent.oLoans.downloadParametro(Parametros.MonedaNacional, defaultMoneda))
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(oConfig.curMoneda)
                ' The contract row records the culture name, so the loan is saved in the currency
                ' chosen.
                PTent.aContract.PrestamoRow.Moneda = oConfig.curMoneda
                ' The label combines the currency name from getMonedaFromCultureInfo with the bare
                ' symbol, worked out the same way as in the buttons above.
                lnkMoneda.Text = curConf.getMonedaFromCultureInfo(oConfig.curMoneda, 2) & " " & FormatCurrency(0, 0).Replace("0", "")
                ' The payment forms are marked again and MontoLostFocus runs again, so amounts
                ' already on screen are refreshed in the new currency.
                marcarFormasDePagos(formaDePagos, True)
                MontoLostFocus()
            End If
        Catch ex As Exception
            debugg.handleMessage(ex.Message)
        End Try
    End Sub

    Private Sub MonedaExtrangeraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MonedaExtrangeraToolStripMenuItem.Click
        Try
            If progLoaded And prestamoComenzado Then
                ' Same steps as the national currency item, but the culture comes from the
                ' foreign-currency country parameter.
                oConfig.curMoneda = curConf.getCultureInfo(PTent.oLoans.downloadParametro(Parametros.OtraMonedaPaisDefault, "Estados Unidos"))
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(oConfig.curMoneda)
                PTent.aContract.PrestamoRow.Moneda = oConfig.curMoneda
                lnkMoneda.Text = curConf.getMonedaFromCultureInfo(oConfig.curMoneda, 2) & " " & FormatCurrency(0, 0).Replace("0", "")
                marcarFormasDePagos(formaDePagos, True)
                MontoLostFocus()
            End If
        Catch ex As Exception
            debugg.handleMessage(ex.Message)
        End Try
    End Sub

    Private Sub RevolverToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RevolverToolStripMenuItem.Click
        Try
            Dim oRestructure As Form
            ' The restructuring form gets the main window, the focused loan's row, the Revolver
            ' type and the base credit object. It is shown modally and owned by PTent.
            oRestructure = New frmRefinanciar(Me.PTent, curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text), tipoDeRestructuracion.Revolver, MyBase.oCoreCredit())
            oRestructure.Owner = Me.PTent
            oRestructure.ShowDialog()
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

End Class
