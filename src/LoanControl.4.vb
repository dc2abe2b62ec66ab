' These are the event handlers for a loan screen: the installment list, the branch drop-down, the
' status filter buttons and the loan list's context menu. Most loan actions start from the focused
' row of ListPrestamos, whose text is the loan ID. That ID is looked up in curPrestamosTable, the
' result is stored in curPrestamoRow, and the work is handed to PTent.oLoans or PTent.
' setReferences must run before any handler, because every handler reaches PTent or oConfig. Legal
' documents first ensure that a notary, lawyer or bailiff is assigned to the loan, and the helper
' functions prompt for any missing one.
Imports coreTypes.LoanAppTypes
Imports coreTypes.limits
Imports CoreBase
Imports loanBase.loanManager
Imports Config.curConf
Imports CoreDB.coreData
Imports CoreDB
Imports CoreTech
Imports Documentos
Imports System.Threading
Imports Debug.debugg
Imports coreTypes
Imports DocPortes
Imports Config
Imports ProBase
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Windows.Forms
Partial Public Class LoanControl : Inherits coreCredits
    Private curClienteGarantiasTable As New CoreDB.prestamosDS.spGarantiasDataTable
    Private reTerm As Boolean = True
    Private curGaranteGarantiasTable As New CoreDB.prestamosDS.spGarantiasDataTable
    Private updateTerms As Boolean = False
    Private prestamosLoaded As Boolean = False
    Private isGaranteSelected As Boolean = False
    Private maxRecords As Long = 0
    Private curDisplayIndex As Long = 0
    Private DisplayIndex As Long = 0
    Private interesFijo As Boolean = True
    ''' <summary>
    ''' Starts at -1, which is below any valid ListView index.
    ''' </summary>
    Private previousItemIndex As Integer = -1
    ''' <summary>
    ''' Labels for extra search criteria. One entry is built from curConf.curConsumidor when the
    ''' instance is created, so a later change to that setting does not update it.
    ''' </summary>
    Private otrosParametros() As String = {"Nombres", "Apellidos", "Nombre Completo", "Préstamo", "Fecha De Nacimiento", "Alias/Apodo", "Número de " & curConf.curConsumidor, "Placa", "Número de Recibo", "Final de Recibo"}
    Private IDIndicesLimit As Integer = 0
    Private isPrestamosMenuShown As Boolean = False
    Friend updatingBoxes As Boolean = False
    Private curTipoDeImpuesto As tipoDeImpuesto = tipoDeImpuesto.Porcentual
    Private porcentajeImpuestos As Decimal = 0
    Private ImpuestosMontoMinimo As Decimal = 0
    Friend continuarPrestamo As Boolean = False
    Private autoSolicitud As Boolean = False
    Private autoSolicitudNumber As Long = 0
    Private editandoPrestamo As Boolean = False
    Private showPrestamosTotals As Boolean = False
    Private storedPrestamoTable As New CoreDB.prestamosDS.spPrestamosDataTable
    Private refilterTable As Boolean = True
    Private varfilterTwo As Object = 0
    ''' <summary>
    ''' Starts as an empty array with upper bound -1 rather than Nothing, so a For Each over it runs
    ''' zero times instead of throwing.
    ''' </summary>
    Friend oCuotaViews() As cuotasView = New cuotasView(-1) {}
    Friend curCuotaView As cuotasView = Nothing
    ''' <summary>
    ''' Also starts as an empty array rather than Nothing, for the same reason as oCuotaViews.
    ''' </summary>
    Friend oMorasViews() As cuotasView = New cuotasView(-1) {}
    Friend curMorasView As cuotasView = Nothing
    Friend curSegurosView As cuotasView = Nothing
    Private isCodigoManual As Boolean = False

