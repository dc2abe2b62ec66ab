' Handles the loan-list context actions of a loan-management form. These actions reassign the
' selected loans to a legal-firm employee or a bailiff employee, keep the moratorium percentage
' box formatted and recalculated, upload or open digital document copies for a selected loan's
' client or co-debtor, and start follow-up processing for the selected loans. Most handlers turn a
' selected ListPrestamos item into a row with curPrestamosTable.FindByPrestamoID, using the item's
' text as the key, and then pass that row's IDs to PTent.oLoans. Reassignment depends on the
' shared flag reasignarMenuClicked: a click or drop-down on a combo sets it, and the combo's
' SelectedIndexChanged handler uses it and clears it. Exceptions are caught inside each handler
' and sent to debugg, so none of them reach the caller.
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports CoreDB.prestamosDS
Imports System.Windows.Forms
Imports Config
Imports Debug
Imports coreTypes

Partial Public Class LoanControl
    Inherits CoreBase.coreCredits

    ''' <summary>
    ''' Reads the installment list by column position.
    ''' </summary>
    Private Sub expttest()
        Try
            If Not IsNothing(ListCuotas) AndAlso ListCuotas.Items.Count > 0 Then
                For Each ListItm As ListViewItem In ListCuotas.Items
                    ' Subitems 4 through 15 of each installment row are read by index, so these
                    ' indexes must match the column order of ListCuotas. A row with fewer subitems
                    ' throws here, and the handler below catches it.
                    Dim CuotaIDStrn As String = ListItm.SubItems(4).Text
                    Dim CuotaIDLng As String = ListItm.SubItems(5).Text
                    Dim FechaVence As String = ListItm.SubItems(6).Text
                    Dim cuotaStrn As String = ListItm.SubItems(7).Text
                    Dim amortizacionStrn As String = ListItm.SubItems(8).Text
                    Dim pCapitalStrn As String = ListItm.SubItems(9).Text
                    Dim pComisionStrn As String = ListItm.SubItems(10).Text
                    Dim InteresStrn As String = ListItm.SubItems(11).Text
                    Dim otrosCargosStrn As String = ListItm.SubItems(12).Text
                    Dim DiasMoraStrn As String = ListItm.SubItems(13).Text
                    Dim InteresesMoraStrn As String = ListItm.SubItems(14).Text
                    Dim balanceStrn As String = ListItm.SubItems(15).Text
                Next
            End If
        Catch ex As Exception
            debugg.handleMessage(ex, Config.curConf.developingMachine, True)
        End Try
    End Sub

    ''' <summary>
    ''' Arms a reassignment. Both a mouse click and opening the drop-down set the flag, so the next
    ''' SelectedIndexChanged on this combo is treated as a user choice and not as a programmatic
    ''' refill.
    ''' </summary>
    Private Sub AsignarAlguacilComboBox_Click(sender As System.Object, e As System.EventArgs) Handles AsignarAlguacilComboBox.Click, AsignarAlguacilComboBox.DropDown
        Try
            reasignarMenuClicked = True
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same arming step as the bailiff combo, but for the legal-firm combo that the handler below
    ''' reads.
    ''' </summary>
    Private Sub AsignarAbogadoComboBox_Click(sender As System.Object, e As System.EventArgs) Handles AsignarAbogadoComboBox.Click, AsignarAbogadoComboBox.DropDown
        Try
            reasignarMenuClicked = True
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Transfers every selected loan to the chosen legal-firm employee. For each loan, the cached
    ''' row's values are copied into a new row of a separate TransfererTable, so the row in
    ''' curPrestamosTable is not edited in place. FirmaLegalID is then replaced, the row is saved
    ''' through actualizarPrestamo, and the loan is counted. The filled table then goes to
    ''' updatePrestamoList to refresh the list.
    ''' </summary>
    Private Sub AsignarAbogadoComboBox_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles AsignarAbogadoComboBox.SelectedIndexChanged
        Dim TransfererTable As New CoreDB.prestamosDS.spPrestamosDataTable
        Dim LoanItem As ListViewItem = Nothing
        Dim PrestamoRow As CoreDB.prestamosDS.spPrestamosRow = Nothing
        Dim counter As Int32 = 0
        Try
            ' Nothing happens unless the program has finished loading and the user armed the
            ' combo. A selection change without a prior click or drop-down does not save anything.
            If progLoaded And reasignarMenuClicked Then
                ' Returning here still runs the Finally block, so the flag is cleared even while
                ' the loan list is being filled.
                If fillingLoanList Then Return
                For Each LoanItem In ListPrestamos.SelectedItems
                    PrestamoRow = TransfererTable.NewspPrestamosRow
                    ' The list item's text must be an existing PrestamoID. If it is not found,
                    ' FindByPrestamoID returns Nothing and reading ItemArray throws. The loop then
                    ' stops, loans already saved stay saved, and neither the list refresh nor the
                    ' count message runs.
                    PrestamoRow.ItemArray = curPrestamosTable.FindByPrestamoID(LoanItem.Text).ItemArray
                    ' SelectedItem is an Object, so EmpleadoID is resolved late-bound. The combo's
                    ' items must expose that member, or a runtime exception goes to the Catch.
                    PrestamoRow.FirmaLegalID = AsignarAbogadoComboBox.ComboBox.SelectedItem.EmpleadoID
                    PTent.oLoans.actualizarPrestamo(PrestamoRow)
                    TransfererTable.AddspPrestamosRow(PrestamoRow)
                    ' Accepting after each add leaves every row in the Unchanged state before the
                    ' table goes to updatePrestamoList.
                    TransfererTable.AcceptChanges()
                    counter += 1
                Next
                updatePrestamoList(TransfererTable)
                ' The count counts only loans that got through the loop. With three selected loans
                ' the message starts "3 Préstamos han sido trasferidos…" and ends with the combo
                ' item's ToString text.
                debugg.handleMessage(counter & " Préstamos han sido trasferidos satisfactoriamente a cargo de " & AsignarAbogadoComboBox.ComboBox.SelectedItem.ToString & " para el manejo de procedimientos legales.")
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        Finally
            ' Always disarms the combo, whether the transfer succeeded, returned early or threw,
            ' so each further transfer needs a new click or drop-down.
            reasignarMenuClicked = False
        End Try
    End Sub

    ''' <summary>
    ''' Same transfer flow as the legal-firm handler, but it writes the chosen employee into
    ''' AlguacilID and its closing message names the public-prosecutor role.
    ''' </summary>
    Private Sub AsignarAlguacilComboBox_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles AsignarAlguacilComboBox.SelectedIndexChanged
        Dim TransfererTable As New CoreDB.prestamosDS.spPrestamosDataTable
        Dim LoanItem As ListViewItem = Nothing
        Dim PrestamoRow As CoreDB.prestamosDS.spPrestamosRow = Nothing
        Dim counter As Int32 = 0
        Try
            If progLoaded And reasignarMenuClicked Then
                If fillingLoanList Then Return
                For Each LoanItem In ListPrestamos.SelectedItems
                    PrestamoRow = TransfererTable.NewspPrestamosRow
                    PrestamoRow.ItemArray = curPrestamosTable.FindByPrestamoID(LoanItem.Text).ItemArray
                    ' Late-bound as in the legal-firm handler: the selected combo item must expose
                    ' EmpleadoID.
                    PrestamoRow.AlguacilID = AsignarAlguacilComboBox.ComboBox.SelectedItem.EmpleadoID
                    PTent.oLoans.actualizarPrestamo(PrestamoRow)
                    TransfererTable.AddspPrestamosRow(PrestamoRow)
                    TransfererTable.AcceptChanges()
                    counter += 1
                Next
                updatePrestamoList(TransfererTable)
                debugg.handleMessage(counter & " Préstamos han sido trasferidos satisfactoriamente a cargo de " & AsignarAlguacilComboBox.ComboBox.SelectedItem.ToString & " como representante del Ministerio público.")
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        Finally
            ' Clears the shared flag for this combo as well, whatever path the Try took.
            reasignarMenuClicked = False
        End Try
    End Sub

    ''' <summary>
    ''' Strips the percent sign when the box gains focus so the user edits a bare number. Changing
    ''' Text here also raises TextChanged, which recalculates with the stripped value.
    ''' </summary>
    Private Sub txtPorcentagePorcionMoratoria_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPorcentageMoratorio.GotFocus
        Try
            txtPorcentageMoratorio.Text = txtPorcentageMoratorio.Text.Replace("%", "")
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the percent sign back only when the text parses as a Decimal. For example, "2.5"
    ''' becomes "2.5%" and "abc" stays as it is. Text that already ends in "%" fails TryParse with
    ''' the default number styles, so the sign is never doubled.
    ''' </summary>
    Private Sub txtPorcentagePorcionMoratoria_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPorcentageMoratorio.LostFocus
        Dim ParsedDecimal As Decimal = 0.0
        Try
            If Decimal.TryParse(txtPorcentageMoratorio.Text, ParsedDecimal) Then
                ' Appending raises TextChanged again, so the moratorium calculation also receives
                ' the text with its trailing "%".
                txtPorcentageMoratorio.Text &= "%"
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Recalculates the moratorium portions on every text change once the program is loaded. The
    ''' focus handlers above also trigger it when they add or strip the "%".
    ''' </summary>
    Private Sub txtPorcentagePorcionMoratoria_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPorcentageMoratorio.TextChanged
        Try
            If progLoaded Then
                ' Without a started loan, each keystroke shows the warning again instead of
                ' calculating.
                If prestamoComenzado Then
                    ' Passes the raw text of the payment, monthly amount, percentage, installment
                    ' amount and both grace-period boxes. Parsing them is left to
                    ' calculatePorcionesMoratorias.
                    calculatePorcionesMoratorias(PTent.oLoans.oLoans, _
                                 txtPagos.Text, txtMontoMesMoratorio.Text, txtPorcentageMoratorio.Text, txtMontoCuotaMoratoria.Text, txtGraciaMoratoria.Text, txtGraciaMoratoriaCuota.Text)
                Else
                    debugg.handleMessage("Debe comenzar un Préstamo antes de hacer los cálculos moratorios.")
                End If
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Like every document handler below, this needs exactly one selected loan. With no selection
    ''' it does nothing and shows no message, and with more than one it only warns. The loan is the
    ''' selected one, wherever the focus rests.
    ''' </summary>
    Private Sub AgregarCopiaDeDocumentoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AgregarCopiaDeDocumentoToolStripMenuItem.Click
        Try
            If ListPrestamos.SelectedItems.Count = 1 Then
                ' curPrestamoRow is shared form state, so this overwrites whatever row another
                ' handler left there.
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.SelectedItems(0).Text)
                ' Uploads an approval-letter copy tied to both the client and this loan, recorded
                ' under the current employee.
                PTent.oLoans.cargarDigitalCopiaDeDocumento(curPrestamoRow.ClienteID, DigitalFilesTypes.CartaAprobacion, PTent.oConfig.curEmpleadoID, curPrestamoRow.PrestamoID)
                debugg.handleMessage("Copia de documento ha sido agregado satisfactoriamente.")
            ElseIf ListPrestamos.SelectedItems.Count > 1 Then
                debugg.handleMessage("No se puede seleccionar más de un préstamo para agregar copia de documento.")
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub VerCopiasDeDocumentosToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles VerCopiasDeDocumentosToolStripMenuItem1.Click
        Try
            If ListPrestamos.SelectedItems.Count = 1 Then
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.SelectedItems(0).Text)
                ' The second argument is the client name from spClienteRetrieveNombre, then a
                ' backslash and the loan ID. The cast requires oLoans to be a CoreDB.coreData, or
                ' an InvalidCastException goes to the Catch.
                PTent.oLoans.descargarDigitalCopia(curPrestamoRow.PrestamoID, _
                                                   (CType(PTent.oLoans, CoreDB.coreData)).spClientesTA.spClienteRetrieveNombre(curPrestamoRow.ClienteID) & "\" & curPrestamoRow.PrestamoID, _
                                                   DigitalFilesTypes.CartaAprobacion)
            ElseIf ListPrestamos.SelectedItems.Count > 1 Then
                debugg.handleMessage("No se puede seleccionar más de un Préstamo para revisar copias de documentos.")
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub AgregarCopiaDeContratoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AgregarCopiaDeContratoToolStripMenuItem.Click
        Try
            If ListPrestamos.SelectedItems.Count = 1 Then
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.SelectedItems(0).Text)
                ' Uploads a contract copy recorded against the loan entity. It uses the longer
                ' overload with the loan ID converted to Long and a final True flag, unlike the
                ' approval-letter upload above.
                PTent.oLoans.cargarDigitalCopia(curPrestamoRow.ClienteID,
                                                DigitalFilesTypes.Contrato,
                                                Entidades.Prestamos,
                                                PTent.oConfig.curEmpleadoID,
                                                CLng(curPrestamoRow.PrestamoID),
                                                True)
                debugg.handleMessage("Copia de documento ha sido agregado satisfactoriamente.")
            ElseIf ListPrestamos.SelectedItems.Count > 1 Then
                debugg.handleMessage("No se puede seleccionar más de un Préstamo para agregar copia de documento.")
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub VerCopiasDeContratosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VerCopiasDeContratosToolStripMenuItem.Click
        Try
            If ListPrestamos.SelectedItems.Count = 1 Then
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.SelectedItems(0).Text)
                PTent.oLoans.descargarDigitalCopia(curPrestamoRow.PrestamoID, _
                                                   (CType(PTent.oLoans, CoreDB.coreData)).spClientesTA.spClienteRetrieveNombre(curPrestamoRow.ClienteID) & "\" & curPrestamoRow.PrestamoID, _
                                                   DigitalFilesTypes.Contrato)
            ElseIf ListPrestamos.SelectedItems.Count > 1 Then
                debugg.handleMessage("No se puede seleccionar más de un Préstamo para revisar copias de documentos.")
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub AgregarDocumentosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AgregarDocumentosToolStripMenuItem.Click
        Try
            If ListPrestamos.SelectedItems.Count = 1 Then
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.SelectedItems(0).Text)
                ' Attaches an "otros" document to the client entity only. No loan ID is passed, so
                ' the copy is linked to the client rather than to this loan.
                PTent.oLoans.cargarDigitalCopia(curPrestamoRow.ClienteID, DigitalFilesTypes.otros, Entidades.Clientes, PTent.oConfig.curEmpleadoID)
                debugg.handleMessage("Copia de documento ha sido agregado satisfactoriamente.")
            ElseIf ListPrestamos.SelectedItems.Count > 1 Then
                debugg.handleMessage("No se puede seleccionar más de un Préstamo para agregar copia de documento.")
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub VerCopiasDeDocumentosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VerCopiasDeDocumentosToolStripMenuItem.Click
        Try
            If ListPrestamos.SelectedItems.Count = 1 Then
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.SelectedItems(0).Text)
                ' Opens the client-level "otros" copies. The name argument is the plain client
                ' name with no loan suffix, matching how the upload above stores them without a
                ' loan ID.
                PTent.oLoans.descargarDigitalCopia(curPrestamoRow.ClienteID, _
                                                                        PTent.oLoans.spClientesTA.spClienteRetrieveNombre(curPrestamoRow.ClienteID), _
                                                                        Entidades.Clientes, _
                                                                        DigitalFilesTypes.otros, _
                                                                        Long.MinValue)
            ElseIf ListPrestamos.SelectedItems.Count > 1 Then
                debugg.handleMessage("No se puede seleccionar más de un Préstamo para revisar copias de documentos.")
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub AgregarDocumentoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AgregarDocumentoToolStripMenuItem.Click
        Try
            If ListPrestamos.SelectedItems.Count = 1 Then
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.SelectedItems(0).Text)
                ' A typed row throws when a null GaranteID is read, so the null check must come
                ' before any use of the co-debtor ID.
                If curPrestamoRow.IsGaranteIDNull Then
                    debugg.handleMessage("El Préstamo " & ListPrestamos.SelectedItems(0).Text & " no tiene Co-Deudor.")
                Else
                    ' Same client-entity upload as for the borrower, but keyed by the co-debtor's
                    ' client ID.
                    PTent.oLoans.cargarDigitalCopia(curPrestamoRow.GaranteID, DigitalFilesTypes.otros, Entidades.Clientes, PTent.oConfig.curEmpleadoID)
                    debugg.handleMessage("Copia de documento ha sido agregado satisfactoriamente.")
                End If
            ElseIf ListPrestamos.SelectedItems.Count > 1 Then
                debugg.handleMessage("No se puede seleccionar más de un Préstamo para agregar copia de documento.")
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub VerCopiaDeDocumentoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VerCopiaDeDocumentoToolStripMenuItem.Click
        Try
            If ListPrestamos.SelectedItems.Count = 1 Then
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.SelectedItems(0).Text)
                ' Co-debtor check as in the upload handler, so that reading the co-debtor's ID
                ' does not throw.
                If curPrestamoRow.IsGaranteIDNull Then
                    debugg.handleMessage("El Préstamo " & ListPrestamos.SelectedItems(0).Text & " no tiene Co-Deudor.")
                Else
                    ' Opens the co-debtor's "otros" copies, using the co-debtor's own name from
                    ' spClienteRetrieveNombre.
                    PTent.oLoans.descargarDigitalCopia(curPrestamoRow.GaranteID, _
                                                   (CType(PTent.oLoans, CoreDB.coreData)).spClientesTA.spClienteRetrieveNombre(curPrestamoRow.GaranteID), _
                                                   Entidades.Clientes, _
                                                   DigitalFilesTypes.otros, _
                                                   Long.MinValue)
                End If
            ElseIf ListPrestamos.SelectedItems.Count > 1 Then
                debugg.handleMessage("No se puede seleccionar más de un Préstamo para revisar copias de documentos.")
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub VerDocumentosDeGarantíasToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VerDocumentosDeGarantíasToolStripMenuItem.Click
        Try
            If ListPrestamos.SelectedItems.Count = 1 Then
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.SelectedItems(0).Text)
                ' Guarantee documents are looked up under the borrower's name followed by
                ' "\Garantías", with type DocumentoGarantia.
                PTent.oLoans.descargarDigitalCopia(curPrestamoRow.ClienteID, _
                                                   PTent.oLoans.spClientesTA.spClienteRetrieveNombre(curPrestamoRow.ClienteID) & "\Garantías", _
                                                   Entidades.Clientes, _
                                                   DigitalFilesTypes.DocumentoGarantia, _
                                                   Long.MinValue)
            ElseIf ListPrestamos.SelectedItems.Count > 1 Then
                debugg.handleMessage("No se puede seleccionar más de un Préstamo para revisar copias de documentos.")
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub VerDocumentosDeGarantíasToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles VerDocumentosDeGarantíasToolStripMenuItem1.Click
        Try
            If ListPrestamos.SelectedItems.Count = 1 Then
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.SelectedItems(0).Text)
                ' The co-debtor variant first checks that the loan has a co-debtor.
                If curPrestamoRow.IsGaranteIDNull Then
                    debugg.handleMessage("El Préstamo " & ListPrestamos.SelectedItems(0).Text & " no tiene Co-Deudor.")
                Else
                    ' Same "\Garantías" lookup, but under the co-debtor's name and client ID.
                    PTent.oLoans.descargarDigitalCopia(curPrestamoRow.GaranteID, _
                                                           PTent.oLoans.spClientesTA.spClienteRetrieveNombre(curPrestamoRow.GaranteID) & "\Garantías", _
                                                           Entidades.Clientes, _
                                                           DigitalFilesTypes.DocumentoGarantia, _
                                                           Long.MinValue)
                End If
            ElseIf ListPrestamos.SelectedItems.Count > 1 Then
                debugg.handleMessage("No se puede seleccionar más de un Préstamo para revisar copias de documentos.")
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub VerImágenesDeGarantíaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VerImágenesDeGarantíaToolStripMenuItem.Click
        Try
            If ListPrestamos.SelectedItems.Count = 1 Then
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.SelectedItems(0).Text)
                ' Uses the same "\Garantías" name as the guarantee documents. Only the file type
                ' FotoGarantia separates the images from them.
                PTent.oLoans.descargarDigitalCopia(curPrestamoRow.ClienteID, _
                                                                      PTent.oLoans.spClientesTA.spClienteRetrieveNombre(curPrestamoRow.ClienteID) & "\Garantías", _
                                                                      Entidades.Clientes, _
                                                                      DigitalFilesTypes.FotoGarantia, _
                                                                      Long.MinValue)
            ElseIf ListPrestamos.SelectedItems.Count > 1 Then
                debugg.handleMessage("No se puede seleccionar más de un Préstamo para revisar copias de documentos.")
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub VerImágenesDeGarantíaToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles VerImágenesDeGarantíaToolStripMenuItem1.Click
        Try
            If ListPrestamos.SelectedItems.Count = 1 Then
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.SelectedItems(0).Text)
                ' The image view for the co-debtor also needs a non-null GaranteID.
                If curPrestamoRow.IsGaranteIDNull Then
                    debugg.handleMessage("El Préstamo " & ListPrestamos.SelectedItems(0).Text & " no tiene Co-Deudor.")
                Else
                    ' Opens the co-debtor's guarantee images, the co-debtor counterpart of the
                    ' borrower call above.
                    PTent.oLoans.descargarDigitalCopia(curPrestamoRow.GaranteID, _
                                                                       PTent.oLoans.spClientesTA.spClienteRetrieveNombre(curPrestamoRow.GaranteID) & "\Garantías", _
                                                                       Entidades.Clientes, _
                                                                       DigitalFilesTypes.FotoGarantia, _
                                                                       Long.MinValue)
                End If
            ElseIf ListPrestamos.SelectedItems.Count > 1 Then
                debugg.handleMessage("No se puede seleccionar más de un Préstamo para revisar copias de documentos.")
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a follow-up processor for any number of selected loans. There is no single-selection
    ''' rule here: with nothing selected, an empty table is processed.
    ''' </summary>
    Private Sub SeguimientosDePréstamosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SeguimientosDePréstamosToolStripMenuItem.Click
        Dim controlDeSeguimientos As DocPortes.Seguimientos = Nothing
        ' Declared without a type, so LoanItem is an Object and its text member below is resolved
        ' late-bound.
        Dim LoanItem = Nothing
        Try
            controlDeSeguimientos = New DocPortes.Seguimientos(PTent, PTent.nombreEmpresa)
            controlDeSeguimientos.curPrestamoTable = New CoreDB.prestamosDS.spPrestamosDataTable
            For Each LoanItem In Me.ListPrestamos.SelectedItems
                ' After the loop, curPrestamoRow holds the last selected loan.
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(LoanItem.text)
                Dim nuevaFila As CoreDB.prestamosDS.spPrestamosRow = controlDeSeguimientos.curPrestamoTable.NewspPrestamosRow()
                ' Copies the row's values into a row owned by the processor's own table, so the
                ' processor never shares rows with curPrestamosTable.
                nuevaFila.ItemArray = curPrestamoRow.ItemArray
                controlDeSeguimientos.curPrestamoTable.AddspPrestamosRow(nuevaFila)
            Next
            ' The progress bar restarts at 0, and its Maximum equals the number of copied rows.
            PTent.statusProgressBar.Value = 0
            PTent.statusProgressBar.Maximum = controlDeSeguimientos.curPrestamoTable.Count()
            PTent.statusProgressBar.Visible = True
            ' Runs while the bar is visible, and the Finally block hides it afterwards.
            controlDeSeguimientos.procesarSeguimientosSeleccion()
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        Finally
            ' Any exception raised while hiding the bar is swallowed, so cleanup can never replace
            ' the error already logged.
            Try
                PTent.statusProgressBar.Visible = False
                controlDeSeguimientos = Nothing
            Catch ex3 As Exception

            End Try
        End Try
    End Sub

End Class
