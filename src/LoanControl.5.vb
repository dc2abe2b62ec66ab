' Keeps a local loan table (curPrestamosTable) and the ListPrestamos view in step, and handles the
' menu items that act on, reassign or filter loans. Rows are matched to list items by comparing
' each item's Text with the row's PrestamoID, so the two must stay aligned. addPrestamoToList
' either adds a copied row and a list item, or hands an existing ID to updatePrestamoList. The
' updatePrestamoList overloads overwrite a held row when its Etapa is 1, 4, 5, 8 or 9, and
' otherwise drop both the row and its list item. Most menu handlers read the focused item's ID,
' look its row up in curPrestamosTable, and pass a value with an apartaciones selector to
' downloadPrestamos.
Imports CoreDB
Imports CoreDB.prestamosDS
Imports coreTypes
Imports Config
Imports Debug.debugg
Imports CoreBase

Partial Public Class LoanControl
    Inherits CoreBase.coreCredits

    ''' <summary>
    ''' Adds a new loan to the local table and the list, or refreshes it if its ID is already held.
    ''' The shared field curPrestamoRow, not a local, ends up pointing at the added row.
    ''' </summary>
    Public Sub addPrestamoToList(toPrestamoRow As prestamosDS.spPrestamosRow)
        Try
            If IsNothing(curPrestamosTable.FindByPrestamoID(toPrestamoRow.PrestamoID)) Then
                ' A fresh row of this table gets the incoming values through ItemArray. A DataRow
                ' can belong to only one table, so the incoming row is not added itself.
                curPrestamoRow = curPrestamosTable.NewspPrestamosRow
                curPrestamoRow.ItemArray = toPrestamoRow.ItemArray
                curPrestamosTable.AddspPrestamosRow(curPrestamoRow)
                ' AcceptChanges marks the new row Unchanged, so later AcceptChanges calls do not
                ' treat it as pending.
                curPrestamosTable.AcceptChanges()
                ' The item's text is the PrestamoID, which every later lookup compares against.
                ' The second argument is the image index.
                ListPrestamos.Items.Add(curPrestamoRow.PrestamoID, 0)
                ListPrestamos.Refresh()
            Else
                ' A known ID goes through the String overload, which fetches a fresh row and
                ' applies the Etapa rule below.
                updatePrestamoList(toPrestamoRow.PrestamoID)
            End If
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Removes one loan's row and list item, rebuilds the list from what remains, and clears
    ''' ListCuotas.
    ''' </summary>
    Public Sub removeFromPrestamoList(toPrestamoRow As prestamosDS.spPrestamosRow)

        Dim oItem As ListViewItem = Nothing
        ' This local shadows the shared curPrestamoRow field, so the field is left untouched here.
        Dim curPrestamoRow As spPrestamosRow = Nothing
        ' This runs before the Try. If the ID is not held, the result is Nothing, the comparison
        ' in the loop raises, and the Catch logs it before anything is removed.
        curPrestamoRow = curPrestamosTable.FindByPrestamoID(toPrestamoRow.PrestamoID)
        Dim oListasprestamo() As ListViewItem = {}

        Try
            For Each oItem In ListPrestamos.Items
                If oItem.Text = curPrestamoRow.PrestamoID Then
                    curPrestamosTable.RemovespPrestamosRow(curPrestamoRow)
                    Me.ListPrestamos.Items.RemoveAt(oItem.Index)

                    ' Leaving the loop right after RemoveAt keeps the For Each from moving on over
                    ' a collection it has just changed.
                    Exit For
                End If
            Next
            curPrestamosTable.AcceptChanges()
            ' The remaining items are snapshotted into an array and re-added after Clear. With no
            ' items left, ReDim to -1 gives an empty array, so CopyTo and AddRange do nothing.
            ReDim oListasprestamo(ListPrestamos.Items.Count - 1)
            ListPrestamos.Items.CopyTo(oListasprestamo, 0)
            ListPrestamos.Items.Clear()
            ListPrestamos.Items.AddRange(oListasprestamo)
            ListCuotas.Items.Clear()

        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Brings the local copy of a loan up to date from a given row. The loan is imported first if
    ''' it is missing, so there is always a local row to work on.
    ''' </summary>
    Public Sub updatePrestamoList(toPrestamoRow As prestamosDS.spPrestamosRow)

        Dim oItem As ListViewItem = Nothing
        Dim curPrestamoRow As spPrestamosRow = Nothing
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(toPrestamoRow.PrestamoID)
            If IsNothing(curPrestamoRow) Then
                ' ImportRow copies the row into this table with its values and row state, so the
                ' caller's row stays in its own table.
                curPrestamosTable.ImportRow(toPrestamoRow)
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(toPrestamoRow.PrestamoID)
            End If
            ' Or does not short-circuit, so every comparison is evaluated. For example, Etapa 8
            ' copies the new values onto the local row, while Etapa 2 takes the else branch.
            If toPrestamoRow.Etapa = 1 Or toPrestamoRow.Etapa = 8 Or toPrestamoRow.Etapa = 9 Or toPrestamoRow.Etapa = 4 Or toPrestamoRow.Etapa = 5 Then
                ' updates loans that don't need far updating... As directly from the inputsform
                curPrestamoRow.ItemArray = toPrestamoRow.ItemArray
            Else

                ' The row is removed only when a list item with its ID is found. If the ID is not
                ' in the list, the row, possibly just imported, stays in the table.
                If Not IsNothing(ListPrestamos) Then
                    For Each oItem In Me.ListPrestamos.Items
                        If oItem.Text = curPrestamoRow.PrestamoID Then
                            curPrestamosTable.RemovespPrestamosRow(curPrestamoRow)
                            Me.ListPrestamos.Items.RemoveAt(oItem.Index)
                            Exit For
                        End If
                    Next
                End If

            End If
            ' Commits the overwrite or removal so the table holds no pending changes.
            curPrestamosTable.AcceptChanges()
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Refreshes a loan by its ID, always reading its current row through
    ''' PTent.oLoans.retrievePrestamoRow, then applies the same Etapa rule as the row overload to
    ''' that fetched row.
    ''' </summary>
    Public Sub updatePrestamoList(toPrestamoID As String)
        Dim dRow As spPrestamosRow = Nothing
        Dim oItem As ListViewItem = Nothing
        Dim curPrestamoRow As spPrestamosRow = Nothing
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(toPrestamoID)
            If Not IsNothing(curPrestamoRow) Then
                ' dRow is still Nothing here, so a loan that is already held is also refetched.
                ' Because it was just found, the inner check skips ImportRow and only the values
                ' are refreshed below.
                If IsNothing(dRow) Then
                    dRow = PTent.oLoans.retrievePrestamoRow(toPrestamoID)
                    Try
                        If IsNothing(curPrestamosTable.FindByPrestamoID(toPrestamoID)) Then
                            curPrestamosTable.ImportRow(dRow)
                        End If
                    Catch ex As Exception
                        debugLog(ex, True, Nothing)
                    End Try

                    curPrestamoRow = curPrestamosTable.FindByPrestamoID(toPrestamoID)
                End If
            Else
                ' The loan is not held locally: it is fetched, imported and then looked up again,
                ' so curPrestamoRow refers to this table's copy.
                dRow = PTent.oLoans.retrievePrestamoRow(toPrestamoID)
                curPrestamosTable.ImportRow(dRow)
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(toPrestamoID)
            End If

            ' The decision uses the fetched row's Etapa, not the local copy's, so a stage change
            ' made elsewhere decides between overwrite and removal.
            If dRow.Etapa = 1 Or dRow.Etapa = 8 Or dRow.Etapa = 9 Or dRow.Etapa = 4 Or dRow.Etapa = 5 Then
                ' updates loans that don't need far updating... As directly from the inputsform
                curPrestamoRow.ItemArray = dRow.ItemArray
            Else

                If Not IsNothing(ListPrestamos) Then
                    For Each oItem In Me.ListPrestamos.Items
                        If oItem.Text = curPrestamoRow.PrestamoID Then
                            curPrestamosTable.RemovespPrestamosRow(curPrestamoRow)
                            Me.ListPrestamos.Items.RemoveAt(oItem.Index)
                            Exit For
                        End If
                    Next
                End If

            End If
            curPrestamosTable.AcceptChanges()
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the legal-warning document for the focused loan. The shared curPrestamoRow is set to
    ''' that loan before selectDoc is called.
    ''' </summary>
    Private Sub AdvertenciaLegalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AdvertenciaLegalToolStripMenuItem.Click
        Try
            ' creatingInforme is set before the work and reset here only when an exception is
            ' caught. On success it stays True after this handler returns.
            PTent.creatingInforme = True
            ' With no focused item, FocusedItem is Nothing, this line raises, and the Catch resets
            ' creatingInforme and logs.
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            PTent.oLoans.selectDoc(tipoDeDocumento.AdvertenciaLegal, Nothing, 0)
        Catch ex As Exception
            PTent.creatingInforme = False
            debugLog(ex, True, Nothing)
        End Try
    End Sub
    Private Sub ConfirmarNotificaciónToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConfirmarNotificaciónToolStripMenuItem.Click
        Try
            ' Passes the focused loan's ID to PTent.updateStatus.
            PTent.updateStatus(ListPrestamos.FocusedItem.Text)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Cancels the notification for the focused loan, then reloads the row into the shared field
    ''' and records an annotation through PTent.anotaciones with tipoDeSeguimientos.Ninguno and
    ''' False.
    ''' </summary>
    Private Sub AnularNotificaciónToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnularNotificaciónToolStripMenuItem.Click
        Try
            Dim prestamoID As String = ListPrestamos.FocusedItem.Text
            PTent.anularNotificacion(prestamoID)
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            PTent.anotaciones(curPrestamoRow, tipoDeSeguimientos.Ninguno, False)


        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub EnColeciconToolStripButton_Click(sender As Object, e As EventArgs) Handles EnColeciconToolStripButton.Click
        Try
            ' Loads the loans under apartaciones.enColeccion with no filter value.
            downloadPrestamos(Nothing, apartaciones.enColeccion, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Moves every selected loan to the employee and office chosen in the combo when its drop-down
    ''' closes. It acts only after the program has loaded, the reassign menu was clicked, and no
    ''' list fill is in progress.
    ''' </summary>
    Private Sub ReasignarToolStrip_DropDownClosed(sender As Object, e As EventArgs) Handles ReasignarToolStrip.DropDownClosed
        Dim newPrestamosTable As New prestamosDS.spPrestamosDataTable
        Dim curPrestamoli As ListViewItem = Nothing
        Dim infoMsg As String = Nothing
        Dim curPrestamoRow As prestamosDS.spPrestamosRow = Nothing
        Dim prestamosCounter As Integer = 0

        Try

            ' And evaluates both flags before AndAlso checks fillingLoanList. All three conditions
            ' must hold for anything to change.
            If progLoaded And reasignarMenuClicked AndAlso Not fillingLoanList Then


                For Each curPrestamoli In ListPrestamos.SelectedItems
                    ' Each selected loan is copied into a separate table, so the new EmpleadoID
                    ' and OficinaID are set on the copy, not on the row held in curPrestamosTable.
                    curPrestamoRow = newPrestamosTable.NewspPrestamosRow
                    curPrestamoRow.ItemArray = curPrestamosTable.FindByPrestamoID(curPrestamoli.Text).ItemArray
                    ' SelectedItem is used late-bound, so the combo's items must expose EmpleadoID
                    ' and OficinaID. With nothing selected this throws and the transfer stops.
                    curPrestamoRow.EmpleadoID = ReasignarToolStrip.ComboBox.SelectedItem.EmpleadoID
                    curPrestamoRow.OficinaID = ReasignarToolStrip.ComboBox.SelectedItem.OficinaID
                    ' Each loan is saved through PTent.oLoans.actualizarPrestamo as soon as its
                    ' copy is changed. If a later loan fails, the ones before it are already
                    ' saved, and the Catch skips the summary message.
                    PTent.oLoans.actualizarPrestamo(curPrestamoRow)
                    newPrestamosTable.AddspPrestamosRow(curPrestamoRow)
                    newPrestamosTable.AcceptChanges()
                    prestamosCounter += 1

                Next
                ' The table of reassigned copies is handed to updatePrestamoList so the list
                ' reflects the new assignments.
                updatePrestamoList(newPrestamosTable)
                ' prestamosCounter counts only loans whose save call returned. For example, with
                ' three selected it reports 3, followed by the combo item's ToString.
                infoMsg = prestamosCounter & " Préstamos han sido trasferidos satisfactoriamente a cargo de " _
                    & ReasignarToolStrip.ComboBox.SelectedItem.ToString & " como encargado de cobros."
                handleMessage(infoMsg)
                PTent.statusText.Text = infoMsg
            End If
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        Finally
            ' Clearing the flag in Finally means a later drop-down close does nothing unless the
            ' reassign menu is clicked again, even after an error.
            reasignarMenuClicked = False
        End Try

    End Sub

    Private Sub ReasignarToolStrip_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ReasignarToolStrip.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Each of the following filter handlers reads one field from the focused loan's row and
    ''' reloads the loans matching it, with 0 as the third argument and True as the fourth. Here the
    ''' client's ID is matched under apartaciones.clienteID.
    ''' </summary>
    Private Sub ClienteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClienteToolStripMenuItem.Click
        Try

            Me.downloadPrestamos(curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text).ClienteID, apartaciones.clienteID, 0, True)

        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub EstadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EstadoToolStripMenuItem.Click
        Try
            ' Filters by the focused loan's own Estado. The handlers further down pass a fixed
            ' estadoDePrestamo value instead.
            Me.downloadPrestamos(curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text).Estado, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub
    Private Sub PrestadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrestadoToolStripMenuItem.Click
        Try
            ' Filters by the focused loan's MontoAprobado under apartaciones.monto.
            Me.downloadPrestamos(curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text).MontoAprobado, apartaciones.monto, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub
    Private Sub CuotasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CuotasToolStripMenuItem.Click
        Try
            ' Filters by the focused loan's CantidadDeCuotas under apartaciones.cuotas.
            Me.downloadPrestamos(curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text).CantidadDeCuotas, apartaciones.cuotas, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try

    End Sub
    Private Sub PagosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PagosToolStripMenuItem.Click
        Try
            ' Filters by the focused loan's MontoPorPagos under apartaciones.pagos.
            Me.downloadPrestamos(curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text).MontoPorPagos, apartaciones.pagos, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try

    End Sub

    Private Sub TérminoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TérminoToolStripMenuItem.Click
        Try
            ' Filters by the focused loan's Termino under apartaciones.termino.
            Me.downloadPrestamos(curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text).Termino, apartaciones.termino, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub FrecuenciaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FrecuenciaToolStripMenuItem.Click
        Try
            ' Filters by the focused loan's FrecuenciaDePagos under apartaciones.frecuencia.
            Me.downloadPrestamos(curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text).FrecuenciaDePagos, apartaciones.frecuencia, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try

    End Sub

    Private Sub MesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MesToolStripMenuItem.Click
        Try
            ' The date is passed as text from ToLongDateString, whose format follows the current
            ' culture.
            Me.downloadPrestamos(curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text).Fecha.ToLongDateString, apartaciones.mes, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub AñoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles AñoToolStripMenuItem1.Click
        Try
            ' The loans dated in the focused loan's year, from its first to its last day.
            Dim año As Integer = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text).Fecha.Year
            ' Unlike the other filters, the third argument here carries the range end date instead
            ' of 0.
            Me.downloadPrestamos(New Date(año, 1, 1), apartaciones.fechaDeAprobación, New Date(año, 12, 31), True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub EnNotificaciónToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnNotificaciónToolStripMenuItem.Click
        Try
            ' Each remaining handler passes a fixed estadoDePrestamo value under
            ' apartaciones.estado, so the result does not depend on any focused or selected item.
            ' This one lists loans with a notification in progress.
            Me.downloadPrestamos(estadoDePrestamo.NotificaciónenCurso, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Lists loans with a warning in progress.
    ''' </summary>
    Private Sub EnAdvertenciaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnAdvertenciaToolStripMenuItem.Click
        Try
            Me.downloadPrestamos(estadoDePrestamo.AdvertenciaEnCurso, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Lists loans with a lawsuit in progress.
    ''' </summary>
    Private Sub EnDemandaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnDemandaToolStripMenuItem.Click
        Try
            Me.downloadPrestamos(estadoDePrestamo.DemandaEnCurso, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Lists loans under estadoDePrestamo.IntimacionEnCurso.
    ''' </summary>
    Private Sub EnInticaciónToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnInticaciónToolStripMenuItem.Click
        Try
            Me.downloadPrestamos(estadoDePrestamo.IntimacionEnCurso, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Lists loans under estadoDePrestamo.Notificado.
    ''' </summary>
    Private Sub NotificadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NotificadoToolStripMenuItem.Click
        Try
            Me.downloadPrestamos(estadoDePrestamo.Notificado, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Lists loans under estadoDePrestamo.Advertido.
    ''' </summary>
    Private Sub AdvertidoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AdvertidoToolStripMenuItem.Click
        Try
            Me.downloadPrestamos(estadoDePrestamo.Advertido, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Lists loans under estadoDePrestamo.Demandado.
    ''' </summary>
    Private Sub DemandadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DemandadoToolStripMenuItem.Click
        Try
            Me.downloadPrestamos(estadoDePrestamo.Demandado, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Lists loans under estadoDePrestamo.Intimado.
    ''' </summary>
    Private Sub IntimadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IntimadoToolStripMenuItem.Click
        Try
            Me.downloadPrestamos(estadoDePrestamo.Intimado, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Lists loans whose notification was cancelled.
    ''' </summary>
    Private Sub NotificaciónAnuladaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NotificaciónAnuladaToolStripMenuItem.Click
        Try
            Me.downloadPrestamos(estadoDePrestamo.NotificaciónAnulada, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub AdvertenciaAnuladaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AdvertenciaAnuladaToolStripMenuItem.Click
        Try
            Me.downloadPrestamos(estadoDePrestamo.AdvertenciaAnulada, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub DemandaAnuladaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DemandaAnuladaToolStripMenuItem.Click
        Try
            Me.downloadPrestamos(estadoDePrestamo.DemandaAnulada, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub IntimaciónAnuladaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IntimaciónAnuladaToolStripMenuItem.Click
        Try
            Me.downloadPrestamos(estadoDePrestamo.IntimaciónAnulada, apartaciones.estado, 0, True)
        Catch ex As Exception
            ' This handler passes curConf.displayMessages to debugLog where the others pass True,
            ' so the configuration decides that argument here.
            debugLog(ex, curConf.displayMessages, Nothing)
        End Try
    End Sub

    Private Sub EmitidoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmitidoToolStripMenuItem.Click
        Try
            ' The Emitido menu item filters by estadoDePrestamo.Solicitado.
            Me.downloadPrestamos(estadoDePrestamo.Solicitado, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub CumpliendoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CumpliendoToolStripMenuItem.Click
        Try
            ' Lists loans under estadoDePrestamo.Cumpliendo.
            Me.downloadPrestamos(estadoDePrestamo.Cumpliendo, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub IncumpliendoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IncumpliendoToolStripMenuItem.Click
        Try
            ' Lists loans under estadoDePrestamo.Incumpliendo.
            Me.downloadPrestamos(estadoDePrestamo.Incumpliendo, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub AtrasadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AtrasadoToolStripMenuItem.Click
        Try
            ' Lists loans under estadoDePrestamo.Atrasado.
            Me.downloadPrestamos(estadoDePrestamo.Atrasado, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub EnEmbargoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnEmbargoToolStripMenuItem.Click
        Try
            ' Lists loans with a seizure in progress.
            Me.downloadPrestamos(estadoDePrestamo.EmbargoEnCurso, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub EmbargadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmbargadoToolStripMenuItem.Click
        Try
            ' Lists loans under estadoDePrestamo.Embargado.
            Me.downloadPrestamos(estadoDePrestamo.Embargado, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub SaldadosCumpliendoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaldadosCumpliendoToolStripMenuItem.Click
        Try
            ' Starts the settled group, and each Saldados item maps to its own settled state. This
            ' one uses estadoDePrestamo.Saldado.
            Me.downloadPrestamos(estadoDePrestamo.Saldado, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub SaldadosPrematurosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaldadosPrematurosToolStripMenuItem.Click
        Try
            ' Settled early, estadoDePrestamo.SaldadoPrematuramente.
            Me.downloadPrestamos(estadoDePrestamo.SaldadoPrematuramente, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub SaldadosAtrasadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaldadosAtrasadosToolStripMenuItem.Click
        Try
            ' Settled with arrears, estadoDePrestamo.SaldoConAtrasos.
            Me.downloadPrestamos(estadoDePrestamo.SaldoConAtrasos, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub SaldadosNotificadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaldadosNotificadosToolStripMenuItem.Click
        Try
            ' Settled after notification, estadoDePrestamo.NotificadoSaldado.
            Me.downloadPrestamos(estadoDePrestamo.NotificadoSaldado, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub SaldadosAdvertidosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaldadosAdvertidosToolStripMenuItem.Click
        Try
            ' Settled after warning, estadoDePrestamo.AdvertidoSaldado.
            Me.downloadPrestamos(estadoDePrestamo.AdvertidoSaldado, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub SaldadosDemandadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaldadosDemandadosToolStripMenuItem.Click
        Try
            ' Settled after a lawsuit, estadoDePrestamo.DemandadoSaldado.
            Me.downloadPrestamos(estadoDePrestamo.DemandadoSaldado, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub SaldadosIntimadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaldadosIntimadosToolStripMenuItem.Click
        Try
            ' Settled loans under estadoDePrestamo.IntimadoSaldado, the last state in the settled
            ' group.
            Me.downloadPrestamos(estadoDePrestamo.IntimadoSaldado, apartaciones.estado, 0, True)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

End Class
