' Drives loan-level actions from the loan list: opening the payment dialog, showing receipt
' copies, opening the document-model editor, reassigning the notary on selected loans, printing
' contracts and demands, and placing two floating buttons over the focused list item. Most
' handlers find the working loan by passing the text of the focused or selected ListPrestamos item
' to curPrestamosTable.FindByPrestamoID, so that table has to contain the rows shown in the list.
' Shared flags gate behavior: progLoaded and fillingLoanList keep events raised during loading
' from acting, reasignarMenuClicked lets a notary selection apply only after the menu was opened,
' and prestamoParaCobrosCargado lets a caller preset the row cobrar uses. In builds without
' developerFlag each handler wraps its body in Try and logs failures through debug.debugLog.
Imports System.Drawing.Drawing2D
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Windows.Forms.ListView
Imports CoreBase
Imports loanBase
Imports coreTypes
Imports ProBase
Imports TalteNo.Enums
Imports CoreDB.prestamosDS

Partial Public Class LoanControl
    Inherits coreCredits
    ''' <summary>
    ''' Gates txtTermino_KeyDown, FloadingButtons and the notary reassignment, so events raised
    ''' before it is True do nothing.
    ''' </summary>
    Public progLoaded As Boolean
    ''' <summary>
    ''' While False, edits to txtGraciaMoratoria are not copied into PTent.aContract.PrestamoRow.
    ''' </summary>
    Public prestamoComenzado As Boolean
    ''' <summary>
    ''' Passed to the document editor opened from lnkActo as the act to show; it starts as
    ''' "Préstamo".
    ''' </summary>
    Public curActoString As String = "Préstamo"
    ''' <summary>
    ''' Set by opening the notary menu and cleared after every selection change, so a notary is
    ''' applied only when the change follows a click or drop-down of that menu.
    ''' </summary>
    Public reasignarMenuClicked As Boolean
    ''' <summary>
    ''' Handed to each frmItemList used to pick witnesses.
    ''' </summary>
    Private oConfig As New Config.curConf


#Region "CobrosBlock"
    ''' <summary>
    ''' When True, cobrar uses the row already placed in PTent.oLoans.spPrestamosRow instead of
    ''' reading the list selection; cobrar clears it on each call, so it holds for one call only.
    ''' </summary>
    Public prestamoParaCobrosCargado As Boolean