#Region "Befor Prestamo Opening"
    ''' <summary>
    ''' Loads the payment details for the hovered installment through PTent.readAbonos. It acts only
    ''' when the program is loaded, the loans menu is not shown and exactly one installment is
    ''' selected. It is blocked while PTent.creatingInforme is set, so payment reads do not overlap
    ''' a notification document being built.
    ''' </summary>
    Private Sub ListCuotas_ItemMouseHover(sender As Object, e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles ListCuotas.ItemMouseHover
        Try
            If progLoaded = True Then
                If isPrestamosMenuShown = False Then
                    If ListCuotas.SelectedItems.Count = 1 Then
                        If PTent.creatingInforme = False Then
                            ' The ID comes from ListCuotas.FocusedItem, while the columns come
                            ' from the late-bound sender, which is the same list because this
                            ' handler is bound only to ListCuotas. CLng throws on non-numeric
                            ' text, and the Catch below only logs it.
                            PTent.readAbonos(CLng(ListCuotas.FocusedItem.Text), _
                                sender.FocusedItem.SubItems(3).Text, sender.FocusedItem.SubItems(4).Text, sender.FocusedItem.SubItems(2).Text, sender.FocusedItem.Index)
                        Else
                            handleMessage("Procesando documento de notificación.  Trate más luego.")
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Sums the installment amount (column 5), principal (column 12) and interest (column 13) of
    ''' the selected rows into the status bar. A single selection leaves the status text unchanged.
    ''' For example, two rows with amounts 100 and 150 give "El total de 2 cuotas seleccionadas es"
    ''' followed by 250 formatted as currency.
    ''' </summary>
    Private Sub ListCuotas_ItemSelectionChanged(sender As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListCuotas.ItemSelectionChanged
        Dim curitem As ListViewItem = Nothing : Dim tcuotas As Decimal = 0 : Dim count As Integer = 0 : Dim capitalSum As Decimal = Decimal.Zero : Dim somIntereses As Decimal = 0
        Try
            If progLoaded = True Then
                If ListCuotas.SelectedItems.Count > 1 Then
                    For Each curitem In ListCuotas.SelectedItems
                        ' CDbl parses with the thread culture that setReferences sets from
                        ' oConfig.curMoneda, so the column text must use that culture's
                        ' separators. The Double result is widened back into the Decimal sum.
                        tcuotas = tcuotas + CDbl(curitem.SubItems(5).Text)
                        capitalSum += CDbl(curitem.SubItems(12).Text)
                        somIntereses += CDbl(curitem.SubItems(13).Text)
                        count += 1
                    Next
                    lblstatus.Text = "El total de " & CStr(count) & " cuotas seleccionadas es " & FormatCurrency(tcuotas, oConfig.decimalPlaces) & _
                            "    Capital = " & FormatCurrency(capitalSum, oConfig.decimalPlaces) & "    Intereses = " & FormatCurrency(somIntereses, oConfig.decimalPlaces)
                End If
            End If
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Hides the installment tooltip owned by PTent when the list loses focus, so it does not
    ''' linger over other controls.
    ''' </summary>
    Private Sub ListCuotas_Leave(sender As Object, e As System.EventArgs) Handles ListCuotas.Leave
        Try
            PTent.descriptionTip.Hide(PTent)
        Catch ex As Exception
            debugLog(ex, curConf.developingMachine)
        End Try
    End Sub
#End Region

#Region "Loan List"

    ''' <summary>
    ''' Lists loans in the Refinanciado state, limited to Apartaciones.Apartadas.
    ''' </summary>
    Private Sub RefinanciadosToolStrip_Click(sender As Object, e As System.EventArgs) Handles RefinanciadosToolStrip.Click
        Try
            prestamosEstatus(estadoDePrestamo.Refinanciado, Apartaciones.Apartadas)
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the staff combos and the loan list for the branch the user picked. If the first team
    ''' member has the Operaciones role, only the combo text is set and the items stay empty.
    ''' Otherwise both combos get the whole team with the first member selected. Finally it clears
    ''' reasignarMenuClicked and downloads that branch's upcoming loans.
    ''' </summary>
    Private Sub cbxSucursalesToolStrip_DropDownClosed(sender As Object, e As System.EventArgs) Handles cbxSucursalesToolStrip.DropDownClosed
        Dim curSucursal As Sucursal = Nothing
        Dim sucursalTeam() As Object = Nothing
        Try
            If progLoaded = True Then
                curSucursal = CType(cbxSucursalesToolStrip.ComboBox.SelectedItem, Sucursal)
                ' An empty team makes GetValue(0) throw, and no selection leaves curSucursal as
                ' Nothing. Either case ends in the Catch below before any loans are downloaded.
                sucursalTeam = PTent.oLoans.retrieveSucursalTeam(curSucursal.SucursalID)
                ' Clearing first keeps repeated drop-down closes from adding the team twice.
                ReasignarToolStrip.ComboBox.Items.Clear() : cbxRepPrestamosToolStrip.ComboBox.Items.Clear()
                If sucursalTeam.GetValue(0).cargo = RecursoRol.Operaciones Then
                    cbxRepPrestamosToolStrip.ComboBox.Text = sucursalTeam.GetValue(0).ToString
                    ReasignarToolStrip.ComboBox.Text = sucursalTeam.GetValue(0).ToString
                Else
                    cbxRepPrestamosToolStrip.ComboBox.Items.AddRange(sucursalTeam)
                    cbxRepPrestamosToolStrip.ComboBox.SelectedIndex = 0
                    ReasignarToolStrip.ComboBox.Items.AddRange(sucursalTeam)
                    ReasignarToolStrip.ComboBox.SelectedIndex = 0
                End If
                reasignarMenuClicked = False
                downloadPrestamos(curSucursal.SucursalID, Apartaciones.Proximas, 0, True)
            End If
        Catch ex As Exception
            ' Unlike the other handlers, this one passes the error on to its caller after logging
            ' it.
            debugLog(ex, displayMessages) : Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Passing Nothing asks for paid-off loans without a branch filter.
    ''' </summary>
    Private Sub ToolStripSaldados_Click(sender As Object, e As System.EventArgs) Handles ToolStripSaldados.Click
        Try
            prestamosSaldados(Nothing, Apartaciones.Todas)
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Shows loans in the Cancelado state, which the context menu labels as suspended.
    ''' </summary>
    Private Sub ToolStrCancelado_Click(sender As Object, e As System.EventArgs) Handles ToolStrCancelado.Click
        Try
            prestamosEstatus(estadoDePrestamo.Cancelado, Apartaciones.Apartadas)
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
    Private Sub ToolStrAnulados_Click(sender As Object, e As System.EventArgs) Handles ToolStrAnulados.Click
        Try
            prestamosEstatus(estadoDePrestamo.Anulado, Apartaciones.Apartadas)
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
    Private Sub ToolStripRenegociado_Click(sender As Object, e As System.EventArgs) Handles ToolStripRenegociado.Click
        Try
            prestamosEstatus(estadoDePrestamo.Renegociado, Apartaciones.Apartadas)
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
    Private Sub TodoConToolStripB_Click(sender As Object, e As System.EventArgs) Handles TodoConToolStripB.Click
        Try
            ' Nothing as the branch with Apartaciones.Todas requests every loan regardless of
            ' branch.
            downloadPrestamos(Nothing, Apartaciones.Todas, 0, True)
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the owning form and the configuration that every handler relies on. If a
    ''' configuration is given, it switches the current thread culture to oConfig.curMoneda, which
    ''' drives FormatCurrency and CDbl here. When curOconfig is Nothing, the culture stays as it
    ''' was.
    ''' </summary>
    Public Sub setReferences(ByVal curPresTent As frmPresTent, ByVal curOconfig As curConf)
        Try
            PTent = curPresTent
            oConfig = curOconfig
            If IsNothing(oConfig) = False Then
                ' An unknown culture name makes CultureInfo throw. PTent and oConfig are already
                ' assigned by then, so only the culture change is lost.
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(oConfig.curMoneda)
            End If
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
    Public Sub New()
        Try
            InitializeComponent()
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
#End Region
#Region "List Menu"
    ''' <summary>
    ''' checkMaxLoans runs first, so any exception from it ends the handler before a loan is
    ''' touched. Annulled loans are refused. Any other state is reset to Indefinido at stage Cálculo
    ''' after confirmation.
    ''' </summary>
    Private Sub ReactivarToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ReactivarToolStripMenuItem.Click
        Try
            PTent.oPlanControl.checkMaxLoans()
            ' If the focused ID is not in curPrestamosTable, FindByPrestamoID yields Nothing and
            ' the next line throws into the Catch.
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If curPrestamoRow.Estado = estadoDePrestamo.Anulado Then
                PTent.statusText.Text = "Los Préstamos no se pueden reactivar luego de haberse anulado.  Use Sespender en vez de Anular la próxima vez."
            Else
                If MsgBox("¿Está seguro de reactivar el Préstamo " & curPrestamoRow.PrestamoID & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    PTent.oLoans.modificarEstado(curPrestamoRow, estadoDePrestamo.Indefinido, etapaDePrestamo.Cálculo)
                End If
            End If
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Annulment sets state Anulado and stage Cancelado. Once that is done, the Reactivar handler
    ''' above refuses the loan.
    ''' </summary>
    Private Sub AnularToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles AnularToolStripMenuItem.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If MsgBox("¿Está seguro de anular el Préstamo " & curPrestamoRow.PrestamoID & "? ", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                PTent.oLoans.modificarEstado(curPrestamoRow, estadoDePrestamo.Anulado, etapaDePrestamo.Cancelado)
            End If
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Although the menu says cancel, the prompt says suspend. It sets state Cancelado and stage
    ''' Interrumpida, which Reactivar can later reverse.
    ''' </summary>
    Private Sub CancelarToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles CancelarToolStripMenuItem.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If MsgBox("¿Está seguro de suspender el Préstamo " & curPrestamoRow.PrestamoID & "? ", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                PTent.oLoans.modificarEstado(curPrestamoRow, estadoDePrestamo.Cancelado, etapaDePrestamo.Interrumpida)
            End If
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
    Private Sub CalcularSaldoToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles CalcularSaldoToolStripMenuItem.Click
        Try
            PTent.calcularSaldo(ListPrestamos.FocusedItem.Text)
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
    Private Sub CalendarioDePagosToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles CalendarioDePagosToolStripMenuItem.Click
        Try
            PTent.oLoans.itinerarioDePagos(curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text), tipoDeItinerario.Completo)
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' ImportRow copies each selected loan into a separate table, keeping values and row state, so
    ''' the summary receives only the selection, in selection order.
    ''' </summary>
    Private Sub ResumenDePréstamoToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ResumenDePréstamoToolStripMenuItem.Click
        Dim curPrestamoTable As New CoreDB.prestamosDS.spPrestamosDataTable
        Dim curItem As ListViewItem = Nothing
        Try
            For Each curItem In ListPrestamos.SelectedItems
                curPrestamoTable.ImportRow(curPrestamosTable.FindByPrestamoID(curItem.Text))
            Next
            PTent.oLoans.resumenDePrestamo(curPrestamoTable)
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
#Region "Documentos"
#Region "Notificaciones"
    ''' <summary>
    ''' Raising creatingInforme first stops the installment hover handler from calling readAbonos
    ''' while the notice is produced. On failure the flag is lowered again so hover reads can
    ''' resume.
    ''' </summary>
    Private Sub NotificacionDeCobroToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles NotificacionDeCobroToolStripMenuItem.Click
        Try
            PTent.creatingInforme = True
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            PTent.oLoans.selectDoc(tipoDeDocumento.NotificacionDeCobro, Nothing, 0)
        Catch ex As Exception
            PTent.creatingInforme = False
            debugLog(ex, True)
        End Try
    End Sub
    Private Sub IntimacionDePagoToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles IntimacionDePagoToolStripMenuItem.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            ' AndAlso evaluates left to right and stops at the first False, so a failed check
            ' keeps the later picker dialogs from opening.
            If esNotarioAsignado() = True AndAlso _
               representacionLegal() = True AndAlso _
               representacionMinisterial() = True Then
                PTent.oLoans.selectDoc(tipoDeDocumento.Intimación, Nothing, 0)
            End If
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Makes sure the focused loan has a bailiff. When AlguacilID is null, a picker dialog opens,
    ''' and a chosen employee's ID is written to the row and saved through actualizarPrestamo. An
    ''' exception makes the function fall through and return False. The dialog is created before the
    ''' Try and disposed in Finally on every path, even when it is never shown.
    ''' </summary>
    Private Function representacionMinisterial() As Boolean
        Dim recursooAlguacil As New frmGetRecurso(PTent, RecursoRol.Alguacil) : Dim curRow As CoreDB.prestamosDS.spPrestamosRow = Nothing
        Try
            curRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If curRow.IsAlguacilIDNull = True Then
                recursooAlguacil.Owner = PTent : recursooAlguacil.ShowDialog()
                If recursooAlguacil.estaElRecursoElegido = True Then
                    curRow.AlguacilID = recursooAlguacil.oRecursoRow.EmpleadoID : PTent.oLoans.actualizarPrestamo(curRow)
                Else : Return True
                End If
            Else : Return True
            End If
            Return recursooAlguacil.estaElRecursoElegido
        Catch ex As Exception
            debugLog(ex, True)
        Finally
            recursooAlguacil.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Same flow as representacionMinisterial, but for the lawyer, stored in FirmaLegalID.
    ''' </summary>
    Private Function representacionLegal() As Boolean
        Dim recursooAbogado As New frmGetRecurso(PTent, RecursoRol.Abogado) : Dim curRow As CoreDB.prestamosDS.spPrestamosRow = Nothing
        Try
            curRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If curRow.IsFirmaLegalIDNull = True Then
                recursooAbogado.Owner = PTent : recursooAbogado.ShowDialog()
                If recursooAbogado.estaElRecursoElegido = True Then
                    curRow.FirmaLegalID = recursooAbogado.oRecursoRow.EmpleadoID : PTent.oLoans.actualizarPrestamo(curRow)
                Else : Return True
                End If
            Else : Return True
            End If
            Return recursooAbogado.estaElRecursoElegido
        Catch ex As Exception
            debugLog(ex, True)
        Finally
            recursooAbogado.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Same flow as representacionMinisterial, but for the notary, stored in NotarioID.
    ''' </summary>
    Private Function esNotarioAsignado() As Boolean
        Dim recursooNotario As New frmGetRecurso(PTent, RecursoRol.Notario) : Dim curRow As CoreDB.prestamosDS.spPrestamosRow = Nothing
        Try
            curRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If curRow.IsNotarioIDNull = True Then
                recursooNotario.Owner = PTent : recursooNotario.ShowDialog()
                If recursooNotario.estaElRecursoElegido = True Then
                    curRow.NotarioID = recursooNotario.oRecursoRow.EmpleadoID : PTent.oLoans.actualizarPrestamo(curRow)
                Else : Return True
                End If
            Else : Return True
            End If
            Return recursooNotario.estaElRecursoElegido
        Catch ex As Exception
            debugLog(ex, True)
        Finally
            recursooNotario.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' The demand needs a notary and a lawyer, but not a bailiff. creatingInforme is raised before
    ''' the checks, so hover reads stay blocked while the pickers are open.
    ''' </summary>
    Private Sub DemandaDePagoToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles DemandaDePagoToolStripMenuItem.Click
        Try
            PTent.creatingInforme = True
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If esNotarioAsignado() = True AndAlso _
               representacionLegal() = True Then
                PTent.oLoans.crearDemanda(tipoDeDocumento.Demanda)
            End If
        Catch ex As Exception
            PTent.creatingInforme = False
            debugLog(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' The embargo form gets the focused loan ID, and the document is requested after the modal
    ''' dialog closes, whatever the user did in it.
    ''' </summary>
    Private Sub EmbargoEjecutivoToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles EmbargoEjecutivoToolStripMenuItem.Click
        Dim oForm As frmEmbargo = Nothing
        Try
            oForm = New frmEmbargo(PTent, ListPrestamos.FocusedItem.Text)
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            oForm.Owner = PTent : oForm.ShowDialog()
            PTent.oLoans.selectDoc(tipoDeDocumento.EmbargoEjecutivo, Nothing, 0)
        Catch ex As Exception
            debugLog(ex, True)
        Finally
            ' oForm is still Nothing if the frmEmbargo constructor threw, hence the check before
            ' disposing.
            If oForm IsNot Nothing Then oForm.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' The vehicle description is read and stored in PTent.descripcionDeOposicion before the lawyer
    ''' and bailiff checks, so it is set even when no document follows.
    ''' </summary>
    Private Sub OposicionATransferenciaToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles OposicionATransferenciaToolStripMenuItem.Click
        Dim oForm As New frmDescInput
        Try
            oForm.Owner = PTent : oForm.StartPosition = FormStartPosition.CenterParent
            oForm.lblDescripcion.Text = "Descripción del vehículo objeto de la Oposición a Transferencia."
            oForm.ShowDialog() : PTent.descripcionDeOposicion = oForm.txtInput.Text
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If representacionLegal() = True AndAlso _
            representacionMinisterial() = True Then
                PTent.oLoans.selectDoc(tipoDeDocumento.OposiciónATransferencia, Nothing, 0)
            End If
        Catch ex As Exception
            debugLog(ex, True)
        Finally
            oForm.Dispose()
        End Try
    End Sub
#End Region
#End Region
    ''' <summary>
    ''' Opens the restructuring dialog in Refinanciación mode for the focused loan and disposes it
    ''' once the modal dialog closes.
    ''' </summary>
    Private Sub RenegociarToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles RenegociarToolStripMenuItem.Click
        Try
            Dim oForm As New frmRefinanciar(PTent, curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text), tipoDeRestructuracion.Refinanciación, oCoreCredit)
            oForm.Owner = PTent : oForm.ShowDialog() : oForm.Dispose()
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Copies each selected loan into a separate table, shows the reassignment dialog, and then
    ''' refreshes the list from those copies through updatePrestamoList.
    ''' </summary>
    Private Sub ReasignarRepToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ReasignarRepToolStripMenuItem1.Click
        Dim curPrestamoTable As New CoreDB.prestamosDS.spPrestamosDataTable
        Dim curitem As ListViewItem = Nothing
        Dim asignar As New frmAssign(PTent, False)
        Try
            For Each curitem In ListPrestamos.SelectedItems
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(curitem.Text)
                ' PTent.oLoans.spPrestamosRow is reused as a scratch slot, so after the loop it
                ' holds the copy of the last selected loan.
                PTent.oLoans.spPrestamosRow = curPrestamoTable.NewspPrestamosRow
                ' Copying ItemArray gives a detached duplicate, so curPrestamosTable is not
                ' altered while the copy table is built.
                PTent.oLoans.spPrestamosRow.ItemArray = curPrestamoRow.ItemArray
                curPrestamoTable.AddspPrestamosRow(PTent.oLoans.spPrestamosRow)
            Next
            asignar.Owner = PTent : asignar.ShowDialog()
            updatePrestamoList(curPrestamoTable)
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Merges changed loan rows into the cached table and the list. Rows at stage 1, 4, 5, 8 or 9
    ''' overwrite the cached row of the same ID. Any other stage removes both the cached row and its
    ''' list item. For example, a row at stage 8 is updated in place, while one at stage 2
    ''' disappears from the list.
    ''' </summary>
    Public Sub updatePrestamoList(ByVal PrestamoTable As CoreDB.prestamosDS.spPrestamosDataTable)
        ' The local curPrestamoRow hides the class-level member of that name, so this loop does
        ' not change the loan that the menu handlers act on.
        Dim curitem As ListViewItem = Nothing : Dim curPrestamoRow As CoreDB.prestamosDS.spPrestamosRow = Nothing
        Dim curLoandRow As CoreDB.prestamosDS.spPrestamosRow = Nothing
        Try
            For Each curPrestamoRow In PrestamoTable
                If curPrestamoRow.Etapa = 1 Or _
                    curPrestamoRow.Etapa = 8 Or _
                    curPrestamoRow.Etapa = 9 Or _
                    curPrestamoRow.Etapa = 4 Or _
                    curPrestamoRow.Etapa = 5 Then
                    ' If an ID with a kept stage is not cached, curLoandRow is Nothing and the
                    ' next line throws. The Catch then logs it, and the remaining rows are
                    ' skipped.
                    curLoandRow = curPrestamosTable.FindByPrestamoID(curPrestamoRow.PrestamoID)
                    curLoandRow.ItemArray = curPrestamoRow.ItemArray
                Else
                    If IsNothing(ListPrestamos) = False Then
                        curLoandRow = curPrestamosTable.FindByPrestamoID(curPrestamoRow.PrestamoID)
                        For Each curitem In ListPrestamos.Items
                            If curitem.Text = curPrestamoRow.PrestamoID Then
                                ' A loan may be listed without a cached row, so the row is removed
                                ' only when found, while the list item is removed regardless.
                                If IsNothing(curLoandRow) = False Then curPrestamosTable.RemovespPrestamosRow(curLoandRow)
                                ListPrestamos.Items(curitem.Index).Remove()
                                ' Leaving the loop right after the removal avoids continuing to
                                ' enumerate ListPrestamos.Items after it has changed.
                                Exit For
                            End If
                        Next
                    End If
                End If
                ' Committing after each row makes removed rows vanish for good and marks
                ' overwritten rows as unchanged, so later FindByPrestamoID calls see the merged
                ' state.
                curPrestamosTable.AcceptChanges()
            Next
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

#End Region
End Class
