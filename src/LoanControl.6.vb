' Handles the loan-list context menu and its toolstrip combo boxes. The handlers cover the current
' balance by branch, embargo confirmation, legal costs and legal documents, loan-list filters by
' amount or state, moving loans to another manager, and refilling the portfolio ("cartera") combo
' boxes. Most handlers read the loan ID from ListPrestamos.FocusedItem.Text, prompt with frmInput
' or frmCalendar positioned at PTent.getcurPoint, and then call PTent.oLoans or downloadPrestamos.
' Shared state links some of them: curPrestamoRow is reloaded from curPrestamosTable before
' document calls, reasignarMenuClicked must be set by a click or drop-down before DropDownClosed
' acts, and updatingBoxes is set by updateCarterasBox and cleared by the Add group box.
Imports CoreDB
Imports loanBase
Imports coreTypes
Imports CoreBase
Imports CoreDB.referenciasDS
Imports ProBase
Imports CoreDB.prestamosDS
Imports Debug

Partial Public Class LoanControl
    Inherits coreCredits
    '---------------

    Private Sub CorrienteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SucursalCorrienteToolStripMenuItem.Click
        ' The input form is created before the Try, so the Finally block always has an instance to
        ' destroy, even after a cancel or an exception.
        Dim ointText As New frmInput
        Dim oeventText As String = Nothing

        Try
            ' There are three outcomes. Authorized users type any branch. Directors without that
            ' authorization are limited to their own office. Everyone else is refused before any
            ' balance is computed.
            If PTent.oLoans.estaAutorizado(coreTypes.Funciones.balance_corriente, PTent.oConfig.curEmpleadoCargo) Then
                ointText.Top = PTent.getcurPoint.Y
                ointText.Left = PTent.getcurPoint.X
                ointText.lblMonto.Text = "Sucursal"
                ointText.ShowDialog()

                If ointText.operacioCancelada Then
                    Debug.handleMessage("La operación ha sido cancelada.")
                    Exit Sub
                End If

                oeventText = ointText.txtMonto.Text
            ElseIf PTent.oConfig.curEmpleadoCargo = RecursoRol.Director Then
                ' Directors skip the prompt: their office is taken from their own employee row,
                ' keyed by the current employee ID.
                oeventText = PTent.oLoans.retrieveEmpleadoRow(PTent.oConfig.curEmpleadoID).OficinaID
            Else
                Debug.handleMessage("No está autorizado para utilizar esta función")
                Exit Sub
            End If
            ' oeventText is either the typed branch text or the director's OficinaID. It is passed
            ' unchanged with False as the first argument.
            PTent.balanceCorriente(False, oeventText)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        Finally
            ' Errors while destroying the prompt are swallowed, so cleanup cannot replace or hide
            ' the outcome already handled above.
            Try
                ointText.destroy()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub ConfirmarEmbargoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConfirmarEmbargoToolStripMenuItem.Click
        'This will merely be the indication that the lawyer has taken custody of the merchandise. The item will be purchased eventually and payment will take place at that point or the item will be
        'Reposeed again.
        Try
            ' Only the focused loan's ID string is passed. With no focused item, FocusedItem is
            ' Nothing, and the resulting exception is caught and logged.
            PTent.updateStatus(ListPrestamos.FocusedItem.Text)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Two prompts run in sequence, an execution date and then a cost. The embargo is recorded only
    ''' if neither is cancelled.
    ''' </summary>
    Private Sub oldEmbargoConfirmation()
        Try
            ' The Using block disposes the calendar on every exit path, including the early Exit
            ' Sub on cancel.
            Using ointDate As New frmCalendar(PTent.oConfig, PTent.oLoans.currentTime)
            Dim eventDate As Date = Nothing
            Dim ointText As New frmInput

            ointDate.Top = PTent.getcurPoint.Y
            ointDate.Left = PTent.getcurPoint.X
            ' The calendar caption is placed on the shared config before the dialog opens and
            ' cleared once a date has been taken.
            PTent.oConfig.calendarTopText = "Ejecutado: "
            ointDate.ShowDialog()

            If ointDate.operacionCancelada Then
                Debug.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If

            ' If no date was picked, eventDate keeps Date's default value and is passed on like
            ' that.
            If PTent.oConfig.selectedaDate Then
                eventDate = PTent.oConfig.selectedDate
            End If

            PTent.oConfig.calendarTopText = ""

            ointText.Top = PTent.getcurPoint.Y
            ointText.Left = PTent.getcurPoint.X
            ointText.lblMonto.Text = "Costo"

            ointText.ShowDialog()

            If ointText.operacioCancelada Then
                Debug.handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If

            ' The current row is reloaded from the focused item just before the call, so the row
            ' matches the list selection at confirmation time.
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)

            ' CDec throws on non-numeric or empty text. The outer Catch logs that, and no embargo
            ' is recorded.
            PTent.oLoans.confirmarEmbargo(curPrestamoRow, eventDate, CDec(ointText.txtMonto.Text), PTent.oConfig.curEmpleadoID)
            End Using
        Catch ex As Exception
            Debug.debugLog(ex, Config.curConf.displayMessages, Nothing)
        Finally
            Try

            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The loan details are requested by the focused loan's ID string, not by a table row.
    ''' </summary>
    Private Sub DescripciónDePréstamoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DescripciónDePréstamoToolStripMenuItem.Click
        Try
            PTent.oLoans.detallesDePrestamo(ListPrestamos.FocusedItem.Text)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same date-then-cost sequence as the embargo flow, but the result is recorded as a legal
    ''' cost. Both forms start as Nothing so the Finally block can release only the ones actually
    ''' created.
    ''' </summary>
    Private Sub RegisraciónDeActoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegisraciónDeActoToolStripMenuItem.Click
        Dim ointDate As frmCalendar = Nothing
        Dim ointText As frmInput = Nothing
        Try
            ointDate = New frmCalendar(PTent.oConfig, PTent.oLoans.currentTime)
            Dim eventDate As Date = Nothing
            ointText = New frmInput

            ointDate.Top = PTent.getcurPoint.Y
            ointDate.Left = PTent.getcurPoint.X
            PTent.oConfig.calendarTopText = "Ejecutado: "
            ointDate.ShowDialog()

            If ointDate.operacionCancelada Then
                Debug.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If

            ' eventDate is replaced only when the shared config reports a selected date. Otherwise
            ' Date's default value goes to costosLegales.
            If PTent.oConfig.selectedaDate Then
                eventDate = PTent.oConfig.selectedDate
            End If

            PTent.oConfig.calendarTopText = ""

            ointText.Top = PTent.getcurPoint.Y
            ointText.Left = PTent.getcurPoint.X
            ointText.lblMonto.Text = "Costo"

            ointText.ShowDialog()

            If ointText.operacioCancelada Then
                Debug.handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If

            ' A non-numeric cost makes CDec throw before costosLegales runs, so nothing is
            ' recorded. The loan is identified by ID string, with CostosLegales as the set-aside
            ' criterion.
            PTent.oLoans.costosLegales(ListPrestamos.FocusedItem.Text, CDec(ointText.txtMonto.Text), eventDate, criterioDeApartacion.CostosLegales)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        Finally
            Try
                ' Each form is checked separately, because an exception during construction can
                ' leave either one still Nothing.
                If ointText IsNot Nothing Then ointText.destroy()
                If ointDate IsNot Nothing Then ointDate.Dispose()
            Catch ex As Exception
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Each "mayor/menor" menu item only selects an apartaciones threshold kind. apartarMonto does
    ''' the amount prompt and the list reload.
    ''' </summary>
    Private Sub MayorDeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MayorDeToolStripMenuItem.Click
        Try
            apartarMonto(apartaciones.CostoLegal_mayor)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' This filter needs no amount, so Nothing replaces the threshold text. The remaining arguments
    ''' match the other downloadPrestamos calls.
    ''' </summary>
    Private Sub ConGaranteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConGaranteToolStripMenuItem.Click
        Try
            downloadPrestamos(Nothing, apartaciones.conGarante, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub MenorDeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MenorDeToolStripMenuItem.Click
        Try
            apartarMonto(apartaciones.porIncobrables_menor)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub MenorDeToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles MenorDeToolStripMenuItem1.Click
        Try
            apartarMonto(apartaciones.pendientesDeCobro_menor)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub MayorDeToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles MayorDeToolStripMenuItem1.Click
        Try
            apartarMonto(apartaciones.pendientesDeCobro_mayor)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub MenorDeToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles MenorDeToolStripMenuItem2.Click
        Try
            apartarMonto(apartaciones.pendientesDeGarantia_menor)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub MayorDeToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles MayorDeToolStripMenuItem2.Click
        Try
            apartarMonto(apartaciones.pendientesDeGarantia_mayor)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Shared amount prompt for the threshold filters. The typed text goes to downloadPrestamos as
    ''' a string, with no numeric conversion here.
    ''' </summary>
    Private Sub apartarMonto(apartadoPor As coreTypes.apartaciones)
        Dim ointText As New frmInput
        Try
            ointText.Top = PTent.getcurPoint.Y
            ointText.Left = PTent.getcurPoint.X
            ointText.lblMonto.Text = "Monto"
            ointText.ShowDialog()

            ' On cancel, the list is not reloaded. The Finally block still destroys the prompt.
            If ointText.operacioCancelada Then
                Debug.handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If

            downloadPrestamos(ointText.txtMonto.Text, apartadoPor, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        Finally
            ointText.destroy()
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as apartarMonto, but the caller supplies the prompt label, so one routine can ask
    ''' for values other than an amount.
    ''' </summary>
    Private Sub apartarPor(apartadoPor As coreTypes.apartaciones, apartarLabel As String)
        Dim ointText As New frmInput
        Try
            ointText.Top = PTent.getcurPoint.Y
            ointText.Left = PTent.getcurPoint.X
            ointText.lblMonto.Text = apartarLabel
            ointText.ShowDialog()

            If ointText.operacioCancelada Then
                Debug.handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If

            downloadPrestamos(ointText.txtMonto.Text, apartadoPor, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        Finally
            ointText.destroy()
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the list with the porCobrar criterion and no threshold value.
    ''' </summary>
    Private Sub SinPagarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SinPagarToolStripMenuItem.Click
        Try
            downloadPrestamos(Nothing, apartaciones.porCobrar, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The legal-cost form receives the focused loan's row and is owned by PTent.
    ''' </summary>
    Private Sub CostoLegalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CostoLegalToolStripMenuItem.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)

            Dim ofrmCostos As Form = New frmCostosLegales(PTent, curPrestamoRow)
            ofrmCostos.Owner = PTent
            ofrmCostos.ShowDialog()
            ' ShowDialog blocks, so balances are recomputed only after the cost form closes, using
            ' the row looked up again by the focused ID and the loans object's current time.
            PTent.oLoans.ActualizarPrestamoBalances(curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text), PTent.oLoans.currentTime, Nothing, False)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub FijaciónDeEdictoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FijaciónDeEdictoToolStripMenuItem.Click
        Try
            ' The edict form is built from the loan ID string. curPrestamoRow is refreshed to the
            ' same loan before the document is selected, because that selectDoc call carries no
            ' loan ID.
            Dim ofrmEdicto As New frmEdicto(PTent, ListPrestamos.FocusedItem.Text)
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)

            ofrmEdicto.Owner = PTent
            ofrmEdicto.ShowDialog()

            ' The document is chosen only after the modal form closes, with Nothing and 0D as the
            ' remaining arguments.
            PTent.oLoans.selectDoc(coreTypes.tipoDeDocumento.fijacionDeEdicto, Nothing, 0D)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub VentaPorSubastaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VentaPorSubastaToolStripMenuItem.Click
        Try
            ' The auction flow mirrors the edict flow: build the form from the ID, refresh
            ' curPrestamoRow, show it modally, then select the auction document.
            Dim ofrmSubasta As New frmSubasta(PTent, ListPrestamos.FocusedItem.Text)
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)

            ofrmSubasta.Owner = PTent
            ofrmSubasta.ShowDialog()

            PTent.oLoans.selectDoc(coreTypes.tipoDeDocumento.subasta, Nothing, 0D)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub SolicitudDeFurezaPúblicaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SolicitudDeFurezaPúblicaToolStripMenuItem.Click
        Try
            ' The public-force request follows the same pattern as the edict and auction handlers,
            ' ending with the fuerzaPublica document type.
            Dim ofrmFuerzaPublica As New frmFuerzaPublica(PTent, ListPrestamos.FocusedItem.Text)
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)

            ofrmFuerzaPublica.Owner = PTent
            ofrmFuerzaPublica.ShowDialog()

            PTent.oLoans.selectDoc(coreTypes.tipoDeDocumento.fuerzaPublica, Nothing, 0D)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub EnFijaciónDeEdictoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnFijaciónDeEdictoToolStripMenuItem.Click
        Try
            ' With the porEstado criterion, the first argument is a loan state instead of an
            ' amount, so the list shows loans in edict.
            downloadPrestamos(coreTypes.estadoDePrestamo.enEdicto, coreTypes.apartaciones.porEstado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub EnSubastaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnSubastaToolStripMenuItem.Click
        Try
            ' Same state filter as above, selecting loans in auction.
            downloadPrestamos(coreTypes.estadoDePrestamo.enSubasta, coreTypes.apartaciones.porEstado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Both the click and the drop-down opening arm the flag. DropDownClosed ignores any close that
    ''' was not preceded by one of them.
    ''' </summary>
    Private Sub ReasignarEncargadosToolStrip_Click(sender As Object, e As EventArgs) Handles ReasignarEncargadosToolStrip.Click, ReasignarEncargadosToolStrip.DropDown
        reasignarMenuClicked = True
    End Sub


    ''' <summary>
    ''' Reassignment runs when the manager combo's drop-down closes, not when its selection changes.
    ''' It needs the program loaded, the flag armed, and no list fill in progress.
    ''' </summary>
    Private Sub ReasignarEncargadosToolStrip_DropDownClosed(sender As Object, e As EventArgs) Handles ReasignarEncargadosToolStrip.DropDownClosed
        Dim displayedPrestamos As New CoreDB.prestamosDS.spPrestamosDataTable
        Dim fListItem As ListViewItem = Nothing
        Dim codString As String = Nothing
        Dim oPrestamosRow As CoreDB.prestamosDS.spPrestamosRow = Nothing
        Dim doneCount As Integer = 0
        Try
            If progLoaded = True And reasignarMenuClicked = True And fillingLoanList = False Then


                ' Every selected list item, not just the focused one, is reassigned to the
                ' employee and office of the chosen combo item.
                For Each fListItem In Me.ListPrestamos.SelectedItems
                    oPrestamosRow = displayedPrestamos.NewspPrestamosRow
                    ' Copying ItemArray into a new row of a separate table leaves the
                    ' curPrestamosTable row untouched. The copy is edited and persisted instead.
                    oPrestamosRow.ItemArray = curPrestamosTable.FindByPrestamoID(fListItem.Text).ItemArray

                    ' The combo item's EmpleadoID and OficinaID are read by late binding. Both the
                    ' director and the office change together.
                    oPrestamosRow.DirectorID = ReasignarEncargadosToolStrip.ComboBox.SelectedItem.EmpleadoID
                    oPrestamosRow.OficinaID = ReasignarEncargadosToolStrip.ComboBox.SelectedItem.OficinaID
                    PTent.oLoans.actualizarPrestamo(oPrestamosRow)

                    ' Each updated copy is collected, so only the reassigned loans are passed to
                    ' updatePrestamoList afterwards.
                    displayedPrestamos.AddspPrestamosRow(oPrestamosRow)
                    displayedPrestamos.AcceptChanges()
                    ' The count sets the message number: with three selected loans the text begins
                    ' "3 Préstamos han sido trasferidos", followed by the chosen item's ToString.
                    doneCount += 1
                Next

                updatePrestamoList(displayedPrestamos)
                codString = doneCount & " Préstamos han sido trasferidos satisfactoriamente a cargo de " & ReasignarEncargadosToolStrip.ComboBox.SelectedItem.ToString & " como encargado de administración."
                Debug.handleMessage(codString)
                PTent.statusText.Text = codString
            End If
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        Finally
            ' The flag is cleared even after a failure, so every later reassignment needs a fresh
            ' click or drop-down.
            reasignarMenuClicked = False
        End Try
    End Sub

    ''' <summary>
    ''' Changing the selection alone does nothing. The reassignment waits for the drop-down to
    ''' close.
    ''' </summary>
    Private Sub ReasignarEncargadosToolStrip_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ReasignarEncargadosToolStrip.SelectedIndexChanged

    End Sub

    Private Sub DescripciónMoratoriaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DescripciónMoratoriaToolStripMenuItem.Click
        Try
            ' curPrestamoRow is set to the focused loan before the arrears description document is
            ' selected.
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            PTent.oLoans.selectDoc(tipoDeDocumento.descripcionMoratoria, Nothing, 0D)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Fills eleven combo boxes, here and on PTent and its client view, from the same carteraBox
    ''' array. With an empty array, nothing is touched. With reloadBoxes False, ten of the boxes get
    ''' their prior selection back.
    ''' </summary>
    Public Sub updateCarterasBox(Carteras As loanBase.carteraBox(), reloadBoxes As Boolean)
        Dim comboIndexes(32) As Integer
        Try
            ' updatingBoxes is left True when this method returns. Only the Add group box handler
            ' below resets it.
            updatingBoxes = True
            If Carteras.GetLength(0) > 0 Then
                ' Indices are saved before the Clear calls, which drop the current selections.
                ' Slots 0 to 9 follow a fixed order that the Else branch reads back.
                ' cbxCarteraPredeterminada gets no slot.
                comboIndexes.SetValue(ToolStripAddGrupoBox.ComboBox.SelectedIndex, 0)
                comboIndexes.SetValue(ToolStripSubtractGrupoBox.ComboBox.SelectedIndex, 1)
                comboIndexes.SetValue(PTent.ToolStriBorrarGrupoBox.ComboBox.SelectedIndex, 2)
                comboIndexes.SetValue(PTent.ToolStripRenombrarBox.ComboBox.SelectedIndex, 3)
                comboIndexes.SetValue(GruoposPrestamosToolStripBox.ComboBox.SelectedIndex, 4)
                comboIndexes.SetValue(PTent.infoCobrosComboBox.ComboBox.SelectedIndex, 5)
                comboIndexes.SetValue(PTent.SegDeCarterasComboBox.ComboBox.SelectedIndex, 6)
                comboIndexes.SetValue(PTent.infoCobrosHastaComboBox.ComboBox.SelectedIndex, 7)
                comboIndexes.SetValue(PTent.nominasCarterasComboBox.ComboBox.SelectedIndex, 8)
                comboIndexes.SetValue(PTent.SegWhatsAppToolStripComboBox.SelectedIndex, 9)

                ToolStripAddGrupoBox.ComboBox.Items.Clear()
                ToolStripSubtractGrupoBox.ComboBox.Items.Clear()
                PTent.ToolStriBorrarGrupoBox.ComboBox.Items.Clear()
                PTent.ToolStripRenombrarBox.ComboBox.Items.Clear()
                GruoposPrestamosToolStripBox.ComboBox.Items.Clear()


                PTent.infoCobrosComboBox.ComboBox.Items.Clear()
                PTent.SegDeCarterasComboBox.ComboBox.Items.Clear()
                PTent.infoCobrosHastaComboBox.ComboBox.Items.Clear()
                PTent.nominasCarterasComboBox.ComboBox.Items.Clear()
                PTent.oClientes.cbxCarteraPredeterminada.Items.Clear()
                PTent.SegWhatsAppToolStripComboBox.Items.Clear()

                ' Each box receives its own shallow clone of the array. The carteraBox objects
                ' themselves are shared.
                ToolStripAddGrupoBox.ComboBox.Items.AddRange(Carteras.Clone())
                ToolStripSubtractGrupoBox.ComboBox.Items.AddRange(Carteras.Clone())
                PTent.ToolStriBorrarGrupoBox.ComboBox.Items.AddRange(Carteras.Clone())
                PTent.ToolStripRenombrarBox.ComboBox.Items.AddRange(Carteras.Clone())
                GruoposPrestamosToolStripBox.ComboBox.Items.AddRange(Carteras.Clone())

                PTent.infoCobrosComboBox.ComboBox.Items.AddRange(Carteras.Clone())
                PTent.SegDeCarterasComboBox.ComboBox.Items.AddRange(Carteras.Clone())
                PTent.infoCobrosHastaComboBox.ComboBox.Items.AddRange(Carteras.Clone())
                PTent.nominasCarterasComboBox.ComboBox.Items.AddRange(Carteras.Clone())
                PTent.oClientes.cbxCarteraPredeterminada.Items.AddRange(Carteras.Clone())
                PTent.SegWhatsAppToolStripComboBox.Items.AddRange(Carteras.Clone())

                ' A reload selects the first item everywhere and then sets display text such as
                ' "Carteras" on most boxes.
                If reloadBoxes = True Then
                    ToolStripAddGrupoBox.ComboBox.SelectedIndex = 0
                    ToolStripSubtractGrupoBox.ComboBox.SelectedIndex = 0
                    PTent.ToolStriBorrarGrupoBox.ComboBox.SelectedIndex = 0
                    PTent.ToolStripRenombrarBox.ComboBox.SelectedIndex = 0
                    GruoposPrestamosToolStripBox.ComboBox.SelectedIndex = 0
                    PTent.infoCobrosComboBox.ComboBox.SelectedIndex = 0
                    PTent.SegDeCarterasComboBox.ComboBox.SelectedIndex = 0
                    PTent.infoCobrosHastaComboBox.ComboBox.SelectedIndex = 0
                    PTent.nominasCarterasComboBox.ComboBox.SelectedIndex = 0
                    PTent.SegWhatsAppToolStripComboBox.SelectedIndex = 0


                    ToolStripAddGrupoBox.ComboBox.Refresh()
                    ToolStripSubtractGrupoBox.ComboBox.Refresh()
                    PTent.ToolStriBorrarGrupoBox.ComboBox.Refresh()
                    PTent.ToolStripRenombrarBox.ComboBox.Refresh()
                    GruoposPrestamosToolStripBox.ComboBox.Refresh()
                    GruoposPrestamosToolStripBox.ComboBox.Text = "Carteras"

                    PTent.infoCobrosComboBox.ComboBox.Refresh()
                    PTent.infoCobrosComboBox.ComboBox.Text = "Carteras"

                    PTent.SegDeCarterasComboBox.ComboBox.Refresh()
                    PTent.SegDeCarterasComboBox.ComboBox.Text = "Carteras"

                    PTent.infoCobrosHastaComboBox.ComboBox.Refresh()
                    PTent.infoCobrosHastaComboBox.ComboBox.Text = "Carteras"

                    PTent.nominasCarterasComboBox.ComboBox.Refresh()
                    PTent.nominasCarterasComboBox.ComboBox.Text = "Carteras"

                    ' The default-portfolio box on the client view gets only caption text, never a
                    ' selected index.
                    PTent.oClientes.cbxCarteraPredeterminada.Text = "Cartera Predeterminada"
                    PTent.oClientes.cbxCarteraPredeterminada.Refresh()

                    PTent.SegWhatsAppToolStripComboBox.ComboBox.Text = "Carteras"
                    PTent.SegWhatsAppToolStripComboBox.ComboBox.Refresh()
                Else
                    ' Restoring a saved index of 2 into a list now holding two items throws. The
                    ' Catch logs it, and the boxes after that one keep their cleared selection. A
                    ' saved -1 restores "nothing selected".
                    ToolStripAddGrupoBox.ComboBox.SelectedIndex = comboIndexes.GetValue(0)
                    ToolStripSubtractGrupoBox.ComboBox.SelectedIndex = comboIndexes.GetValue(1)
                    PTent.ToolStriBorrarGrupoBox.ComboBox.SelectedIndex = comboIndexes.GetValue(2)
                    PTent.ToolStripRenombrarBox.ComboBox.SelectedIndex = comboIndexes.GetValue(3)
                    GruoposPrestamosToolStripBox.ComboBox.SelectedIndex = comboIndexes.GetValue(4)
                    PTent.infoCobrosComboBox.ComboBox.SelectedIndex = comboIndexes.GetValue(5)
                    PTent.SegDeCarterasComboBox.ComboBox.SelectedIndex = comboIndexes.GetValue(6)
                    PTent.infoCobrosHastaComboBox.ComboBox.SelectedIndex = comboIndexes.GetValue(7)
                    PTent.nominasCarterasComboBox.ComboBox.SelectedIndex = comboIndexes.GetValue(8)
                    PTent.SegWhatsAppToolStripComboBox.ComboBox.SelectedIndex = comboIndexes.GetValue(9)

                End If

                ' The loan context menu is hidden once the boxes have been refilled.
                ContextMenuPrestamos.Hide()
            End If
        Catch ex As Exception
            debugLog(ex, Config.curConf.displayMessages, Nothing)
        End Try
    End Sub

    Private Sub ToolStripAddGrupoBox_Click(sender As Object, e As EventArgs) Handles ToolStripAddGrupoBox.Click, ToolStripAddGrupoBox.DropDown
        Try
            ' Clicking or opening the Add group box ends the updating state that updateCarterasBox
            ' started.
            updatingBoxes = False
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub


End Class
