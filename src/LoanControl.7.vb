' Handlers and helpers for a loan-management control: they move the loans selected in
' ListPrestamos into and out of carteras (loan groups), load the loans of a chosen cartera, hand
' selected loans to a Gestor for collection, and fill the guarantee list and the witness and
' notary combo boxes. Most toolbar handlers turn the selected ListViewItems into a String array of
' their Text values and pass it with the current employee ID to oCartera or PTent.oLoans, then
' report the outcome in PTent.statusText. The combo-box SelectedIndexChanged handlers act only
' when progLoaded is True and updatingBoxes is False; the Click/DropDown handlers clear
' updatingBoxes so the user's next pick is processed. elegirCliente drives client selection for a
' new loan and calls suspenderPrestamo before each exception it raises itself; like fillGarantia,
' testigosLoad and notarioLoad, it logs and rethrows so the caller sees the failure.
Imports System.ComponentModel
Imports CoreBase
Imports CoreDB
Imports coreTech
Imports coreTypes
Imports DocPortes
Imports loanBase
Imports PresTion
Imports Respaldos
Imports ProBase
Imports Debug

Partial Public Class LoanControl

    Inherits CoreBase.coreCredits


    ''' <summary>
    ''' Adds every selected loan to the cartera picked in the toolbar combo; the combo's selected
    ''' item supplies both the display name and its carteraIndex.
    ''' </summary>
    Private Sub ToolStripAddGrupoBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripAddGrupoBox.SelectedIndexChanged
        Dim prestamoIndex() As String
        Dim Item As ListViewItem
        Dim itemIndex As Integer
        Dim carteraName As String
        ' Status text is chosen from result: 1 uses the focused item's number in the singular
        ' message, more than 1 gives the count (for example 4 gives "4 Préstamos han sido
        ' agregados..."), and 0 leaves the status unchanged.
        Dim result As Short 'This will be filled with the number of items added to the cartera
        Try
             carteraName = (Me.ToolStripAddGrupoBox.ComboBox.SelectedItem.ToString)

            ' Combo selection changes are ignored until the program has loaded and while
            ' updatingBoxes is True, so only a selection made after the Click/DropDown handler
            ' cleared the flag triggers an add.
            If Me.progLoaded = True And updatingBoxes = False Then

                For Each Item In Me.ListPrestamos.SelectedItems
                    ' The array grows by one slot per selected item, so after the loop its length
                    ' equals itemIndex; with no selection it stays Nothing and that is what gets
                    ' passed on.
                    ReDim Preserve prestamoIndex(itemIndex)
                    prestamoIndex.SetValue(Item.Text, itemIndex)
                    itemIndex += 1
                Next
                oCartera.addToCartera(Me.PTent.oConfig.curEmpleadoID, Me.ToolStripAddGrupoBox.ComboBox.SelectedItem.carteraIndex, prestamoIndex, carteraName, result)

                If result = 1 Then
                    PTent.statusText.Text = "El Préstamo " & Me.ListPrestamos.FocusedItem.Text & " ha sido agregado a la cartera """ & carteraName & """ satisfactoriamente."
                ElseIf result > 1 Then
                    PTent.statusText.Text = CStr(result) & " Préstamos han sido agregados a la cartera """ & carteraName & """ satisfactoriamente."
                End If
            End If

        Catch ex As Exception
            debugg.debugLog(ex)
        End Try

    End Sub


    ''' <summary>
    ''' Removes the selected loans from all carteras at once; unlike the per-cartera handlers it
    ''' needs no combo selection and is not gated by progLoaded or updatingBoxes.
    ''' </summary>
    Private Sub RetirarDeGruposToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RetirarDeGruposToolStripMenuItem.Click
        Dim prestamoIndex() As String
        Dim Item As ListViewItem
        Dim itemIndex As Integer
        Try

            For Each Item In Me.ListPrestamos.SelectedItems
                ReDim Preserve prestamoIndex(itemIndex)
                prestamoIndex.SetValue(Item.Text, itemIndex)
                itemIndex += 1
            Next
            oCartera.removeFromCarteras(Me.PTent.oConfig.curEmpleadoID, prestamoIndex)

            ' The message count comes from itemIndex, the number of selected items sent, not from
            ' a value returned by removeFromCarteras; with no selection nothing is shown.
            If itemIndex = 1 Then
                PTent.statusText.Text = "El Préstamo " & Me.ListPrestamos.FocusedItem.Text & " ha sido borrado de todos las carteras satisfactoriamente."
            ElseIf itemIndex > 1 Then
                PTent.statusText.Text = CStr(itemIndex) & " Préstamos han sido borrados de todos las carteras satisfactoriamente."
            End If
        Catch ex As Exception
            debugg.debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the subtract combo is clicked or dropped down, resetting updatingBoxes so the
    ''' following SelectedIndexChanged is treated as a user choice.
    ''' </summary>
    Private Sub ToolStripSubtractGrupoBox_Click(sender As Object, e As EventArgs) Handles ToolStripSubtractGrupoBox.Click, ToolStripSubtractGrupoBox.DropDown

        Try
            updatingBoxes = False

        Catch ex As Exception
            debugg.debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected loans only from the cartera picked in the subtract combo, identified by
    ''' that item's carteraIndex.
    ''' </summary>
    Private Sub ToolStripSubtractGrupoBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripSubtractGrupoBox.SelectedIndexChanged
        Dim prestamoIndex() As String
        Dim Item As ListViewItem
        Dim itemIndex As Integer
        Try
            If Me.progLoaded = True And updatingBoxes = False Then


                For Each Item In Me.ListPrestamos.SelectedItems
                    ReDim Preserve prestamoIndex(itemIndex)
                    prestamoIndex.SetValue(Item.Text, itemIndex)
                    itemIndex += 1
                Next
                oCartera.removeFromCartera(Me.PTent.oConfig.curEmpleadoID, Me.ToolStripSubtractGrupoBox.ComboBox.SelectedItem.carteraIndex, prestamoIndex)

                ' Singular and plural messages both quote the combo item's ToString as the cartera
                ' name; the count again is the number of selected items sent, e.g. 3 selected
                ' gives "3 Préstamos han sido retirados...".
                If itemIndex = 1 Then
                    PTent.statusText.Text = "El Préstamo " & Me.ListPrestamos.FocusedItem.Text & " ha sido retirado de la cartera """ & Me.ToolStripSubtractGrupoBox.ComboBox.SelectedItem.ToString & """ satisfactoriamente."
                ElseIf itemIndex > 1 Then
                    PTent.statusText.Text = CStr(itemIndex) & " Préstamos han sido retirados de la cartera """ & Me.ToolStripSubtractGrupoBox.ComboBox.SelectedItem.ToString & """ satisfactoriamente."
                End If
            End If

        Catch ex As Exception
            debugg.debugLog(ex)
        End Try


    End Sub

    ''' <summary>
    ''' Same flag reset as the subtract combo, for the combo that chooses which cartera's loans to
    ''' display.
    ''' </summary>
    Private Sub GruoposPrestamosToolStripBox_Click(sender As Object, e As EventArgs) Handles GruoposPrestamosToolStripBox.Click, GruoposPrestamosToolStripBox.DropDown

        Try
            updatingBoxes = False

        Catch ex As Exception
            debugg.debugLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the loan list with the chosen cartera's loans, filtering by the Grupos apartación
    ''' and the current employee.
    ''' </summary>
    Private Sub GruoposPrestamosToolStripBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GruoposPrestamosToolStripBox.SelectedIndexChanged

        Try
            If Me.progLoaded = True And updatingBoxes = False Then

                ' With no item selected there is no carteraIndex to read, so the user is told to
                ' pick or create a cartera instead of loading anything.
                If Me.GruoposPrestamosToolStripBox.ComboBox.SelectedItem IsNot Nothing Then
                    downloadPrestamos(Me.GruoposPrestamosToolStripBox.ComboBox.SelectedItem.carteraIndex, coreTypes.apartaciones.Grupos, PTent.oConfig.curEmpleadoID, True)
                Else
                    debugg.handleMessage("Debe elegir una cartera. Si todavía no ha creado una, valla al menú Carteras y luego a Crear Cartera para crear una cartera o ruta")
                End If
            End If
        Catch ex As Exception
            debugg.debugLog(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Asks the user for a resource in the Gestor role, then passes the selected loan numbers and
    ''' that resource's row to ponerEnColeccion, whose returned string becomes the status text.
    ''' </summary>
    Private Sub PonerEnColecciónToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PonerEnColecciónToolStripMenuItem.Click
        Dim prestamoIndex() As String
        Dim Item As ListViewItem
        Dim itemIndex As Integer
        Dim coleccionTar As String = Nothing
        Dim rolTar As New frmGetRecurso(PTent, RecursoRol.Gestor)

        Try
            rolTar.Owner = Me.PTent
            ' The dialog is modal, so the loan array is built and ponerEnColeccion is called only
            ' after the user closes the resource picker.
            rolTar.ShowDialog()
            For Each Item In Me.ListPrestamos.SelectedItems
                ReDim Preserve prestamoIndex(itemIndex)
                prestamoIndex.SetValue(Item.Text, itemIndex)
                itemIndex += 1
            Next
            coleccionTar = Me.PTent.oLoans.ponerEnColeccion(prestamoIndex, rolTar.oRecursoRow)
            PTent.statusText.Text = coleccionTar
        Catch ex As Exception
            debugg.debugLog(ex)
        Finally
            ' Disposed in Finally because a form shown with ShowDialog is not disposed when it
            ' closes; this runs even if the collection call throws.
            rolTar.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Marks every row in ListPrestamos as selected; itemIndex both addresses each row and ends as
    ''' the row count, so 12 rows give "12 Préstamos han sido seleccionados.".
    ''' </summary>
    Private Sub SeleccionarTodosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SeleccionarTodosToolStripMenuItem.Click
        Dim Item As ListViewItem
        Dim itemIndex As Integer = 0
        Try
            For Each Item In Me.ListPrestamos.Items
                Me.ListPrestamos.Items(itemIndex).Selected = True
                itemIndex += 1
            Next

            PTent.statusText.Text = CStr(itemIndex) & " Préstamos han sido seleccionados."
        Catch ex As Exception
            debugg.debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills garantiaView with the guarantees of a client or guarantor; esGarante chooses which
    ''' cached table (curGaranteGarantiasTable or curClienteGarantiasTable) is used and, when
    ''' loadGarantiaTable is True, refreshed from the database first.
    ''' </summary>
    Private Sub fillGarantia(ClienteID As Integer, ByRef garantiaView As ListView, esGarante As Boolean, Optional loadGarantiaTable As Boolean = True)
        Dim garantiaIndex As Integer = 0
        Dim iGarantia As prestamosDS.spGarantiasDataTable = Nothing

        Try
            garantiaView.Items.Clear()
            ' Passing False redraws from the table cached by an earlier call, so the caller must
            ' have loaded it at least once for that role.
            If loadGarantiaTable = True Then
                If esGarante Then
                    Me.curGaranteGarantiasTable = Me.PTent.oLoans.spGarantiasTA.spGarantiasClienteID(ClienteID)
                    iGarantia = curGaranteGarantiasTable
                Else
                    Me.curClienteGarantiasTable = Me.PTent.oLoans.spGarantiasTA.spGarantiasClienteID(ClienteID)
                    iGarantia = curClienteGarantiasTable
                End If
            Else
                If esGarante Then
                    iGarantia = curGaranteGarantiasTable
                Else
                    iGarantia = curClienteGarantiasTable
                End If

            End If

            ' The loop variable is the shared field PTent.oLoans.spGarantiasRow, so after the loop
            ' that field holds the last row of the table and any other code reading it sees that
            ' row.
            For Each PTent.oLoans.spGarantiasRow In iGarantia
                ' Only rows in the Disponible state whose Condicion is not 5 become list items;
                ' skipped rows do not advance garantiaIndex, so it always matches the position of
                ' the item just added after the Clear.
                If PTent.oLoans.spGarantiasRow.Estado = Garantia.Estado.Disponible And PTent.oLoans.spGarantiasRow.Condicion <> 5 Then
                    garantiaView.Items.Add(PTent.oLoans.spGarantiasRow.GarantiaID.ToString, 0)
                    garantiaView.Items(garantiaIndex).SubItems.Add(PTent.oLoans.spGarantiasRow.Cantidad)
                    garantiaView.Items(garantiaIndex).SubItems.Add(PTent.oLoans.spGarantiasRow.Articulo)
                    garantiaView.Items(garantiaIndex).SubItems.Add([Enum].GetName(GetType(GarantiaCondicion), PTent.oLoans.spGarantiasRow.Condicion))
                    ' Columns after the ID are quantity, article, condition name, unit value and
                    ' line total; for example ValorUnidad 250 and Cantidad 3 show 250 and 750,
                    ' formatted as currency with oConfig.decimalPlaces.
                    garantiaView.Items(garantiaIndex).SubItems.Add(FormatCurrency(PTent.oLoans.spGarantiasRow.ValorUnidad, oConfig.decimalPlaces))
                    garantiaView.Items(garantiaIndex).SubItems.Add(FormatCurrency(PTent.oLoans.spGarantiasRow.ValorUnidad * PTent.oLoans.spGarantiasRow.Cantidad, oConfig.decimalPlaces))

                    ' The tooltip starts with the state name and appends Marca, Clase, Modelo and
                    ' Serie on new lines only when those columns are not null, then Descripción
                    ' after a blank line.
                    garantiaView.Items(garantiaIndex).ToolTipText = "Estado: " & [Enum].GetName(GetType(EstadoDeGarantia), PTent.oLoans.spGarantiasRow.Estado)
                    If PTent.oLoans.spGarantiasRow.IsMarcaNull = False Then _
                        garantiaView.Items(garantiaIndex).ToolTipText &= vbNewLine & "Marca: " & PTent.oLoans.spGarantiasRow.Marca

                    ' Clase is not stored as text: the Tipo value is looked up through
                    ' spGaratiaTipo to get the displayed name.
                    If PTent.oLoans.spGarantiasRow.IsTipoNull = False Then _
                        garantiaView.Items(garantiaIndex).ToolTipText &= vbNewLine & "Clase: " & PTent.oLoans.spGarantiasTipoTA.spGaratiaTipo(PTent.oLoans.spGarantiasRow.Tipo)

                    If PTent.oLoans.spGarantiasRow.IsModeloNull = False Then _
                         garantiaView.Items(garantiaIndex).ToolTipText &= vbNewLine & "Modelo: " & PTent.oLoans.spGarantiasRow.Modelo

                    If PTent.oLoans.spGarantiasRow.IsSerieNull = False Then _
                         garantiaView.Items(garantiaIndex).ToolTipText &= vbNewLine & "Serie: " & PTent.oLoans.spGarantiasRow.Serie

                    If PTent.oLoans.spGarantiasRow.IsDescripcionNull = False Then _
                        garantiaView.Items(garantiaIndex).ToolTipText &= vbNewLine & vbNewLine & "Descripción: " & PTent.oLoans.spGarantiasRow.Descripcion

                    ' The check mark mirrors the Disponible state, so every listed guarantee
                    ' starts checked.
                    If PTent.oLoans.spGarantiasRow.Estado = Garantia.Estado.Disponible Then
                        garantiaView.Items(garantiaIndex).Checked = True
                    Else
                        garantiaView.Items(garantiaIndex).Checked = False
                    End If

                    garantiaIndex += 1
                End If
            Next
        Catch ex As Exception
            ' Errors are logged, shown depending on displayMessages, and rethrown so the caller's
            ' own handler also sees the failure.
            debugg.debugLog(ex, Config.curConf.displayMessages)
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Selects the loan's client, either through the client list dialog or directly from
    ''' clienteRow, then enforces the active-loan limit, assigns automatic request numbers, makes
    ''' sure the client has a primary ID, and fills the guarantee list and the guarantor controls.
    ''' </summary>
    Private Sub elegirCliente(Optional clienteRow As ClientesDS.spClientesRow = Nothing)
        Try


            Dim chooseList As New CoreBase.frmItemList(Me.PTent.oLoans.coreDataCopy, oConfig, loadingOption.Clientes)
            Dim gestionDePrestamosCartera As gestionDePrestamos = gestionDePrestamos.individual
            Dim MaximaCantidadDePrestamosActivosPorClientes As Integer = 0
            Dim ClienteDePrestamosActivos As Integer = 0

            ' The limit parameter is read with a default of 1; a value of 0 or less turns the
            ' active-loan check off entirely.
            MaximaCantidadDePrestamosActivosPorClientes = PTent.oLoans.downloadParametro(Parametros.CantidadDePrestamosActivosPorCliente, 1)

            Dim elegirGaranteInicial As Boolean = PTent.oLoans.spParametrosTA.spParametroID(Parametros.ElegirGarantePorCliente)
            Dim elegirGarantesInicial As Boolean = PTent.oLoans.spParametrosTA.spParametroID(Parametros.ElegirGarantesPorCliente)

            ' Without a row the user must pick a client; cancelling suspends the loan and aborts
            ' through the exception path, so nothing below runs.
            If IsNothing(clienteRow) Then


                chooseList.Owner = PTent
                chooseList.ShowDialog()

                If chooseList.operacionCancelada = True Then
                    suspenderPrestamo()
                    Throw New Exception("La operación ha sido cancelada.")

                End If
            Else
                ' A supplied row is copied into the dialog object's fields so that both paths
                ' continue from chooseList alone.
                chooseList.individualID = clienteRow.ClienteID
                chooseList.curClienteRow = clienteRow
                chooseList.individualName = clienteRow.Nombres & " " & clienteRow.Apellidos
            End If

            ' Continues only if an ID was chosen, i.e. the ID differs from its type's default
            ' value; otherwise the loan is suspended and an error is raised.
            If chooseList.individualID <> Nothing Then
                'VERIFY THAT THE CLIENT DOES NOT EXCEED THE MAXIMUM OF ACTIVE PRESTAMOS
                If MaximaCantidadDePrestamosActivosPorClientes > 0 Then
                    ClienteDePrestamosActivos = PTent.oLoans.spPrestamosTA.spPrestamosCountClienteIDEtapas(chooseList.individualID, Etapas.Aprobada, Etapas.Desembolsada, Etapas.Refinanciada, 5)
                    debugg.handleMessage("prestamosActivos " & ClienteDePrestamosActivos & " prestamosActivosPorClientes " & MaximaCantidadDePrestamosActivosPorClientes & " clienteRow.ClienteID " & chooseList.individualID & " chooseList.individualName " & chooseList.individualName, "elegirCliente", Config.curConf.developingMachine, Config.curConf.developingMachine)
                    ' A client already at the limit is rejected, e.g. with a limit of 2 and 2
                    ' loans counted in the approved, disbursed or refinanced stages, since 2 >= 2.
                    If ClienteDePrestamosActivos >= MaximaCantidadDePrestamosActivosPorClientes Then
                        suspenderPrestamo()
                        Dim newError As String = chooseList.individualName & " ya tiene el máximo de Préstamos activos que se pueden otorgar.  Para otorgarlo debe retirar o saldar los pendientes, o puede cambiar la opción para aumentar la cantidad de Préstamos máximos por " & Config.curConf.curConsumidor
                        MsgBox(newError, MsgBoxStyle.Critical)
                        Throw New Exception(newError, Nothing)
                    End If
                End If
                ' When the guarantor request number is empty and the automatic-number parameter is
                ' on, processIndex issues the next number and it is formatted with
                ' autoSolicitudFormat.
                If curContract.SolicitudRow.IsSolicitudGaranteNull Then
                    ' autoSolicitud is reset to False before the download so that False is the
                    ' default used when the parameter has no value.
                    autoSolicitud = False
                    autoSolicitud = PTent.oLoans.downloadParametro(Parametros.GaranteAutomaticoParaNumeroDeSolicitud, autoSolicitud)

                    If autoSolicitud = True Then
                        autoSolicitudNumber = PTent.oLoans.processIndex(IndexesID.Solicitud, PTent.oConfig.curEmpleadoID, 1, 2)
                        curContract.GaranteSolicitud = Format(autoSolicitudNumber, Config.curConf.autoSolicitudFormat)
                    End If


                End If

                ' The second request number fills GaranteSegundoSolicitud in the same way, but
                ' only when the request row's Transaccion is null.
                If curContract.SolicitudRow.IsTransaccionNull Then

                    autoSolicitud = False
                    autoSolicitud = PTent.oLoans.downloadParametro(Parametros.GaranteAutomaticoParaNumeroDeSolicitud, autoSolicitud)

                    If autoSolicitud = True Then
                        autoSolicitudNumber = PTent.oLoans.processIndex(IndexesID.Solicitud, PTent.oConfig.curEmpleadoID, 1, 2)
                        curContract.GaranteSegundoSolicitud = Format(autoSolicitudNumber, Config.curConf.autoSolicitudFormat)
                    End If


                End If


                Me.garantiaList.Items.Clear()
                ' The chosen client row is stored in the contract before the ID lookups, which
                ' read curContract.ClienteRow.
                curContract.curClienteRow = chooseList.curClienteRow

                Dim IDPrincipal As String = PTent.oLoans.spIDCardsTA.spIDCardPrimaria(curContract.ClienteRow.ClienteID, EntidadesTabla.Clientes, IDCardsTipo.NacionalcedulaFisica)

                ' A String compared with Nothing in VB is also True for an empty string, so a
                ' blank primary ID counts as missing here.
                If IDPrincipal = Nothing Then
                    ' With exactly one ID card on file that card is made primary by setting its
                    ' Estado to 0 and saving it; with none or several, the user is sent to the
                    ' ID-card window to choose.
                    If PTent.oLoans.spIDCardsTA.spIDCardsEntidadIDCount(curContract.ClienteRow.ClienteID, EntidadesTabla.Clientes) = 1 Then
                        'DEFINE AS PRINCIPAL THE UNIQUE ID CARD
                        PTent.oLoans.spIDCardRow = PTent.oLoans.spIDCardsTA.spIDCardsEntidad(curContract.ClienteRow.ClienteID, EntidadesTabla.Clientes)(0)
                        PTent.oLoans.spIDCardRow.Estado = 0
                        PTent.oLoans.spIDCardsTA.Update(PTent.oLoans.spIDCardRow)

                    Else
                        debugg.handleMessage(curContract.ClienteRow.Nombres & " " & curContract.ClienteRow.Apellidos & " no tiene identificación principal.  " & _
                        "Revise sus identificaciones para agregar o modificar una identificación y cambiarle el estado a ""Principal"" luego de exponer el menú con el botón derecho sobre " & _
                        "la identificación correspondiente.")
                        Dim createID As New frmIDCards(PTent, curContract.ClienteRow.ClienteID, PTent.oConfig.curEmpleadoID, Entidades.Clientes, PTent.aContract.ClienteRow.Nombres & " " & PTent.aContract.ClienteRow.Apellidos)
                        createID.Owner = PTent
                        createID.ShowDialog()
                    End If
                End If
                ' Queried again because either branch above may have created or changed the
                ' primary ID.
                IDPrincipal = PTent.oLoans.spIDCardsTA.spIDCardPrimaria(curContract.ClienteRow.ClienteID, EntidadesTabla.Clientes, IDCardsTipo.NacionalcedulaFisica)
                If IDPrincipal = Nothing Then
                    ' The user may proceed without a primary ID; the captions then omit the ID,
                    ' while answering No suspends the loan and aborts.
                    If MsgBox("Una identificación principal no se ha elegido. No le recomendamos que siga con la gestión del Préstamo, muy especialmetne si piensa automatizar un Préstamo de Préstamos.  Puede cambiar cualquier identificación del cliente  en la ventana de manejar identificaciones con sólo cambiarle el estado en el menú de acceso.  Si desea continuar con la gestión del Préstamo sin identificación principal elija Sí, de lo contrario elija No.", MsgBoxStyle.YesNo, "Identificación Principal") = MsgBoxResult.Yes Then
                        Me.GarantiaClienteBox.Text = "Garantías de: " & curContract.ClienteRow.Nombres & " " & curContract.ClienteRow.Apellidos
                        Me.prestamoBox.Text = Config.curConf.curConsumidor & ": " & curContract.ClienteRow.Nombres & " " & curContract.ClienteRow.Apellidos
                    Else

                        suspenderPrestamo()
                        Throw New Exception("La operación ha sido cancelada por falta de identificación Principal para " & curContract.ClienteRow.Nombres & " " & PTent.aContract.ClienteRow.Apellidos)
                    End If
                Else
                    Me.GarantiaClienteBox.Text = "Bienes en garantía de: " & curContract.ClienteRow.Nombres & " " & curContract.ClienteRow.Apellidos & " ID Principal: " & IDPrincipal
                    Me.prestamoBox.Text = Config.curConf.curConsumidor & ": " & curContract.ClienteRow.Nombres & " " & curContract.ClienteRow.Apellidos & " ID Principal: " & IDPrincipal
                End If

                'Set the information on screen: money amount, description, name etc.
                fillGarantia(chooseList.individualID, Me.garantiaList, False, True)
                Me.lnkGarantiasDeCliente.Enabled = True

                ' The group-management mode decides how the guarantor button behaves: in
                ' individual or porColectivos mode it depends on whether a guarantor request
                ' exists, and in other modes it is simply enabled.
                gestionDePrestamosCartera = PTent.oLoans.downloadParametro(Parametros.TipoDeGestionDePrestamoPorGrupos, gestionDePrestamosCartera)
                If gestionDePrestamosCartera = gestionDePrestamos.individual Or gestionDePrestamosCartera = gestionDePrestamos.porColectivos Then
                    Me.txtMontoAprobado.Text = FormatCurrency(PTent.aContract.PrestamoRow.MontoAprobado, oConfig.decimalPlaces)

                    ' If no guarantor is selected yet and a guarantor request number exists,
                    ' guarantor selection starts immediately with no preset row.
                    If Me.isGaranteSelected = False Then
                        If curContract.SolicitudRow.IsSolicitudGaranteNull Then
                            Me.GaranteToolStripButton.Enabled = False

                        Else
                            Me.GaranteToolStripButton.Enabled = True
                            elegirGarante(Nothing)
                        End If

                    End If
                Else
                    Me.GaranteToolStripButton.Enabled = True

                End If

            Else
                suspenderPrestamo()
                Throw New Exception("Ha habido un error al tratar de cargar la información del cliente.  Debe comenzar el proceso de nuevo.")
            End If
        Catch ex As Exception
            debugg.debugLog(ex, Config.curConf.displayMessages)
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Fills both witness combo boxes with the branch employees returned for the Administrador role
    ''' and the TesigoACarta position.
    ''' </summary>
    Private Sub testigosLoad(SucursalID As Short)
        Dim oEmpleados As RecursosHDS.spEmpleadosDataTable
        Dim aTrazado() As coreTech.Empleado
        Dim oTrazado As coreTech.Empleado
        ' trazadoIndex starts at 1, so after the loop it is one more than the number of employees;
        ' trazadoIndex > 1 means at least one witness was found.
        Dim trazadoIndex As Integer = 1
        Try
            oEmpleados = PTent.oLoans.spEmpleadosTA.spRecursosSucursalIDCargo(SucursalID, RecursoRolTabla.Administrador, CargoID.TesigoACarta)
            For Each PTent.oLoans.spEmpleadosRow In oEmpleados
                oTrazado = New coreTech.Empleado(PTent.oLoans.spEmpleadosRow)
                ReDim Preserve aTrazado(trazadoIndex - 1)
                aTrazado.SetValue(oTrazado, trazadoIndex - 1)
                trazadoIndex += 1
            Next

            If trazadoIndex > 1 Then
                ' Each combo gets its own clone of the array; binding the same array to both would
                ' make them share one position in the form's BindingContext, forcing the two
                ' witnesses to be the same person.
                Me.cbxTestigoPrimero.DataSource = aTrazado.Clone

                Me.cbxTestigoSegundo.DataSource = aTrazado.Clone
            Else
                ' With no matching employees the combos get no data source and show a prompt to
                ' add witnesses.
                Me.cbxTestigoPrimero.Text = "Debe añadir testigos"
                Me.cbxTestigoSegundo.Text = "Debe añadir testigos"
            End If

        Catch ex As Exception
            debugg.debugLog(ex, Config.curConf.displayMessages)
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Fills the notary combo with branch employees returned for the Banquero role and the Notario
    ''' position, following the same array-building and empty-result handling as testigosLoad.
    ''' </summary>
    Private Sub notarioLoad(SucursalID As Short)
        Dim oEmpleados As RecursosHDS.spEmpleadosDataTable
        Dim aTrazado() As coreTech.Empleado
        Dim oTrazado As coreTech.Empleado
        Dim trazadoIndex As Integer = 1
        Try
            oEmpleados = PTent.oLoans.spEmpleadosTA.spRecursosSucursalIDCargo(SucursalID, RecursoRolTabla.Banquero, CargoID.Notario)
            For Each PTent.oLoans.spEmpleadosRow In oEmpleados
                oTrazado = New coreTech.Empleado(PTent.oLoans.spEmpleadosRow)
                ReDim Preserve aTrazado(trazadoIndex - 1)
                aTrazado.SetValue(oTrazado, trazadoIndex - 1)
                trazadoIndex += 1
            Next

            If trazadoIndex > 1 Then
                Me.cbxNotario.DataSource = aTrazado.Clone
            Else
                Me.cbxNotario.Text = "Debe añadir un abogado notario"
            End If
        Catch ex As Exception
            debugg.debugLog(ex, Config.curConf.displayMessages)
            Throw ex
        End Try
    End Sub

End Class
