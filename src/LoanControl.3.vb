' Handles the loans tab's toolbar and list events: searching for a client's loans, picking a
' client from a list, filtering by employee, registering a cheque and reloading the current loan's
' payments. Each search path ends in downloadPrestamos, with an apartaciones value that chooses
' whether loans load centred on a client, for one specific loan, or for one employee. Every
' handler wraps its work in Try and sends exceptions to debugg.debugLog instead of letting them
' reach the form.
Imports System.Windows.Forms
Imports CoreDB.prestamosDS
Imports Config
Imports CoreBase
Imports CoreDB
Imports System.Windows.Forms.ListView
Imports coreTypes
Imports System.Data
Imports System.Data.DataTableExtensions
Imports CoreDB.AbonosDS
Imports CoreDB.AplicCreditosDS
Imports Debug
Imports CoreDB.ClientesDS
Imports DocPortes
Imports loanBase
Imports ProBase
Imports System.Drawing.Printing
Imports Documentos.AbonosRPT
Imports Documentos.DocumentosRPT
Imports Respaldos
Imports CoreDB.CobrosTAClienteTableAdapters
Imports PresTion.Config
Imports coreTech

Partial Public Class LoanControl
    Inherits coreCredits
    Private WithEvents oCobros As loanBase.Cobros

    Private Sub loadCurAbonosTable()
        Try
            ' Loads the payments with state 1 for the current loan; curPrestamoID must already be
            ' set by the caller.
            curAbonosTable = PTent.oLoans.spAbonosTA.spAbonosPrestamoIDEstadoRows(1, PTent.oLoans.curPrestamoID)
        Catch ex As Exception
            ' On failure an empty table replaces the old one, so later readers find an empty table
            ' rather than rows from a previous loan.
            curAbonosTable = New CoreDB.cobrosDS.spAbonosDataTable
            debugg.debugLog(ex, curConf.developingMachine)
        End Try

    End Sub

    ''' <summary>
    ''' When no row is passed, the loan comes from the focused list item's text used as PrestamoID;
    ''' with nothing focused the exception is caught and logged and no dialog opens.
    ''' </summary>
    Public Sub registrarCheque(Optional ByVal PrestamoRow As spPrestamosRow = Nothing)
        Dim oFrmRegCheck As frmRegCheck = Nothing
        Try
            If PrestamoRow IsNot Nothing Then
                oFrmRegCheck = New frmRegCheck(PTent, PrestamoRow)
            Else
                oFrmRegCheck = New frmRegCheck(PTent, curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text))
            End If
            With oFrmRegCheck
                .Owner = PTent
                .ShowDialog()
            End With
        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages)
        Finally
            ' The nested Try stops an error from destroy, such as when the form was never created,
            ' from escaping the Finally block.
            Try
                oFrmRegCheck.destroy()
            Catch : End Try
        End Try
    End Sub

    Private Sub allContractsToolStripB_Click(sender As Object, e As EventArgs) Handles allContractsToolStripB.Click
        Try
            readPrestamos()
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a client picker; a cancelled dialog shows a message and returns, and a chosen client
    ''' loads that client's loans.
    ''' </summary>
    Private Sub ClieteCuotasToolStripB_Click(sender As Object, e As EventArgs) Handles ClieteCuotasToolStripB.Click
        Try
            Dim itemList As New frmItemList(PTent.oLoans.coreDataCopy, oConfig, coreTypes.loadingOption.NameIDDirIdentIDLimitado)
            With itemList
                .Owner = PTent
                .ShowDialog()

                If .operacionCancelada = True Then
                    debugg.handleMessage("La operación ha sido cancelada.")
                    Return
                Else
                    ' individualID is compared with Nothing, so a default value, such as zero for
                    ' a number, means no client was picked and nothing loads.
                    If .individualID <> Nothing Then
                        downloadPrestamos(itemList.individualID, apartaciones.centeredClientePrestamos, 0, True)
                    End If
                End If
            End With
        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages)
        End Try

    End Sub

    Private Sub ListPrestamos_ItemMouseHover(sender As Object, e As ListViewItemMouseHoverEventArgs) Handles ListPrestamos.ItemMouseHover
        Try
            ' Hover events that arrive before the program finishes loading are ignored, so
            ' FloadingButtons only runs against a loaded form.
            If progLoaded = True Then
                FloadingButtons()
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    Private Sub ListPrestamos_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListPrestamos.ItemSelectionChanged
        Try
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    Private Sub buscarPrestamoToolStrip_Click(sender As Object, e As EventArgs) Handles buscarPrestamoToolStrip.Click
        Try
            buscarPrestamo()
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    Private Sub buscarPrestamo()
        Try

            ' Writes the chosen search field and text to the debug output; the flags passed limit
            ' this to the developing machine.
            debugg.handleMessage("busquedaComboBox.ComboBox.SelectedItem " & busquedaComboBox.ComboBox.SelectedItem.ToString & " txtBuscadoToolStrip.Text " & txtBuscadoToolStrip.Text, curConf.developingMachine, curConf.developingMachine)
            Dim LookResults() As Object = {}
            If txtBuscadoToolStrip.Text <> Nothing Then

                ' Clients and loans are counted before searching, so each empty case gets its own
                ' guiding message instead of an empty result.
                If PTent.oLoans.spClientesTA.spClientesCount > 0 Then
                    Dim curClienteRow As spClientesRow = Nothing
                    If PTent.oLoans.spPrestamosTA.spPrestamosCount > 0 Then

                        ' Items at or below IDIndicesLimit are identity-format entries, so their
                        ' IDFormatID is passed with True; later items are passed as their text
                        ' with False.
                        If busquedaComboBox.ComboBox.SelectedIndex <= IDIndicesLimit Then
                            LookResults = PTent.oLoans.buscarCliente(busquedaComboBox.ComboBox.SelectedItem.IDFormatRow.IDFormatID, txtBuscadoToolStrip.Text, True)
                        Else
                            LookResults = PTent.oLoans.buscarCliente(busquedaComboBox.ComboBox.SelectedItem.ToString, txtBuscadoToolStrip.Text, False)
                        End If

                        ' Element 0 of the result is a code and element 1 the data: 1 means a
                        ' single client row, -1 a ready loans table, more than 1 a table of
                        ' matching clients, and anything else means no match.
                        If Integer.Parse(LookResults.GetValue(0).ToString) = 1 Then
                            curClienteRow = LookResults.GetValue(1)
                            downloadPrestamos(curClienteRow.ClienteID, apartaciones.centeredClientePrestamos, 0, True)
                        ElseIf Integer.Parse(LookResults.GetValue(0).ToString) = -1 Then
                            ' The returned loans table becomes curPrestamosTable before
                            ' downloadPrestamos runs, because specificPrestamo mode gets no client
                            ' ID and works from that table.
                            curPrestamosTable = LookResults.GetValue(1)
                            downloadPrestamos(Nothing, apartaciones.specificPrestamo, 0, True)

                        ElseIf Integer.Parse(LookResults.GetValue(0).ToString) > 1 Then
                            Dim itemList As New frmItemList(PTent.oLoans.coreDataCopy, oConfig, coreTypes.loadingOption.NameIDDirIdentIDLimitado)
                            With itemList
                                .Owner = PTent
                                ' loadTableItems is set to False so the picker shows only the
                                ' matching clients handed to it rather than loading its own list.
                                .loadTableItems = False
                                .curClienteTable = LookResults.GetValue(1)
                                .ShowDialog()
                                ' Loans load only when the user actually selected a client;
                                ' closing the picker leaves the current list as it is.
                                If .SelectedItem = True Then
                                    downloadPrestamos(itemList.curClienteRow.ClienteID, apartaciones.centeredClientePrestamos, 0, True)
                                End If
                            End With
                        Else
                            debugg.handleMessage("No se encontró el parámetro que busca.")
                        End If
                    Else
                        debugg.handleMessage("No existen Préstamos.  Para gestionar un Préstamo haga clic en la pestaña Gestionar Préstamo en la parte izquierda de abajo en " & curConf.curPresTentType.ToString)
                    End If
                Else
                    debugg.handleMessage("No existen " & curConf.curConsumidores.ToLower & ".  Para agregar un " & curConf.curConsumidores.ToLower & " haga clic en la pestaña " & curConf.curConsumidores.ToLower & " en la parte de arriba de " & curConf.curPresTentType.ToString)
                End If


            Else
                debugg.handleMessage("Debe entrar parámetro de búsqueda.")
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    Private Sub txtContratoToolStrip_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBuscadoToolStrip.KeyDown
        Try
            ' Pressing Enter in the search box runs the same search as the toolbar button.
            If e.KeyCode = Keys.Enter Then
                buscarPrestamo()
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub

    Private Sub cbxRepPrestamosToolStrip_DropDownClosed(sender As Object, e As EventArgs) Handles cbxRepPrestamosToolStrip.DropDownClosed
        Try
            If progLoaded = True Then
                ' The chosen employee becomes the current one; unless its cargo is 250, that
                ' employee's loans are loaded in RepPrestamoPrestamos mode.
                PTent.curEmpleadoRow = cbxRepPrestamosToolStrip.ComboBox.SelectedItem
                If PTent.curEmpleadoRow.cargo <> 250 Then
                    downloadPrestamos(PTent.curEmpleadoRow.empleadoRow.EmpleadoID, apartaciones.RepPrestamoPrestamos, 0, True)
                End If
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub


    Private Sub TabPrestamo_MouseEnter(sender As Object, e As EventArgs) Handles TabPrestamos.MouseEnter
        Try
            ' Leaving the pointer over the loans tab hides the description tip and the annotations
            ' and collections buttons.
            PTent.descriptionTip.Hide(PTent)
            cmdAnotaciones.Visible = False
            cmdCobros.Visible = False
        Catch ex As Exception
            debugg.debugLog(ex, True)
        End Try
    End Sub
End Class
