' Handles loan-list context-menu actions and loan-form controls for LoanControl: viewing and
' attaching digital document copies tied to a loan's co-debtor client, syncing the responsible
' employee and representative onto the active contract, and shifting pending installments off
' holidays. Each menu handler reads the focused or selected rows of ListPrestamos, resolves them
' against curPrestamosTable, and hands the real work to PTent.oLoans. Outcomes reach the user
' through handleMessage or PTent.statusText. Every handler sends exceptions to debugLog instead of
' letting them escape the event. The contract-sync routine acts only once progLoaded and
' prestamoComenzado are both set and PTent.aContract exists.
Imports CoreDB
Imports CoreBase
Imports DocPortes
Imports Debug
Imports Config.curConf
Imports loanBase
Imports coreTypes
Imports Documentos
Imports System.Text.RegularExpressions.Regex
Imports Solicitudes
Imports coreTech
Imports PresTion.frmPresTent
Imports CoreBase.coreData.dbConn.Empresa
Imports System.Data.SqlClient
Imports PresTion

Partial Public Class LoanControl
    Inherits coreCredits

    ''' <summary>
    ''' Opens the stored copy of the loan's application, but only after confirming a second
    ''' co-debtor: PrestamoGID must be non-null, parse as an Integer, and match at least one client
    ''' through spClienteIDCount. The download itself is keyed by SolicitudID under
    ''' Entidades.Solicitudes, not by the client.
    ''' </summary>
    Private Sub VerCopiaDeSolicitudToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles VerCopiaDeSolicitudToolStripMenuItem2.Click
        Dim Prestamo As prestamosDS.spPrestamosRow = Nothing
        Dim clientID As Integer = 0
        Try
            If ListPrestamos.FocusedItem Is Nothing Then
                handleMessage("Debe seleccionar un Préstamo.")
            ElseIf ListPrestamos.SelectedItems.Count > 1 Then
                handleMessage("No se puede seleccionar más de un Préstamo para agregar copia de documento.")
            Else
                ' The focused item's text is the PrestamoID key into curPrestamosTable, which is
                ' why a multi-selection is refused above: only one row is ever resolved.
                Prestamo = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
                If Not Prestamo.IsPrestamoGIDNull Then
                    ' PrestamoGID is parsed as text into clientID, so "1042" yields client 1042,
                    ' while a non-numeric value ends in the same no-co-debtor message as a null
                    ' one.
                    If Integer.TryParse(Prestamo.PrestamoGID, clientID) Then
                        'Cliente para el codeudor del préstamo.
                        If PTent.oLoans.spClienteIDCount(clientID) > 0 Then

                            PTent.oLoans.descargarDigitalCopia(CLng(Prestamo.SolicitudID), "Solicitudes ", Entidades.Solicitudes, 25, Long.MinValue)
                        Else
                            handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                        End If
                    Else
                        handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                    End If
                Else
                    handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                End If
            End If
        Catch ex As Exception
            debugLog(ex, displayMessages, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same three-step co-debtor check as the application viewer, but downloads the
    ''' client's POA-type copy under Entidades.Clientes, labelled with the name returned by
    ''' spClienteRetrieveNombre.
    ''' </summary>
    Private Sub VerCopiaDeDocumentoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles VerCopiaDeDocumentoToolStripMenuItem1.Click
        Dim Prestamo As prestamosDS.spPrestamosRow = Nothing
        Dim clientID As Integer = 0
        Try
            If ListPrestamos.FocusedItem Is Nothing Then
                handleMessage("Debe seleccionar un Préstamo.")
            ElseIf ListPrestamos.SelectedItems.Count > 1 Then
                handleMessage("No se puede seleccionar más de un Préstamo para agregar copia de documento.")
            Else
                Prestamo = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
                If Not Prestamo.IsPrestamoGIDNull Then
                    If Integer.TryParse(Prestamo.PrestamoGID, clientID) Then
                        'Cliente para el codeudor del préstamo.
                        If PTent.oLoans.spClienteIDCount(clientID) > 0 Then

                            PTent.oLoans.descargarDigitalCopia(CLng(clientID), CStr(PTent.oLoans.spClientesTA.spClienteRetrieveNombre(clientID)), Entidades.Clientes, DigitalFilesTypes.POA, Long.MinValue)
                        Else
                            handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                        End If
                    Else
                        handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                    End If
                Else
                    handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                End If
            End If
        Catch ex As Exception
            debugLog(ex, displayMessages, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Uploads a POA-type copy for the co-debtor client after the same checks as the viewers,
    ''' recording PTent.oConfig.curEmpleadoID as the employee.
    ''' </summary>
    Private Sub AgregarDocumentoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles AgregarDocumentoToolStripMenuItem1.Click
        Dim Prestamo As prestamosDS.spPrestamosRow = Nothing
        Dim clientID As Integer = 0
        Try
            If ListPrestamos.FocusedItem Is Nothing Then
                handleMessage("Debe seleccionar un Préstamo.")
            ElseIf ListPrestamos.SelectedItems.Count > 1 Then
                handleMessage("No se puede seleccionar más de un Préstamo para agregar copia de documento.")
            Else
                Prestamo = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
                If Not Prestamo.IsPrestamoGIDNull Then
                    If Integer.TryParse(Prestamo.PrestamoGID, clientID) Then
                        'Cliente para el codeudor del préstamo.
                        If PTent.oLoans.spClienteIDCount(clientID) > 0 Then
                            PTent.oLoans.cargarDigitalCopia(clientID, DigitalFilesTypes.POA, Entidades.Clientes, PTent.oConfig.curEmpleadoID)
                            ' The success text follows the upload directly, so if
                            ' cargarDigitalCopia throws, control jumps to the catch and no success
                            ' message appears.
                            handleMessage("Copia de documento ha sido agregado satisfactoriamente.")
                        Else
                            handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                        End If
                    Else
                        handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                    End If
                Else
                    handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                End If
            End If
        Catch ex As Exception
            debugLog(ex, displayMessages, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Pushes the form's staff choices onto the active contract: the chosen responsible employee,
    ''' then the representative whose EmpleadoID equals the loan's DirectorID. Nothing happens
    ''' before progLoaded; without a started loan or contract the user is told to start one. Errors
    ''' are logged with True instead of displayMessages.
    ''' </summary>
    Private Sub seleccionarRecursosParaPrestamo()
        Dim prestamoDir As Integer = 0
        Try
            If progLoaded Then
                If prestamoComenzado Then
                    If Not IsNothing(PTent.aContract) Then
                        ' The responsible employee is assigned before the representative search,
                        ' so it is set even when no representative matches.
                        PTent.aContract.curEncargadoRow = cbxPresEncargado.SelectedItem.empleadoRow

                        ' prestamoDir tracks each item's position because the combo box is
                        ' selected by index; if DirectorID matches the third entry, prestamoDir is
                        ' 2 at the match.
                        For Each Representante As Empleado In cbxPresRepresentante.Items
                            If Representante.EmpleadoID = PTent.aContract.PrestamoRow.DirectorID Then
                                cbxPresRepresentante.SelectedIndex = prestamoDir
                                ' EmpleadoID is copied from the just-selected representative, so
                                ' it equals DirectorID. Exit Sub stops at the first match; with no
                                ' match, the selection and EmpleadoID stay as they were.
                                PTent.aContract.PrestamoRow.EmpleadoID = CInt(cbxPresRepresentante.SelectedItem.EmpleadoID)
                                Exit Sub
                            End If
                            prestamoDir += 1
                        Next
                    Else
                        handleMessage("Debe comenzar un nuevo Préstamo.")
                    End If
                Else
                    handleMessage("Debe comenzar un nuevo Préstamo.")
                End If
            End If
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Re-syncs the contract every time the drop-down closes, whether or not the selection changed.
    ''' </summary>
    Private Sub cbxPresEncargado_DropDownClosed(sender As Object, e As EventArgs) Handles cbxPresEncargado.DropDownClosed
        Try
            seleccionarRecursosParaPrestamo()
        Catch ex As Exception
            debugLog(ex, displayMessages, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Collects the IDs of all selected loans, asks for confirmation, then lets excluirDiasFestivos
    ''' move their pending installments off configured holidays and reports the processed count in
    ''' the status bar.
    ''' </summary>
    Private Sub ExcluirDíasFeriadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExcluirDíasFeriadosToolStripMenuItem.Click
        Dim prestamoItem As ListViewItem = Nothing
        Dim prestamosSelected As Integer = 0
        Dim selectedPresIDs() As String = {}

        Try
            If progLoaded Then
                If ListPrestamos.SelectedItems.Count > 0 Then

                    ' Declining leaves every loan untouched; the prompt warns that the shifted
                    ' installments cannot be restored.
                    If MsgBox("Esta función le permite mover los pagos pendientes de los días que haya programado como festivos en Empresa-->Dias Festivos al próximo día que no esté programado como festivo.  Una vez este cambio se haya hecho, no se puede restablecer las cuotas a la fecha anterior.  ¿Desea continuar?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        For Each prestamoItem In ListPrestamos.SelectedItems
                            If developingMachine Then handleMessage("Excluir en Préstamo " & prestamoItem.Text, "ExcluirFeriados", developingMachine, developingMachine)
                            ' The ID array grows by one slot per selected row, so three selected
                            ' loans give a three-element array in the order SelectedItems yields
                            ' them.
                            Array.Resize(selectedPresIDs, prestamosSelected + 1)
                            selectedPresIDs.SetValue(prestamoItem.Text, prestamosSelected)
                            prestamosSelected += 1
                        Next
                        prestamosSelected = 0
                        ' Receives the IDs plus the cached loan table, and its return value, read
                        ' as the number of processed loans, replaces the selection counter.
                        prestamosSelected = PTent.oLoans.excluirDiasFestivos(selectedPresIDs, curPrestamosTable)

                        ' Only the single-loan result refreshes list entries, those of the
                        ' selected rows. With zero processed, no status text is shown.
                        If prestamosSelected = 1 Then
                            ' The loan is named only when exactly one was selected; if several
                            ' were selected but one was processed, the generic singular wording is
                            ' used because the processed one is not identified.
                            PTent.statusText.Text = If(selectedPresIDs.Length = 1, "Al Préstamo " & selectedPresIDs(0) & " se le ha", "A 1 Préstamo se le ha") & " procesado los días festivos satisfactoriamente."
                            For Each presID As String In selectedPresIDs
                                updatePrestamoList(presID)
                            Next
                        ElseIf prestamosSelected > 1 Then
                            PTent.statusText.Text = "A " & CStr(prestamosSelected) & " Préstamos se le han procesado los días festivos satisfactoriamente."
                        End If
                    End If
                Else
                    ' An empty selection is reported in the status bar, not in a message box.
                    PTent.statusText.Text = "Debe seleccionar por lo menos un Préstamo antes de proceder."
                End If
            End If
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub
End Class