#End Region
    ''' <summary>
    ''' Starts True, so the notary handler ignores selection changes for as long as it stays True.
    ''' </summary>
    Private fillingLoanList As Boolean = True
    ''' <summary>
    ''' Lookup table for the loans in ListPrestamos, keyed by the item text that FindByPrestamoID
    ''' receives.
    ''' </summary>
    Public curPrestamosTable As New spPrestamosDataTable



    ''' <summary>
    ''' Opens the payment dialog for one loan after three checks in order: the employee's COBROS
    ''' permission, the LegalCobros permission when the loan is in stage 5, and a stage outside the
    ''' set the dialog refuses. Failures are logged and rethrown, so the calling handlers catch and
    ''' log them again.
    ''' </summary>
    Friend Sub cobrar()

        Dim vOpenCobrosForms As frmCobros = Nothing, isOpen As Boolean
#If Not developerFlag Then
        Try
#End If
            'Gets The Current Prestamo Row

            If Not PTent.oLoans.estaAutorizado(Funciones.COBROS, PTent.oConfig.curEmpleadoCargo) Then
                debug.handleMessage("No está autorizado para ejercer esta función.  Para ejercerla debe contactar a sus superior y pedir que se la autorice.")
                Exit Sub
            End If

            ' The empty True branch keeps a row preloaded by the caller; otherwise the first
            ' selected list item picks the row, and FindByPrestamoID returns Nothing when the
            ' item's text is not a key in curPrestamosTable.
            If prestamoParaCobrosCargado Then
            Else
                PTent.oLoans.spPrestamosRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.SelectedItems.Item(0).Text)
            End If

            ' Cleared before any check that might exit, so a denied or refused loan never leaves
            ' the flag set for the next call.
            prestamoParaCobrosCargado = False

            ' Stage 5 needs the LegalCobros permission in addition to COBROS.
            If PTent.oLoans.spPrestamosRow.Etapa = 5 AndAlso Not PTent.oLoans.estaAutorizado(Funciones.LegalCobros, PTent.oConfig.curEmpleadoCargo) Then

                Debug.handleMessage("No está autorizado para cobrar préstamos en legal.  Para ejercerla debe contactar a sus superior y pedir que se la autorice.")
                Exit Sub

            End If

            ' Stages 0, 3, 6, 10 and 11 are refused with the message that payments need an active
            ' loan.
            If PTent.oLoans.spPrestamosRow.Etapa = 0 Or PTent.oLoans.spPrestamosRow.Etapa = 10 Or PTent.oLoans.spPrestamosRow.Etapa = 6 _
            Or PTent.oLoans.spPrestamosRow.Etapa = 11 Or PTent.oLoans.spPrestamosRow.Etapa = 3 Then

                Debug.handleMessage("No se pueden hacer cobros en Préstamos que no estén activos.  Para reactivar este Préstamo debe ir al menu Modificar Estado y reactivarlo.")
                Exit Sub

            Else
                ' isOpen is set only after the form exists, so the Finally block calls destroy
                ' only on a constructed form.
                vOpenCobrosForms = New CoreBase.frmCobros(PTent, PTent.oLoans.spPrestamosRow, False)
                isOpen = True
                vOpenCobrosForms.Owner = PTent
                ' Each permission check enables one feature of the dialog: the receipt-type link
                ' needs INSERCION_NUMERO_DE_FACTURA, and discounts need PERDONAR_MORA_NORMALES.
                vOpenCobrosForms.lnkReciboTipo.Enabled = PTent.oLoans.estaAutorizado(Funciones.INSERCION_NUMERO_DE_FACTURA, PTent.oConfig.curEmpleadoCargo)
                vOpenCobrosForms.enableDescuentos = PTent.oLoans.estaAutorizado(Funciones.PERDONAR_MORA_NORMALES, PTent.oConfig.curEmpleadoCargo)
                Dim confirmDos As Boolean
                ' The AskForEachPayment parameter is parsed as a Boolean; text that is not "True"
                ' or "False" leaves confirmDos False, so the dialog then does not ask for
                ' confirmation.
                Boolean.TryParse(PTent.oLoans.spParametrosTA.spParametroID(ParamTypes.AskForEachPayment), confirmDos)
                vOpenCobrosForms.confirmarCobros = confirmDos
                ' Modal, so destroy in the Finally block runs only after the user closes the
                ' dialog.
                vOpenCobrosForms.ShowDialog()

            End If

#If Not developerFlag Then
        Catch ex As Exception
            ' The exception is logged with the configured display setting and then rethrown to the
            ' caller.
            debug.debugLog(ex, Config.curConf.displayMessages, Nothing)
            Throw ex
        Finally
            Try
                ' Errors from destroy are swallowed so they cannot replace an exception already on
                ' its way out; with developerFlag defined this whole block is compiled out.
                If isOpen Then
                    vOpenCobrosForms.destroy()
                End If

            Catch

            End Try
#End If
#If Not developerFlag Then
        End Try
#End If

    End Sub

    ''' <summary>
    ''' Menu entry point for payments; cobrar's rethrown errors are logged here with display on.
    ''' </summary>
    Private Sub CobrarToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CobrarToolStripMenuItem.Click
#If Not developerFlag Then
        Try
#End If
            cobrar()
#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, True, Nothing)
        End Try
#End If
    End Sub

    ''' <summary>
    ''' Downloads the stored copy of the receipt for the focused installment, named with the loan's
    ''' client.
    ''' </summary>
    Private Sub VerCopiaDeReciboToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerCopiaDeReciboToolStripMenuItem.Click
#If Not developerFlag Then
        Try
#End If
            Dim enteString As String
            ' "Ninguno" in the receipt column marks an installment with no receipt, so there is
            ' nothing to download.
            If ListCuotas.FocusedItem.SubItems(Columns.CuotasNumeroRecibo).Text = "Ninguno" Then
                Debug.handleMessage("La cuota no tiene recibo asignado.")
                Exit Sub
            End If
            ' The installment's loan ID column selects the loan, which is then stored in the
            ' shared curPrestamoRow.
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListCuotas.FocusedItem.SubItems(Columns.CuotaPrestatoID).Text)
            enteString = PTent.oLoans.spClientesTA.spClienteRetrieveNombre(curPrestamoRow.ClienteID)
            ' The receipt number and client name identify the file, and spCobrosBlob selects the
            ' store of payment copies.
            PTent.oLoans.descargarDigitalCopia(ListCuotas.FocusedItem.SubItems(Columns.CuotasNumeroRecibo).Text, enteString, DigitalFilesTypes.spCobrosBlob)
#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, True, Nothing)
        End Try
#End If

    End Sub

    ''' <summary>
    ''' Opens the document-model editor, unless encapsulation is on, in which case it offers to turn
    ''' encapsulation off and close the program.
    ''' </summary>
    Private Sub lnkActo_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkActo.LinkClicked
#If Not developerFlag Then
        Try
