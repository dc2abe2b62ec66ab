' Drives the loan-creation tab of a lending form by filling branch, manager, representative,
' notary and witness lists, reacting to edits of amount, type, mode and instalment fields, and
' saving the loan. Most handlers do nothing until progLoaded is set. Most handlers that change the
' contract also require prestamoComenzado. PTent.aContract holds the loan and request rows being
' filled. Term recalculation is always calculateTerms followed by distributeCuotasNuevas, run from
' the amount, instalment and save handlers. cargarRecursos must pick a branch first, because every
' dependent list is queried with the selected branch's SucursalID.
Imports CoreBase
Imports Documentos
Imports coreTypes
Imports CoreDB
Imports Config
Imports ProBase
Imports loanBase
Imports coreTech
Imports PresTion
Imports Debug

Partial Public Class LoanControl
    Inherits coreCredits

    ''' <summary>
    ''' Loads the resource combos top-down, branch then manager then representative, and optionally
    ''' notaries and witnesses. If any step throws, it makes a single attempt to remove duplicated
    ''' apoderado rows and then reloads. reintento is Static, so it persists for this instance
    ''' across calls. After the first failed load it stays False, and later failures go straight to
    ''' logging and rethrowing.
    ''' </summary>
    Friend Sub cargarRecursos(ByVal nuevoPrestamo As Boolean, ByVal loadOtrosRecursos As Boolean)

        Static reintento As Boolean = True
        Dim ApoAndOficinasFound As Boolean = False

        Try
            cbxSucursal.DataSource = PTent.oLoans.retrieveOficinas(EstadoDeSucursal.Operativa).Clone
            ' Selecting index 0 assumes at least one operating branch. With an empty list, the
            ' ComboBox throws ArgumentOutOfRangeException, which sends control into the cleanup in
            ' the Catch.
            cbxSucursal.SelectedIndex = 0
            cbxSucursal.Refresh()


            ' SelectedItem is an Object, so SucursalID is resolved late-bound at run time. This
            ' call must come after the branch selection above, or it would query a stale or
            ' missing branch.
            cbxPresEncargado.DataSource = PTent.oLoans.retrieveEncargados(cbxSucursal.SelectedItem.SucursalID)
            cbxPresEncargado.Focus()
            cbxPresEncargado.Refresh()
            cbxPresEncargado.SelectedIndex = 0
            PTent.curEmpleadoRow = cbxPresEncargado.SelectedItem
            cbxPresRepresentante.DataSource = PTent.oLoans.retrieveEmpeladosPorSucursal(cbxSucursal.SelectedItem.SucursalID)
            cbxPresRepresentante.SelectedIndex = 0

            If loadOtrosRecursos Then
                ' The branch's notaries and witnesses, as the act type loads them (each witness box
                ' on its own copy of the list).
                notarioLoad(cbxSucursal.SelectedItem.SucursalID)
                testigosLoad(cbxSucursal.SelectedItem.SucursalID)


            End If

            ' Only a new loan takes its employee, current manager and IDs from the freshly
            ' selected combos. A reopened loan keeps the values it already stores.
            If nuevoPrestamo Then
                PTent.aContract.PrestamoRow.EmpleadoID = cbxPresRepresentante.SelectedItem.EmpleadoID
                PTent.aContract.curEmpleadoRow = cbxPresEncargado.SelectedItem.empleadoRow
                prepareIDs()
            End If

            ' Reached only on a successful load, so the flag is not cleared when loading fails.
            prestamosLoaded = False
        Catch ex As Exception
            If reintento Then
                ' Recovery pass over every apoderado row. For example, if the pair of branch 3 and
                ' employee 17 counts 2 rows, both are deleted and one row is inserted with an
                ' index taken from processIndex. That index is then released before the next row
                ' is checked.
                PTent.oLoans.spApoderadosTable = PTent.oLoans.spApoderadosTA.spApoderados()

                For Each drApo As RecursosHDS.spApoderadosRow In PTent.oLoans.spApoderadosTable
                    PTent.oLoans.spApoderadoRow = drApo
                    If PTent.oLoans.spApoderadosTA.spEncargadosOficinaCount(PTent.oLoans.spApoderadoRow.OficinaID, PTent.oLoans.spApoderadoRow.EmpleadoID) > 1 Then
                        ApoAndOficinasFound = True
                        PTent.oLoans.spApoderadosTA.spDeleteApoderadosDuplicados(PTent.oLoans.spApoderadoRow.OficinaID, PTent.oLoans.spApoderadoRow.EmpleadoID)
                        PTent.oLoans.spApoderadosTA.Insert(PTent.oLoans.processIndex(IndexesID.Apoderados, Nothing, 1, 2), PTent.oLoans.spApoderadoRow.OficinaID, PTent.oLoans.spApoderadoRow.EmpleadoID)
                        PTent.oLoans.releaseIndexID(IndexesID.Apoderados, Nothing)
                    End If
                Next
                ' Cleared before the recursive call, so a failure inside that call skips the
                ' cleanup and is rethrown. This limits the recursion to one level.
                reintento = False
                cargarRecursos(nuevoPrestamo:=nuevoPrestamo, loadOtrosRecursos:=loadOtrosRecursos)
            End If
            ' If no duplicate was found, the original exception is logged and rethrown whether or
            ' not the retry ran. If duplicates were removed, the exception is not rethrown here.
            If Not ApoAndOficinasFound Then
                debugg.debugLog(ex, curConf.displayMessages)
                Throw ex
            End If
        End Try
    End Sub

    Private Sub TabIssueLoan_Enter(sender As Object, e As System.EventArgs) Handles TabCrearPrestamo.Enter

        Try
            ' Reloads every list without touching the contract, since nuevoPrestamo is False. A loan
            ' being built or reopened keeps the header it shows.
            If Not prestamoComenzado Then cargarRecursos(False, True)
            If Not IsNothing(PTent) Then
                PTent.txtStatusLog.Height = 581 + 6
            End If
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' On focus, a positive amount is written back as a plain Decimal, formatted with the current
    ''' culture. Zero or a negative amount empties the box. Text that does not parse is left
    ''' untouched.
    ''' </summary>
    Private Sub txtMontoAprobado_GotFocus(sender As Object, e As System.EventArgs) Handles txtMontoAprobado.GotFocus
        Dim montoAprobado As Decimal

        Try
            If txtMontoAprobado.Text <> Nothing AndAlso Decimal.TryParse(oConfig.toDecimal(txtMontoAprobado.Text), montoAprobado) Then
                If montoAprobado > 0 Then
                    txtMontoAprobado.Text = montoAprobado
                Else
                    txtMontoAprobado.Text = Nothing
                End If
            End If
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Enter or Tab on the approved amount recalculates terms for a started loan. The parsed locals
    ''' only validate the inputs, because calculateTerms receives the raw text of the boxes.
    ''' </summary>
    Public Sub txtMontoAprobado_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMontoAprobado.KeyDown

        Dim garacicoutas As Integer = Nothing
        Dim interes As Decimal = Nothing

        Try
            If progLoaded AndAlso (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab) Then
                If prestamoComenzado Then
                    If txtTermino.Text <> Nothing And txtIntereses.Text <> Nothing Then
                        ' In a single-line If, every colon-separated statement belongs to Then.
                        ' This means distributeCuotasNuevas runs only when both term and interest
                        ' parse. And evaluates both TryParse calls even when the first fails.
                        If Integer.TryParse(curConf.toDigits(txtTermino.Text), garacicoutas) And Decimal.TryParse(oConfig.toDecimal(txtIntereses.Text), interes) Then calculateTerms(PTent.oLoans.oLoans, txtMontoAprobado.Text, txtCostoDeCierre.Text, txtIntereses.Text, reTerm, txtTermino.Text, txtCuotas.Text, txtGraciaMoratoriaCuota.Text, txtMontoPrestamo.Text, txtPagos.Text, txtMontoTotal.Text, txtGraciaMoratoria.Text, txtMontoMesMoratorio.Text, txtPorcentageMoratorio.Text, txtMontoCuotaMoratoria.Text) : distributeCuotasNuevas()
                    End If
                    ' Focus moves to the instalment box whenever a loan is started, even if
                    ' nothing was recalculated.
                    txtCuotas.Focus()
                Else
                    debugg.handleMessage("Debe comenzar un nuevo Préstamo para calcular Préstamos con estas casillas.")
                End If
            End If
        Catch ex As Exception
            debugLog(ex)
        Finally
            ' Runs on every key press that reaches this handler, including keys other than Enter
            ' and Tab and paths that returned early.
            updateTerms = True
        End Try
    End Sub

    Private Sub cbxLoanType_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbxTipoDePrestamo.SelectedIndexChanged

        Try
            If progLoaded Then

                If prestamoComenzado Then
                    ' The loan and its request are given the same type ID, so the two rows stay in
                    ' step.
                    PTent.aContract.PrestamoRow.TipoDePrestamo = cbxTipoDePrestamo.SelectedItem.tipoDePrestamoID
                    PTent.aContract.SolicitudRow.TipoDePrestamo = cbxTipoDePrestamo.SelectedItem.tipoDePrestamoID
                Else
                    debugg.handleMessage("Debe comenzar un nuevo Préstamo para calcular Préstamos con estas casillas.")
                End If
            End If
        Catch ex As Exception
            debugLog(ex)
        End Try

    End Sub

    Sub manageInterest(ByVal loanType As tipoDePrestamo)
        Try
            Dim unused = interesFijo

        Catch ex As Exception
            debugLog(ex)
        End Try

    End Sub

    Private Sub lblInteres_Click(sender As Object, e As System.EventArgs)

        Try
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' For a started loan, it normalises the instalment count through toDigits and writes it back,
    ''' then recalculates and moves on to cbxIncurrimiento. A count of zero, or an interest value
    ''' that does not parse, leaves everything unchanged.
    ''' </summary>
    Private Sub cbxPagos_DropDownClosed(sender As Object, e As System.EventArgs)

        Dim garacicoutas As Integer = Nothing
        Dim interes As Decimal = Nothing

        Try
            If progLoaded And prestamoComenzado Then
                If txtCuotas.Text <> Nothing And txtIntereses.Text <> Nothing Then
                    garacicoutas = curConf.toDigits(txtCuotas.Text)
                    If garacicoutas > 0 And Decimal.TryParse(oConfig.toDecimal(txtIntereses.Text), interes) Then

                        txtCuotas.Text = garacicoutas

                        calculateTerms(PTent.oLoans.oLoans, txtMontoAprobado.Text, txtCostoDeCierre.Text, txtIntereses.Text, reTerm, txtTermino.Text, txtCuotas.Text, txtGraciaMoratoriaCuota.Text, txtMontoPrestamo.Text, txtPagos.Text, txtMontoTotal.Text, txtGraciaMoratoria.Text, txtMontoMesMoratorio.Text, txtPorcentageMoratorio.Text, txtMontoCuotaMoratoria.Text)

                        distributeCuotasNuevas()
                        cbxIncurrimiento.Focus()
                    End If
                End If

            End If

        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    Private Sub ClienteToolStripButton_Click(sender As Object, e As System.EventArgs) Handles ClienteToolStripButton.Click
        Try
            If progLoaded Then
                ' The client picker needs both a started loan and an existing contract object.
                If prestamoComenzado And Not IsNothing(PTent.aContract) Then
                    elegirCliente(Nothing)
                Else
                    debugg.handleMessage("Debe darle a comenzar nuevo Préstamo, elegir una solicitud aprobada antes de elegir un cliente o garante.")
                End If
            End If
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the loan in a fixed order. It disables the new, save and suspend buttons, recalculates
    ''' terms from the current fields, points PTent.aContract at curContract, and then records,
    ''' revises or edits according to curTipoDeGestion. Any exception suspends the loan before
    ''' logging. Finally re-enables only NuevoPrestamoButton, so Save and Suspend stay disabled
    ''' after both success and failure.
    ''' </summary>
    Private Sub SaveToolStripButton_Click(sender As Object, e As System.EventArgs) Handles SaveToolStripButton.Click

        Dim garacicoutas As Integer = Nothing
        Dim interes As Decimal = Nothing

        Try

            If progLoaded Then
                If prestamoComenzado And Not IsNothing(PTent.aContract) Then

                    curContract.curDesembolsoTrans = txtDesembolsoTrans.Text

                    ' An exception from this check reaches the outer Catch, which suspends the
                    ' loan before anything is recorded.
                    PTent.oPlanControl.checkMaxLoans()

                    PTent.oLoans.isRegularLoan = True
                    NuevoPrestamoButton.Enabled = False
                    SaveToolStripButton.Enabled = False
                    SuspenderToolStripButton.Enabled = False

                    If txtCuotas.Text <> Nothing And txtIntereses.Text <> Nothing Then
                        garacicoutas = curConf.toDigits(txtCuotas.Text)
                        If garacicoutas > 0 And Decimal.TryParse(oConfig.toDecimal(txtIntereses.Text), interes) Then

                            txtCuotas.Text = garacicoutas

                            calculateTerms(PTent.oLoans.oLoans, txtMontoAprobado.Text, txtCostoDeCierre.Text, txtIntereses.Text, reTerm, txtTermino.Text, txtCuotas.Text, txtGraciaMoratoriaCuota.Text, txtMontoPrestamo.Text, txtPagos.Text, txtMontoTotal.Text, txtGraciaMoratoria.Text, txtMontoMesMoratorio.Text, txtPorcentageMoratorio.Text, txtMontoCuotaMoratoria.Text)

                            distributeCuotasNuevas()
                        End If
                    End If

                    ' The record, revise and edit routines below work through PTent.aContract, so
                    ' it must reference curContract before they run.
                    PTent.aContract = curContract

                    ' If the management type matches none of the three branches, nothing is
                    ' persisted, yet the buttons stay disabled as they would after a save.
                    If curTipoDeGestion = tipoDeGestion.PrestamoNuevo Then
                        PTent.oLoans.recordPrestamo()
                    ElseIf curTipoDeGestion = tipoDeGestion.RevisionDePrestamo Then
                        PTent.oLoans.revisarPrestamo()
                    ElseIf curTipoDeGestion = tipoDeGestion.EdiciónDePrestamo Then
                        PTent.oLoans.editarPrestamo()
                    End If

                    lnkSeguros.Enabled = False

                    Try
                        ' Stores the entered rate, with any "%" removed, as the default for later
                        ' loans. A conversion failure is swallowed here, so it never reaches the
                        ' outer Catch that would suspend the loan.
                        oConfig.InteresPredeterminado = CDec(oConfig.toDecimal(txtIntereses.Text.Replace("%", "")))
                    Catch ex As Exception

                    End Try

                Else
                    debugg.handleMessage("Debe darle a comenzar nuevo Préstamo y llenar las casillas principales antes de procesar un Préstamo.")
                End If
            End If
        Catch ex As Exception
            suspenderPrestamo()
            debugLog(ex)
        Finally
            NuevoPrestamoButton.Enabled = True
        End Try
    End Sub

    Private Sub CalcularToolStripBtn_Click(sender As Object, e As System.EventArgs) Handles CalcularToolStripBtn.Click
        Try
            ' Launches the calculator from the program directory. If the executable is missing,
            ' Shell throws, and the error is only logged.
            Shell(curConf.PresTentDir & "\PresCalc.exe", AppWinStyle.NormalFocus)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Prompts for the code of the earlier loan and stores it as PrestamoRelacionado. The second
    ''' MaxLength assignment wins, so the code is capped at 20 characters. Exit Sub on cancel still
    ''' runs Finally, so the dialog is destroyed on every path.
    ''' </summary>
    Public Sub registrarPrestamoAnterior()
        Dim oMin As New frmInput
        Try
            oMin.txtMonto.MaxLength = 31
            oMin.lblMonto.Text = "Código"
            oMin.Owner = PTent
            oMin.txtMonto.MaxLength = 20
            oMin.ShowDialog()

            If oMin.operacioCancelada Then
                debugg.handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If
            PTent.aContract.PrestamoRow.PrestamoRelacionado = oMin.txtMonto.Text
        Catch ex As Exception
            debugLog(ex)
        Finally
            Try
                oMin.destroy()
            Catch ex As Exception

            End Try
        End Try
    End Sub

    Private Sub cbxModoDePrestamo_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbxModoDePrestamo.SelectedIndexChanged
        Try
            If progLoaded Then
                If prestamoComenzado Then
                    ' Stores SelectedIndex directly as the mode, so the order of the combo items
                    ' must match the modoDePrestamo values.
                    PTent.aContract.PrestamoRow.modoDePrestamo = cbxModoDePrestamo.SelectedIndex
                    ' Refinancing, renegotiation and change each derive from a previous loan. They
                    ' ask for that loan's code and then refresh the displayed loan ID.
                    If cbxModoDePrestamo.SelectedIndex = modoDePrestamo.Refinanciamiento Or cbxModoDePrestamo.SelectedIndex = modoDePrestamo.Renegociación Or cbxModoDePrestamo.SelectedIndex = modoDePrestamo.Cambio Then
                        registrarPrestamoAnterior()
                        updatePrestamoIDDisplay(PTent, TerminosBox.Text, cbxModoDePrestamo.SelectedIndex)
                    End If
                Else
                    debugg.handleMessage("Debe comenzar un nuevo Préstamo para calcular Préstamos con estas casillas.")
                End If
            End If
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    Private Sub lblInteres_MouseHover(sender As Object, e As System.EventArgs)
        Try
            ' Together with MouseLeave, it gives the interest label a blue hover highlight that
            ' reverts to black.
            lblInteres.ForeColor = Color.Blue
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    Private Sub lblInteres_MouseLeave(sender As Object, e As System.EventArgs)
        Try
            lblInteres.ForeColor = Color.Black
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    Private Sub ContextMenuPrestamos_Closed(sender As Object, e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles ContextMenuPrestamos.Closed
        Try
            ' The open flag is tracked for the menu, and the description tooltip is hidden on both
            ' opening and closing.
            isPrestamosMenuShown = False
            PTent.descriptionTip.Hide(PTent)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    Private Sub ContextMenuPrestamos_Opened(sender As Object, e As System.EventArgs) Handles ContextMenuPrestamos.Opened
        Try
            isPrestamosMenuShown = True
            PTent.descriptionTip.Hide(PTent)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    Private Sub ListCuotas_ColumnWidthChanged(sender As Object, e As System.Windows.Forms.ColumnWidthChangedEventArgs) Handles ListCuotas.ColumnWidthChanged
        Try
            If progLoaded Then
                ' Column widths are persisted to the configuration only after loading finishes, so
                ' the initial layout does not overwrite saved widths.
                curConf.listCuotaNumero = listCuotaNumero.Width
                curConf.listCuotaMonto = listCuotaMonto.Width
                curConf.listCuotaVence = listCuotaVence.Width
                curConf.listCuotaMoras = listCuotaMoras.Width
                curConf.listCuotaSaldada = listCuotaSaldada.Width
                curConf.listRecibo = listRecibo.Width
                curConf.listCuotaSeguro = listCuotaSeguro.Width
                curConf.listCuotaTotal = listCuotaTotal.Width

                ' The optional columns are saved only when visible. A zero width keeps the
                ' previously remembered value, and the impuesto and cobrado columns are stored
                ' under the descuento and abonado settings.
                If listCuotaImpuesto.Width > 0 Then curConf.listCuotaDescuento = listCuotaImpuesto.Width
                If listCuotaPrincipal.Width > 0 Then curConf.listCuotaPrincipal = listCuotaPrincipal.Width
                If listCuotaIntereses.Width > 0 Then curConf.listCuotaIntereses = listCuotaIntereses.Width
                If listCuotaCobrado.Width > 0 Then curConf.listCuotaAbonado = listCuotaCobrado.Width
            End If
            ' Runs even during loading, so the list repaints whenever any column is resized.
            ListCuotas.Refresh()
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

End Class