#End If
            If Config.curConf.developingMachine Then Debug.handleMessage("curActoString " & curActoString, "autoEditFormat", True, False)

            ' Either flag blocks the editor; answering Yes clears both and closes PTent, and
            ' answering No leaves everything unchanged.
            If Config.curConf.encapsular Or Config.curConf.estaEncapsulado Then
                If MsgBox("Antes de usar la opción para  modificar modelos de documentos debe deshabilitar la función Encapsular y reiniciar PresTent.  ¿Desea continuar?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Config.curConf.encapsular = False
                    Config.curConf.estaEncapsulado = False
                    PTent.Close()
                End If
            Else
                Dim documentsControl As Documentos.frmDocuments = Nothing

                Try
                    ' The editor gets its own copy of the data connection from coreDataCopy.
                    Dim connection As CoreDB.coreData = PTent.oLoans.coreDataCopy()
                    Dim uiObject As Object = PTent

#If developerPhase = "2.0.0" Or developerPhase = "2.0.1" Or developerPhase = "2.0.2" Then

                    ' The developerPhase constant chooses at compile time which enum gives the app
                    ' mode to the editor's constructor.
                    documentsControl = New Documentos.frmDocuments(connection, uiObject, Documentos.DocTypes.AnotacionDeDocTypes.app, curActoString)
#Else
                    documentsControl = New Documentos.frmDocuments(connection, uiObject, coreTypes.DocumentMode.app, curActoString)
#End If
                    PTent = uiObject
                    documentsControl.Owner = PTent
                    documentsControl.StartPosition = FormStartPosition.CenterParent
                    documentsControl.ShowDialog()
                    ' Restores the main window to normal size once the modal editor closes.
                    PTent.WindowState = FormWindowState.Normal

                Catch ex As Exception
                    debug.debugLog(ex, True, Nothing)
                Finally
                    Try
                        ' documentsControl stays Nothing when the constructor throws, so destroy
                        ' is called only on a built form, and its own errors are ignored.
                        If documentsControl IsNot Nothing Then
                            documentsControl.destroy()
                        End If
                    Catch
                    End Try
                End Try
            End If

#If Not developerFlag Then
        Catch ex As Exception
           debug.debugLog(ex, True, Nothing)
        End Try
#End If

    End Sub

    ''' <summary>
    ''' Handles both Click and DropDown so that either way of opening the notary menu arms the next
    ''' selection change.
    ''' </summary>
    Private Sub AsignarNotarioToolStrip_Click(sender As System.Object, e As System.EventArgs) Handles AsignarNotarioToolStrip.Click, AsignarNotarioToolStrip.DropDown
#If Not developerFlag Then
        Try
#End If
            reasignarMenuClicked = True


#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, True, Nothing)
        End Try
#End If

    End Sub

    ''' <summary>
    ''' Assigns the chosen notary to every selected loan, saves each one, refreshes the list with
    ''' the changed rows and reports how many were moved.
    ''' </summary>
    Private Sub AsignarNotarioToolStrip_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles AsignarNotarioToolStrip.SelectedIndexChanged
        Dim curTable As New spPrestamosDataTable
        Dim curItem As ListViewItem = Nothing, curPrestamoRow As spPrestamosRow = Nothing
        Dim counter As Integer
#If Not developerFlag Then
        Try
#End If
            ' All three conditions must hold, so selection changes made while loading or while
            ' filling the loan list are ignored.
            If progLoaded = True And reasignarMenuClicked = True AndAlso Not fillingLoanList Then
                For Each curItem In ListPrestamos.SelectedItems
                    curPrestamoRow = curTable.NewspPrestamosRow
                    With curPrestamoRow
                        ' Copying ItemArray gives a detached copy of the cached row, so
                        ' curPrestamosTable's own row is not edited; only the copy gets the new
                        ' NotarioID.
                        .ItemArray = curPrestamosTable.FindByPrestamoID(curItem.Text).ItemArray
                        .NotarioID = AsignarNotarioToolStrip.ComboBox.SelectedItem.EmpleadoID
                        ' Saved one loan at a time; if a save throws, earlier loans stay saved,
                        ' and the summary message and list refresh are skipped.
                        PTent.oLoans.actualizarPrestamo(curPrestamoRow)
                        curTable.AddspPrestamosRow(curPrestamoRow)
                        ' AcceptChanges marks the copied rows unchanged inside the local table
                        ' after they have been saved.
                        curTable.AcceptChanges()
                        counter += 1
                    End With
                Next
                ' Only the reassigned rows are passed back to the list; with three loans selected,
                ' counter is 3 and the message says 3 loans were transferred.
                updatePrestamoList(curTable)
                debug.handleMessage(((counter) & " Préstamos han sido trasferidos satisfactoriamente a cargo de " & AsignarNotarioToolStrip.ComboBox.SelectedItem.ToString & " como representación de Notario Público."))

            End If
#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, True, Nothing)

        Finally

#End If
            ' Always runs after the If, in both builds, so the next reassignment needs the menu
            ' opened again.
            reasignarMenuClicked = False
#If Not developerFlag Then
        End Try
#End If

    End Sub

    ''' <summary>
    ''' Prints a contract of the given act type for the loan focused in ListPrestamos; the
    ''' curPrestamoRow argument is replaced by that lookup before use.
    ''' </summary>
    Public Sub imprimirContrato(ByVal tipoDeContrato As coreTypes.TipoDeActo, ByVal curPrestamoRow As spPrestamosRow)
#If Not developerFlag Then
        Try
#End If
            Dim curFrmItemList As frmItemList = New frmItemList(PTent.oLoans.coreDataCopy, oConfig, coreTypes.loadingOption.NotariosAuthorized), curEmpleadoRow As CoreDB.RecursosHDS.spEmpleadosRow = Nothing, segEmpleadoRow As CoreDB.RecursosHDS.spEmpleadosRow = Nothing

            ' The row is taken from the focused item, so the result depends on the list focus
            ' rather than on the row passed in.
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            '*********************************************************************
            If Config.curConf.developingMachine Then Debug.handleMessage("Entered imprimirContrato ...0", "createContratoDePrestamo", Config.curConf.developingMachine, Config.curConf.developingMachine)
            '*********************************************************************

            'Here We Need To find out if this is a pagaré or a Acto notarial
            If tipoDeContrato = coreTypes.TipoDeActo.PagareNotarial Or tipoDeContrato = coreTypes.TipoDeActo.ActoNotarial _
            Or tipoDeContrato = coreTypes.TipoDeActo.ActoHipotecario Then

#Region "UnPagareNotarial"
                'If the agreement is a pagare notarial
                If curPrestamoRow.IsNotarioIDNull Then
                    'This message will be displayed to the user if he or she wants to save a pagare notarial form.
                    Dim test1 As Object = (MsgBox("Antes de crear este tipo de documento debe asignar un notario al Préstamo o debe modificar el modelo para agregarle los datos del notario y los testigos a travéz de la herramienta Docuemntos en el menú Empresa --> Documentos.  Recuerde darle al enlace Aplicar Cambios luego de editar y guardar los cambios al modelo de documento.  ¿Desea Continuar?", MsgBoxStyle.YesNo, "Préstamo"))
                    ' Without a notary the user may still go on, since the message says the notary
                    ' data can be put into the document model instead.
                    If test1 = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
#Region "GetWitnesses"
                'this will bring a list of people to sellect 1 witness for the document.
                curFrmItemList.Owner = PTent
                ' The notarial types need at least one witness; the list is loaded with the
                ' NotariosAuthorized option.
                curFrmItemList.ShowDialog()
                ' The cancel flag and the selected row are read before Dispose, because the form
                ' is not used after that.
                Dim canceladoNotarioYTestigos As Boolean = curFrmItemList.operacionCancelada
                'we'll set the curEmpleadoRow to the selected witness.
                curEmpleadoRow = curFrmItemList.curEmpleadoRow
                curFrmItemList.Dispose()
                ' Cancelling the first witness stops the print before the loan row is changed.
                If canceladoNotarioYTestigos Then
                    Debug.handleMessage("La operación ha sido cancelada.")
                    Exit Sub
                End If
                ' Gives focus back to the main window after the modal list closes.
                PTent.Activate()
                'this message will diplay to the user if he or she wants to chose a second witness.
                If MsgBox("¿Desea elegir un segundo testigo?", MsgBoxStyle.YesNo, "Seleccionar Testigo") = MsgBoxResult.Yes Then
                    ' A fresh list form is built because the first one was disposed.
                    curFrmItemList = New frmItemList(PTent.oLoans.coreDataCopy, oConfig, coreTypes.loadingOption.NotariosAuthorized)
                    'this will create a list of people from which to select the second witness
                    curFrmItemList.Owner = PTent
                    curFrmItemList.ShowDialog()
                    'if the operation was cancelled by the user. The operation would be stoped.
                    If curFrmItemList.operacionCancelada Then
                        curFrmItemList.Dispose()
                        Debug.handleMessage("La operación ha sido cancelada.")
                        Exit Sub
                    End If
                    'we'll set the SegEmpleadoRow to the selected witness.
                    segEmpleadoRow = curFrmItemList.curEmpleadoRow
                    curFrmItemList.Dispose()
                    PTent.Activate()
                    'this message will diplay to the user if he or she selects the same person as the first and second witness.
                    If curEmpleadoRow.EmpleadoID = segEmpleadoRow.EmpleadoID Then
                        ' Choosing the same employee twice only asks for confirmation; answering
                        ' Yes prints with that person in both witness slots.
                        If MsgBox("Se ha seleccionado al mismo testigo 2 veces.  ¿Desea continuar?", MsgBoxStyle.YesNo, "Selecionar Testigo") = MsgBoxResult.No Then
                            PTent.statusText.Text = "La impresión ha sido cancelada."
                            Exit Sub
                        End If
                    End If
                End If
#End Region
#End Region
                'the end of the if block
            End If
            ' Act types outside the notarial set reach this point with both witness rows still
            ' Nothing.
            PTent.Activate()
            'Here we create a new contract and prepare it so that it can be used to create the document
            'First of all we need to save the document so that the loan has a tipoDeActo 
            curPrestamoRow.TipoDeActo = tipoDeContrato
            ' The contract gets the loan row with its new TipoDeActo and the witness rows, which
            ' may be Nothing.
            Dim curContract As unContrato = New unContrato(PTent.oLoans.coreDataCopy, curPrestamoRow, curEmpleadoRow, segEmpleadoRow)
            If Config.curConf.developingMachine Then Debug.handleMessage("Entereing PTent.oLoans.selectDoc ...0", "createContratoDePrestamo", Config.curConf.developingMachine, Config.curConf.developingMachine)
            ' selectDoc gets the contract and a zero decimal and produces the document.
            PTent.oLoans.selectDoc(tipoDeDocumento.Contrato, curContract, 0D)

#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, Config.curConf.displayMessages, Nothing)
            Throw ex
        End Try
#End If

    End Sub

    ''' <summary>
    ''' Prints a contract of the given act type for the focused loan, with the same witness steps as
    ''' the other overload, but restores the loan's stored act afterwards for types past
    ''' PagaréSimple.
    ''' </summary>
    Public Sub imprimirContrato(ByVal tipoDeContrato As coreTypes.TipoDeActo)
#If Not developerFlag Then
        Try
#End If
            Dim curFrmItemList As frmItemList = New frmItemList(PTent.oLoans.coreDataCopy, oConfig, coreTypes.loadingOption.NotariosAuthorized), curPrestamoRow As spPrestamosRow = Nothing, EmpleadoRow As CoreDB.RecursosHDS.spEmpleadosRow = Nothing, segEmpleadoRow As CoreDB.RecursosHDS.spEmpleadosRow = Nothing

            ' The loan comes from the focused item of ListPrestamos; FindByPrestamoID returns
            ' Nothing for an unknown key.
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
#Region ""
            '*********************************************************************
            If Config.curConf.developingMachine Then Debug.handleMessage("Entered imprimirContrato ...0", "createContratoDePrestamo", Config.curConf.developingMachine, Config.curConf.developingMachine)
            '*********************************************************************

            'Here We Need To find out if this is a pagaré or a Acto notarial
            If tipoDeContrato = coreTypes.TipoDeActo.PagareNotarial Or tipoDeContrato = coreTypes.TipoDeActo.ActoNotarial _
            Or tipoDeContrato = coreTypes.TipoDeActo.ActoHipotecario Then

#Region "UnPagareNotarial"
                'If the agreement is a pagare notarial
                If curPrestamoRow.IsNotarioIDNull Then
                    'This message will be displayed to the user if he or she wants to save a pagare notarial form.
                    Dim test1 As Object = (MsgBox("Antes de crear este tipo de documento debe asignar un notario al Préstamo o debe modificar el modelo para agregarle los datos del notario y los testigos a travéz de la herramienta Docuemntos en el menú Empresa --> Documentos.  Recuerde darle al enlace Aplicar Cambios luego de editar y guardar los cambios al modelo de documento.  ¿Desea Continuar?", MsgBoxStyle.YesNo, "Préstamo"))
                    If test1 = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
#Region "GetWitnesses"
                'this will bring a list of people to sellect 1 witness for the document.
                curFrmItemList.Owner = PTent
                ' First witness picker; as in the other overload, the cancel flag is read before
                ' the form is disposed.
                curFrmItemList.ShowDialog()
                Dim canceladoNotarioYTestigos As Boolean = curFrmItemList.operacionCancelada
                'we'll set the EmpleadoRow to the selected witness.
                EmpleadoRow = curFrmItemList.curEmpleadoRow
                curFrmItemList.Dispose()
                If canceladoNotarioYTestigos Then
                    Debug.handleMessage("La operación ha sido cancelada.")
                    Exit Sub
                End If
                PTent.Activate()
                'this message will diplay to the user if he or she wants to chose a second witness.
                If MsgBox("¿Desea elegir un segundo testigo?", MsgBoxStyle.YesNo, "Seleccionar Testigo") = MsgBoxResult.Yes Then
                    ' Second picker, built anew because the first form was disposed.
                    curFrmItemList = New frmItemList(PTent.oLoans.coreDataCopy, oConfig, coreTypes.loadingOption.NotariosAuthorized)
                    'this will create a list of people from which to select the second witness
                    curFrmItemList.Owner = PTent
                    curFrmItemList.ShowDialog()
                    'if the operation was cancelled by the user. The operation would be stoped.
                    If curFrmItemList.operacionCancelada Then
                        curFrmItemList.Dispose()
                        Debug.handleMessage("La operación ha sido cancelada.")
                        Exit Sub
                    End If
                    'we'll set the SegEmpleadoRow to the selected witness.
                    segEmpleadoRow = curFrmItemList.curEmpleadoRow
                    curFrmItemList.Dispose()
                    PTent.Activate()
                    'this message will diplay to the user if he or she selects the same person as the first and second witness.
                    If EmpleadoRow.EmpleadoID = segEmpleadoRow.EmpleadoID Then
                        ' Answering No writes the cancel text to the status bar and stops without
                        ' printing.
                        If MsgBox("Se ha seleccionado al mismo testigo 2 veces.  ¿Desea continuar?", MsgBoxStyle.YesNo, "Selecionar Testigo") = MsgBoxResult.No Then
                            PTent.statusText.Text = "La impresión ha sido cancelada."
                            Exit Sub
                        End If
                    End If
                End If
#End Region
#End Region
                'the end of the if block
            End If
            PTent.Activate()
            'Here we create a new contract and prepare it so that it can be used to create the document
            'First of all we need to save the document so that the loan has a tipoDeActo 
            Dim actoDelPrestamo As Object = curPrestamoRow.TipoDeActo
            ' The act is written to the row before the contract is built, because unContrato reads
            ' the act from the row.
            curPrestamoRow.TipoDeActo = tipoDeContrato
            ' The witness rows are Nothing for act types that skip the witness steps.
            Dim curContract As unContrato = New unContrato(PTent.oLoans.coreDataCopy, curPrestamoRow, EmpleadoRow, segEmpleadoRow)
            If Config.curConf.developingMachine Then Debug.handleMessage("Entereing PTent.oLoans.selectDoc ...0", "createContratoDePrestamo", Config.curConf.developingMachine, Config.curConf.developingMachine)
            ' Runs before the act is restored, so the document is made with the requested act
            ' type.
            PTent.oLoans.selectDoc(tipoDeDocumento.Contrato, curContract, 0D)
            ' A letter or custom document (past the editor's seven acts) does not replace the loan's act.
            If tipoDeContrato > coreTypes.TipoDeActo.PagaréSimple Then curPrestamoRow.TipoDeActo = actoDelPrestamo
#End Region
#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, Config.curConf.displayMessages, Nothing)
            Throw ex
        End Try
#End If

    End Sub
#Region ""
    ''' <summary>
    ''' Each menu handler below passes one act type to the single-argument imprimirContrato and logs
    ''' any error it rethrows.
    ''' </summary>
    Private Sub PagaréNotarialToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PagaréNotarialToolStripMenuItem.Click
#If Not developerFlag Then
        Try
#End If
            imprimirContrato(coreTypes.TipoDeActo.PagareNotarial)
#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, True, Nothing)
        End Try
#End If

    End Sub
    Private Sub ActoNotarialToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ActoNotarialToolStripMenuItem.Click
#If Not developerFlag Then
        Try
#End If
            imprimirContrato(coreTypes.TipoDeActo.ActoNotarial)
#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, True, Nothing)
        End Try
#End If

    End Sub

    Private Sub ActoHipotecarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActoHipotecarioToolStripMenuItem.Click
#If Not developerFlag Then
        Try
#End If
            imprimirContrato(coreTypes.TipoDeActo.ActoHipotecario)
#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, True, Nothing)
        End Try
#End If

    End Sub

    Private Sub ContratoPrendarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContratoPrendarioToolStripMenuItem.Click
#If Not developerFlag Then
        Try
#End If
            imprimirContrato(coreTypes.TipoDeActo.ContratoPrendario)
#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, True, Nothing)
        End Try
#End If

    End Sub

    Private Sub ContratoDePréstamoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ContratoDePréstamoToolStripMenuItem.Click
#If Not developerFlag Then
        Try
#End If
            imprimirContrato(coreTypes.TipoDeActo.ContratoDePrestamo)
#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, True, Nothing)
        End Try
#End If

    End Sub

    Private Sub ContratoSimpleToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ContratoSimpleToolStripMenuItem.Click
#If Not developerFlag Then
        Try
#End If
            ' The Contrato Simple item prints the ConsentimientoSimple act.
            imprimirContrato(coreTypes.TipoDeActo.ConsentimientoSimple)
#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, True, Nothing)
        End Try
#End If

    End Sub
#End Region
    Private Sub TabCrearPrestamo_Leave(sender As Object, e As System.EventArgs) Handles TabCrearPrestamo.Leave
#If Not developerFlag Then
        Try
#End If
#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, True, Nothing)
        End Try
#End If

    End Sub

    ''' <summary>
    ''' Copies the grace term into the contract in progress once a loan has been started.
    ''' </summary>
    Private Sub txtGraciaMoratoria_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtGraciaMoratoria.TextChanged
#If Not developerFlag Then
        Try
#End If
            If prestamoComenzado Then
                If txtGraciaMoratoria.Text = Nothing Then Exit Sub
                ' Byte.Parse accepts only whole numbers from 0 to 255; text such as "300" or "abc"
                ' throws, gets logged, and the stored term stays as it was.
                PTent.aContract.PrestamoRow.perdonMoratorioTermino = Byte.Parse(txtGraciaMoratoria.Text)
            End If
#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, True, Nothing)
        End Try
#End If

    End Sub

    ''' <summary>
    ''' Pressing Enter or Tab in the term field recalculates the payment schedule, once the program
    ''' is loaded.
    ''' </summary>
    Private Sub txtTermino_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTermino.KeyDown

#If Not developerFlag Then
        Try
#End If
            If progLoaded = True AndAlso (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab) Then
                recalcularLosPagos(True)
            End If
#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, True, Nothing)
        End Try
#End If

    End Sub

    ''' <summary>
    ''' Opens the annotations of the first selected loan as a loan follow-up.
    ''' </summary>
    Private Sub cmdAnotaciones_Click(sender As Object, e As EventArgs) Handles cmdAnotaciones.Click
#If Not developerFlag Then
        Try
#End If
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.SelectedItems(0).Text)
            PTent.anotaciones(curPrestamoRow, tipoDeSeguimientos.Prestamo, True)
#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, Config.curConf.displayMessages, Nothing)
        End Try
#End If

    End Sub

    ''' <summary>
    ''' Shows the annotations and payments buttons next to the focused row and shows its
    ''' description, or hides them all when the selection is not exactly one item.
    ''' </summary>
    Private Sub FloadingButtons()
        Dim loc As New Point

#If Not developerFlag Then
        Try
#End If
            If progLoaded Then
                ' Two or more selected items, or none, hide the buttons, since each button acts on
                ' one loan.
                If ListPrestamos.SelectedItems.Count = 1 Then
                    ' The annotations button goes 3 px right of the row's left edge and 18 px
                    ' below its top; for a row at (0, 40) that is (3, 58).
                    loc.X = ListPrestamos.FocusedItem.Bounds.Location.X + 3
                    loc.Y = ListPrestamos.FocusedItem.Bounds.Location.Y + 18
                    cmdAnotaciones.Location = loc
                    cmdAnotaciones.Visible = True
                    ' Only X moves, so the payments button shares the Y; for that row with width
                    ' 300, Right is 300 and the button goes to (303, 58).
                    loc.X = ListPrestamos.FocusedItem.Bounds.Right + 3
                    cmdCobros.Location = loc
                    cmdCobros.Visible = True
                    ' The focused loan's ID and the cached table are enough to fill the
                    ' description tip.
                    PTent.retrievePrestamoDescription(ListPrestamos.FocusedItem.Text, curPrestamosTable)
                Else
                    ' The tip is hidden together with the buttons so no stale description stays on
                    ' screen.
                    PTent.descriptionTip.Hide(PTent)
                    cmdAnotaciones.Visible = False
                    cmdCobros.Visible = False
                End If
            End If

#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, Config.curConf.displayMessages, Nothing)
        End Try
#End If

    End Sub

    ''' <summary>
    ''' Builds a simple payment demand for the focused loan.
    ''' </summary>
    Private Sub DemandaDePagoSimpleToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DemandaDePagoSimpleToolStripMenuItem.Click
#If Not developerFlag Then
        Try
#End If
            ' creatingInforme is set before the demand is built and cleared here only when an
            ' exception is caught.
            PTent.creatingInforme = True
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            ' The loan is stored in the shared curPrestamoRow first; the call itself gets only the
            ' document type.
            PTent.oLoans.crearDemanda(tipoDeDocumento.ConsentimientoPDF)
#If Not developerFlag Then
        Catch ex As Exception
            PTent.creatingInforme = False
            debug.debugLog(ex, True, Nothing)
        End Try
#End If

    End Sub

    Private Sub cmdCobros_Click(sender As Object, e As EventArgs) Handles cmdCobros.Click
#If Not developerFlag Then
        Try
#End If
            cobrar()
#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, True, Nothing)
        End Try
#End If

    End Sub

    ''' <summary>
    ''' Records the clicked loan for PTent; a left click loads its installments and places the
    ''' floating buttons, and a right click hides them.
    ''' </summary>
    Private Sub ListPrestamos_MouseClick(sender As Object, e As MouseEventArgs) Handles ListPrestamos.MouseClick

#If Not developerFlag Then
        Try
#End If
            ' Stored for every button, so PTent.cuotaPrestamoID follows the focused loan even when
            ' a right click only hides the buttons.
            PTent.cuotaPrestamoID = ListPrestamos.FocusedItem.Text
            If e.Button = MouseButtons.Right Then
                cmdAnotaciones.Visible = False
                cmdCobros.Visible = False
            ElseIf e.Button = MouseButtons.Left Then
                ' The installment list is filled before the buttons are placed, for the same loan
                ' ID.
                distributeCuotas(curPrestamosTable.FindByPrestamoID(PTent.cuotaPrestamoID))
                FloadingButtons()
            End If
#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, True, Nothing)
        End Try
#End If

    End Sub

    ''' <summary>
    ''' Leaving the loan box hides the tip and both buttons so they do not float over another
    ''' control.
    ''' </summary>
    Private Sub prestamosBox_Leave(sender As Object, e As EventArgs) Handles prestamosBox.Leave
#If Not developerFlag Then
        Try
#End If
            PTent.descriptionTip.Hide(PTent)
            cmdAnotaciones.Visible = False
            cmdCobros.Visible = False
#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, True, Nothing)
        End Try
#End If

    End Sub

    ''' <summary>
    ''' The same hiding as on Leave, here when the mouse leaves the box.
    ''' </summary>
    Private Sub prestamosBox_MouseLeave(sender As Object, e As EventArgs) Handles prestamosBox.MouseLeave
#If Not developerFlag Then
        Try
#End If
            PTent.descriptionTip.Hide(PTent)
            cmdAnotaciones.Visible = False
            cmdCobros.Visible = False
#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, True, Nothing)
        End Try
#End If

    End Sub

    ''' <summary>
    ''' Hovering over the tab outside the list also hides the tip and buttons.
    ''' </summary>
    Private Sub TabPrestamos_MouseHover(sender As Object, e As EventArgs) Handles TabPrestamos.MouseHover
#If Not developerFlag Then
        Try
#End If
            PTent.descriptionTip.Hide(PTent)
            cmdAnotaciones.Visible = False
            cmdCobros.Visible = False
#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, Config.curConf.displayMessages, Nothing)
        End Try
#End If
    End Sub

    ''' <summary>
    ''' Collects the payment-in-kind details for the focused loan, then builds the notarial document
    ''' from them.
    ''' </summary>
    Private Sub DaciónEnPagoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DaciónEnPagoToolStripMenuItem.Click
#If Not developerFlag Then
        Try
#End If
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            Dim frmDacion As frmDacion = New frmDacion(PTent, curPrestamoRow)
            frmDacion.Owner = PTent
            frmDacion.ShowDialog()
            ' The result is copied to PTent before Dispose, since selectDoc gets no contract and
            ' the data reaches it only through PTent.
            PTent.oDacionEnPago = frmDacion.oDacionEnPago
            frmDacion.Dispose()
            PTent.oLoans.selectDoc(coreTypes.tipoDeDocumento.DacionEnPagoNotarial, Nothing, 0D)

#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, True, Nothing)
        End Try
#End If
    End Sub

    ''' <summary>
    ''' Loads every loan of the focused loan's client.
    ''' </summary>
    Private Sub TodosLosPréstamosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TodosLosPréstamosToolStripMenuItem.Click
#If Not developerFlag Then
        Try
#End If
            ' The arguments after the client ID are the Cliente grouping, 0 and True.
            downloadPrestamos(curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text).ClienteID, apartaciones.Cliente, 0, True)
#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, True, Nothing)
        End Try
#End If

    End Sub

    ''' <summary>
    ''' Loads every loan of the focused loan's guarantor.
    ''' </summary>
    Private Sub TodosLosPréstamosToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles TodosLosPréstamosToolStripMenuItem1.Click
        Dim curPrestamoRow As spPrestamosRow = Nothing
#If Not developerFlag Then
        Try
#End If
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            ' Loans without a guarantor are skipped; otherwise the guarantor's ID is looked up
            ' under the Cliente grouping, just like a client.
            If Not curPrestamoRow.IsGaranteIDNull Then
                downloadPrestamos(curPrestamoRow.GaranteID, apartaciones.Cliente, 0, True)
            End If
#If Not developerFlag Then
        Catch ex As Exception
            debug.debugLog(ex, Config.curConf.displayMessages, Nothing)
        End Try
#End If

    End Sub


End Class
