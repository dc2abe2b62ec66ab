' Menu handlers for the main loan form: user and credential administration, recovery-email
' registration, creating, deleting and renaming portfolios ("carteras"), a one-time repair of
' receipt office IDs, and collection breakdown reports. The handlers share form-level state:
' oLoans for data access and table adapters, oConfig for the logged-in employee and calendar
' selections, and ManageLoan for reloading resources and combo boxes. Each report follows the same
' order: pick a "Desde" date, then a "Hasta" date on the same calendar instance, optionally pick a
' branch code or an employee, then call the matching oLoans report method. Each method wraps its
' work in Try/Catch and passes failures to debugLog.
Imports Config.curConf
Imports CoreDB.coreData
Imports coreTypes.coreEnumerations
Imports coreTypes.coreStructures
Imports CoreBase.coreBase
Imports CoreBase.coreEnumerations

Imports loanBase.loanManager
Imports System.Windows.Forms
Imports Debug.debugg
Imports CoreDB
Imports coreTech.dataManager

Imports Config
Imports coreTech
Imports Respaldos
Imports Documentos

Imports ProBase.Security
Imports ProBase.userCredentials
Imports ProBase.ProEnumerations

Imports CoreBase.coreEnumerations.outputFileTypes

Imports DocPortes
Imports PresTion
Imports ProBase
Imports coreTypes

Partial Public Class frmPresTent
    Inherits System.Windows.Forms.Form

#Region "Triggers"

    ''' <summary>
    ''' Opens frmAssign modally, passing this form and True to its constructor.
    ''' </summary>
    Private Sub ReasignarSuperiorToolStripMenuItem_Click( _
            sender As Object, e As EventArgs) _
            Handles ReasignarSuperiorToolStripMenuItem.Click
        Try
            Dim oFrm As New frmAssign(Me, True)
            oFrm.Owner = Me
            oFrm.ShowDialog()
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    Private Sub BorrarUsuarioToolStripMenuItem_Click( _
            sender As Object, e As EventArgs) _
            Handles BorrarUsuarioToolStripMenuItem.Click

        Try
            ' The user list is built before the permission check, but it is only shown when the
            ' current cargo is authorized for the employee-data delete function.
            Dim oForm As New CoreBase.frmItemList(oLoans.coreDataCopy, oConfig, coreTypes.loadingOption.usuarios)
            If oLoans.estaAutorizado(coreTypes.Funciones.accesoControlEmpleados_empleadoDatosBorrar, oConfig.curEmpleadoCargo) Then
                oForm.Owner = Me
                oForm.ShowDialog()
                If oForm.operacionCancelada Then
                    handleMessage("La operación ha sido cancelada.")
                    Exit Sub
                End If
                ' The confirmation comes before the name check, so a list closed without a pick
                ' still prompts, with a blank name.
                If MsgBox("Está seguro que desea borrar el usuario asignado a " & oForm.individualName, MsgBoxStyle.YesNo, "Remover Usuario") = MsgBoxResult.Yes Then
                    ' VB string comparison with Nothing treats an empty string as equal to
                    ' Nothing, so both a null and an empty name skip the delete.
                    If oForm.individualName <> Nothing Then
                        oLoans.spCredentialTA.spDeleteEmpleadoID(oForm.individualID)
                        handleMessage("La transacción a terminado satisfactoriamente.")
                    End If
                Else
                    handleMessage("La operación ha sido cancelada.")
                End If
            Else
                handleMessage("No tiene suficientes privilegios para ejecutar esta opción.")
            End If
        Catch ex As Exception
            debugLog(ex)
        Finally
            Try

            Catch exd As Exception

            End Try
        End Try
    End Sub


    ''' <summary>
    ''' Swaps the active credentials without restarting. The new identity is written into oConfig
    ''' first, because the office lookup, resource reload and permission refresh below all read
    ''' those fields.
    ''' </summary>
    Private Sub CambiarUsuarioToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CambiarUsuarioToolStripMenuItem1.Click
        Dim oFrm As ProBase.frmSwitchLogin = Nothing
        Try
            oFrm = New ProBase.frmSwitchLogin(oLoans.coreDataCopy)
            oFrm.Owner = Me
            oFrm.ShowDialog()
            If oFrm.operacionCancelada Then
                handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If

            ' Credentials are applied only when the returned cargo differs from the value 250;
            ' otherwise the dialog closes with no change and no message.
            If oFrm.empleadoCargo <> CType(250, coreTypes.coreEnumerations.Cargo) Then
                oConfig.curEmpleadoCargo = oFrm.empleadoCargo
                oConfig.curEmpleadoID = oFrm.EmpleadoID
                oConfig.curUsuario = oFrm.txtUserName.Text

                '*** Cargar la Sucursal del empleado
                oConfig.curEmpleadoOficinaID = oLoans.retrieveEmpleadoRow(oConfig.curEmpleadoID).OficinaID

                ' Runs after curEmpleadoOficinaID is set, so the reloaded resources match the new
                ' employee's branch.
                ManageLoan.cargarRecursos(False, False)

                ' Existing permissions are cleared before the new cargo's permissions are applied,
                ' so menu rights from the previous user do not carry over.
                desAutorizar()
                ImplementarAutorizaciones()
                topTitle()

                handleMessage("Las credenciales han sido cambiadas satisfactoriamente.")
            End If

        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    Private Sub VisitarWebToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VisitarWebToolStripMenuItem.Click
        Try
            oLoans.visitarPagina()
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Registers an email address for password recovery for the logged-in employee by adding a row
    ''' to spEmailTable and pushing it to the database through spEmailTA.
    ''' </summary>
    Private Sub correoParaClave()
        Dim oFrm As New CoreBase.frmEmailRecipient
        Try
            oFrm.Owner = Me
            oFrm.ShowDialog()

            If Not oFrm.operacionCancelada Then
                ' A new typed row is created from the table, filled, added to the table and only
                ' then passed to Update, which inserts it into the database.
                oLoans.spEmailRow = oLoans.spEmailTable.NewspEmailRow()
                With oLoans.spEmailRow
                    ' The EmailID comes from processIndex, keyed by the contactoEmail index and
                    ' the current employee. The Finally block releases that same key.
                    .EmailID = oLoans.processIndex(IndexesID.contactoEmail, oConfig.curEmpleadoID)
                    .EmailAddress = oFrm.txtEmail.Text
                    .EntidadID = oConfig.curEmpleadoID
                    .Fecha = oLoans.currentTime
                    .Estado = coreTypes.coreEnumerations.entidadStatus.activo
                    .EntidadTipo = coreTypes.coreEnumerations.entidadTipo.empleado
                    oLoans.spEmailTable.AddspEmailRow(oLoans.spEmailRow)
                    oLoans.spEmailTA.Update(oLoans.spEmailRow)
                End With
            End If
            handleMessage("El correo electrónico para recuperar su clave ha sido agregado satisfactoriamente al sistema " & curPresTentType.ToString & ".")
        Catch ex As Exception
            debugLog(ex, displayMessages)
        Finally
            ' Runs on success, cancellation or error alike, so the dialog is destroyed and the
            ' contactoEmail index for this employee is released every time. Failures here are
            ' ignored.
            Try
                oFrm.destroy()
                oLoans.releaseIndexID(IndexesID.contactoEmail, oConfig.curEmpleadoID)
            Catch exd As Exception

            End Try
        End Try
    End Sub

    Private Sub EmailParaClaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmailParaClaveToolStripMenuItem.Click
        Try
            '*** contactoEmail
            correoParaClave()
        Catch ex As Exception
            debugLog(ex, displayMessages)
        End Try
    End Sub

    Private Sub EnviarPorEmailToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnviarPorEmailToolStripMenuItem.Click
        Try
            enviarWebPorEmail()
        Catch ex As Exception
            debugLog(ex, displayMessages)
        End Try
    End Sub

    ''' <summary>
    ''' Resources are reloaded after the dialog closes, so any change to the managers shows without
    ''' a restart.
    ''' </summary>
    Private Sub EncargadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EncargadosToolStripMenuItem.Click
        Try
            Dim oFrm As New frmEncargados(Me)
            oFrm.Owner = Me
            oFrm.ShowDialog()
            ManageLoan.cargarRecursos(False, False)
        Catch ex As Exception
            debugLog(ex, displayMessages)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a portfolio named from the toolbar text box for the current employee, then rebuilds
    ''' the portfolio combo boxes from a fresh query. The second argument True is passed to
    ''' updateCarterasBox here and after delete and rename.
    ''' </summary>
    Private Sub GuardarToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles GuardarToolStripMenuItem.Click
        Try
            ManageLoan.oCartera.crearCartera(ToolStripCrearGrupoTxt.TextBox.Text, oConfig.curEmpleadoID, coreTypes.tipoDeCarteras.Carteras)
            ManageLoan.updateCarterasBox(ManageLoan.oCartera.retrieveCarteras(coreTypes.tipoDeCarteras.Carteras), True)
            statusText.Text = "La cartera " & ToolStripCrearGrupoTxt.TextBox.Text & " ha sido creada satisfactoriamente."
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing updatingBoxes on click lets the DropDownClosed handler act on the user's pick,
    ''' because that handler does nothing while the flag is True.
    ''' </summary>
    Private Sub ToolStriBorrarGrupoBox_Click(sender As Object, e As EventArgs) Handles ToolStriBorrarGrupoBox.Click
        Try
            ManageLoan.updatingBoxes = False
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    Private Sub ToolStriBorrarGrupoBox_DropDownClosed(sender As Object, e As EventArgs) _
        Handles ToolStriBorrarGrupoBox.DropDownClosed
        Try
            ' The guard keeps the delete prompt from firing during startup (progLoaded False) or
            ' while the boxes are being refilled (updatingBoxes True).
            If progLoaded And Not ManageLoan.updatingBoxes Then
                If ToolStriBorrarGrupoBox.ComboBox.SelectedItem IsNot Nothing Then
                    If MsgBox("Al borrar una cartera se borran también todas las referencias de préstamos a esa cartera.  ¿Desea proseguir?", MsgBoxStyle.YesNo, "Borrar Cartera") = MsgBoxResult.Yes Then
                        ' SelectedItem is late bound: the combo items are expected to expose
                        ' carteraIndex, which identifies the portfolio to remove for the current
                        ' employee.
                        ManageLoan.oCartera.removeCartera(oConfig.curEmpleadoID, ToolStriBorrarGrupoBox.ComboBox.SelectedItem.carteraIndex)
                        ManageLoan.updateCarterasBox(ManageLoan.oCartera.retrieveCarteras(coreTypes.tipoDeCarteras.Carteras), True)
                        statusText.Text = "La cartera " & Chr(34) & ToolStriBorrarGrupoBox.ComboBox.SelectedItem.ToString & Chr(34) & " ha sido borrada satisfactoriamente."
                    End If
                Else
                    handleMessage("Debe elegir una cartera. Si todavía no ha creado una, valla al menú Carteras y luego elija Crear Cartera para crear una cartera o ruta")
                End If
            End If
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Renames the selected portfolio by editing its underlying spGrupos row and saving it through
    ''' spGruposTA, then reloads the portfolio boxes.
    ''' </summary>
    Private Sub RenombrarToolStripMenuItem_Click(sender As Object, e As EventArgs) _
            Handles RenombrarToolStripMenuItem.Click

        Dim myRow As CoreDB.prestamosDS.spGruposRow = Nothing

        Try
            ' Comparing with Nothing rejects both an empty and a null text. The thrown message
            ' reaches the Catch and is passed to debugLog.
            If ToolStripRenombrarTxt.TextBox.Text <> Nothing Then
                ' grupoRow is read late bound from the selected combo item. If nothing is
                ' selected, the access throws and the Catch logs it.
                myRow = ToolStripRenombrarBox.ComboBox.SelectedItem.grupoRow
                myRow.Grupo = ToolStripRenombrarTxt.TextBox.Text
                oLoans.spGruposTA.Update(myRow)

                ManageLoan.updateCarterasBox(ManageLoan.oCartera.retrieveCarteras(tipoDeCarteras.Carteras), True)
                statusText.Text =
                    "La cartera " & Chr(34) & ToolStripRenombrarBox.ComboBox.SelectedItem.ToString & Chr(34) & " ha sido renambrada a " & _
                    ToolStripRenombrarTxt.TextBox.Text & " satisfactoriamente."
            Else
                Throw New Exception("Debe entrar el nuevo nombre de la cartera.")
            End If
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

#End Region


#Region "Archivos"

    ''' <summary>
    ''' One-time data repair: receipts stored with OficinaID 0 get the office of their loan, and a
    ''' parameter flag then records that the repair ran so later ticks skip it.
    ''' </summary>
    Private Sub tmrFileManager_Tick(sender As Object, e As EventArgs)
        Dim myRevised As Boolean = False
        Try
            ' If the stored value is missing or not a valid Boolean, TryParse leaves myRevised
            ' False, so the repair runs.
            Boolean.TryParse(oLoans.spParametrosTA.spParametroID(parameterID.fixingSucID_Collection), myRevised)

            If Not myRevised Then
                oLoans.spRecibosTable = oLoans.spRecibosTA.spRecibos
                ' Loads every receipt row. The shared oLoans.spRecibosRow field serves as the loop
                ' variable.
                For Each oLoans.spRecibosRow In oLoans.spRecibosTable
                    If oLoans.spRecibosRow.OficinaID = 0 Then
                        ' The office is looked up from the loan, and the update is keyed by
                        ' PrestamoID. For example, a receipt with OficinaID 0 on a loan whose
                        ' office is 5 gets OficinaID 5.
                        oLoans.spRecibosTA.spRecibosUpdateSucursalID(oLoans.spPrestamosTA.spOficinaIDPrestamoID(oLoans.spRecibosRow.PrestamoID), oLoans.spRecibosRow.PrestamoID)
                    End If
                Next

                ' Updates the flag row if it exists and inserts it otherwise, so the parameter
                ' ends up True either way.
                If oLoans.spParametrosTA.spParametroIDCount(parameterID.fixingSucID_Collection) > 0 Then
                    oLoans.spParametrosTA.spActualizarParametro(True, parameterID.fixingSucID_Collection)
                Else
                    oLoans.spParametrosTA.Insert(parameterID.fixingSucID_Collection, True)
                End If
            End If
        Catch ex As Exception
            debugLog(ex, False)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Public so other code can start the general collection breakdown. The menu handler below also
    ''' calls it.
    ''' </summary>
    Public Sub reporteDesgloseDePrestamos()
        Try
            Dim myFechaDesde As Date = oLoans.currentDate().Date
            Dim myFechaHasta As Date = oLoans.currentDate().Date
            ' The Using block disposes the calendar on every exit path, including the Exit Sub on
            ' cancel.
            Using oFrm As New CoreBase.frmCalendar(oConfig, oLoans.currentTime)

            ' Both calendar dialogs open at the point returned by getcurPoint.
            oFrm.Top = getcurPoint().Y
            oFrm.Left = getcurPoint().X
            oConfig.calendarTopText = "Desde "
            oFrm.ShowDialog()
            If oFrm.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            ' Each date stays today's date unless the calendar set oConfig.selectedaDate. For
            ' example, if the "Desde" dialog closes without a pick, the range starts today.
            If oConfig.selectedaDate Then myFechaDesde = oConfig.selectedDate
            oConfig.calendarTopText = "Hasta "
            ' The same calendar instance is shown a second time. setHasta switches it to
            ' collecting the end date, and calendarTopText changes its header.
            oFrm.setHasta = True
            oFrm.ShowDialog()
            If oFrm.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using
            If oConfig.selectedaDate Then myFechaHasta = oConfig.selectedDate
            ' calendarTopText is shared through oConfig, so it is reset after both dates are read.
            ' Refresh repaints this form now that the dialog has closed.
            oConfig.calendarTopText = ""
            Refresh()

            oLoans.DesgloseDeCobros(myFechaDesde, myFechaHasta, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    Private Sub GeneralToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GeneralToolStripMenuItem.Click
        Try
            reporteDesgloseDePrestamos()
        Catch ex As Exception
            debugLog(ex, displayMessages)
        End Try
    End Sub

    ''' <summary>
    ''' Collection breakdown for one branch: the date range, then a three-character branch code
    ''' typed into a generic input dialog.
    ''' </summary>
    Private Sub SucursalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SucursalToolStripMenuItem.Click
        Try
            Dim myFechaDesde As Date = oLoans.currentDate().Date
            Dim myFechaHasta As Date = oLoans.currentDate().Date
            Using oFrm As New CoreBase.frmCalendar(oConfig, oLoans.currentTime)
            Dim oInput As New CoreBase.frmInput
            Dim mySucursal As Integer = 0

            oFrm.Top = getcurPoint().Y
            oFrm.Left = getcurPoint().X
            oConfig.calendarTopText = "Desde "
            oFrm.ShowDialog()
            If oFrm.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            If oConfig.selectedaDate Then myFechaDesde = oConfig.selectedDate
            oConfig.calendarTopText = "Hasta "
            oFrm.setHasta = True
            oFrm.ShowDialog()
            If oFrm.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            If oConfig.selectedaDate Then myFechaHasta = oConfig.selectedDate
            oConfig.calendarTopText = ""

            oInput.lblMonto.Text = "SucursalID"
            oInput.Owner = Me
            oInput.ShowDialog()
            If oInput.operacioCancelada Then
                handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If

            ' The code must be non-empty, exactly three characters long and parse as an Int32. For
            ' example, "012" passes, while "12" fails the length check and "1a2" fails the parse.
            ' Each failure throws to the Catch.
            If oInput.txtMonto.Text <> Nothing Then
                If oInput.txtMonto.Text.Length = 3 Then
                    If Not Int32.TryParse(oInput.txtMonto.Text, mySucursal) Then
                        Throw New Exception("Favor de revisar el código de la Sucursal.")
                    End If
                Else
                    Throw New Exception("Favor de revisar el código de la Sucursal.")
                End If
            Else
                Throw New Exception("Favor de revisar el código de la Sucursal.")
            End If

            Refresh()

            ' The report receives the validated text ("012"), not the parsed integer in
            ' mySucursal.
            oLoans.DesgloseDeCobros(myFechaDesde, myFechaHasta, oInput.txtMonto.Text, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
            End Using
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Collection breakdown for one employee: the date range first, then the employee list, which
    ''' is built up front but shown only after the calendar closes.
    ''' </summary>
    Private Sub EmpleadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmpleadoToolStripMenuItem.Click
        Try
            Dim oForm As New CoreBase.frmItemList(oLoans.coreDataCopy, oConfig, coreTypes.loadingOption.empleados)
            Dim myFechaDesde As Date = oLoans.currentDate().Date
            Dim myFechaHasta As Date = oLoans.currentDate().Date
            Using oFrm As New CoreBase.frmCalendar(oConfig, oLoans.currentTime)

            oFrm.Top = getcurPoint().Y
            oFrm.Left = getcurPoint().X
            oConfig.calendarTopText = "Desde "
            oFrm.ShowDialog()
            If oFrm.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            If oConfig.selectedaDate Then myFechaDesde = oConfig.selectedDate
            oConfig.calendarTopText = "Hasta "
            oFrm.setHasta = True
            oFrm.ShowDialog()
            If oFrm.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using
            If oConfig.selectedaDate Then myFechaHasta = oConfig.selectedDate
            oConfig.calendarTopText = ""

            Refresh()
            oForm.Owner = Me
            oForm.ShowDialog()
            If oForm.operacionCancelada Then
                handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If
            ' No report runs when the list returns an unset ID (Nothing, which for a numeric ID
            ' means zero).
            If oForm.individualID <> Nothing Then
                ' paraGerente is set on this form before the report call, and nothing here sets it
                ' back.
                paraGerente = True
                oLoans.DesgloseDeCobrosporEmpleado(myFechaDesde, myFechaHasta, oForm.individualName, oConfig.curEmpleadoCargo, oForm.individualID)
            End If

        Catch ex As Exception
            debugLog(ex, displayMessages)
        End Try
    End Sub

    ''' <summary>
    ''' Same date-range flow as reporteDesgloseDePrestamos, but it calls
    ''' DesgloseDeCobrosenPrestamos.
    ''' </summary>
    Private Sub GeneralToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles GeneralToolStripMenuItem1.Click
        Try
            Dim myFechaDesde As Date = oLoans.currentDate().Date
            Dim myFechaHasta As Date = oLoans.currentDate().Date
            Using oFrm As New CoreBase.frmCalendar(oConfig, oLoans.currentTime)

            oFrm.Top = getcurPoint().Y
            oFrm.Left = getcurPoint().X
            oConfig.calendarTopText = "Desde "
            oFrm.ShowDialog()
            If oFrm.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            If oConfig.selectedaDate Then myFechaDesde = oConfig.selectedDate
            oConfig.calendarTopText = "Hasta "
            oFrm.setHasta = True
            oFrm.ShowDialog()
            If oFrm.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using
            If oConfig.selectedaDate Then myFechaHasta = oConfig.selectedDate
            oConfig.calendarTopText = ""
            Refresh()

            oLoans.DesgloseDeCobrosenPrestamos(myFechaDesde, myFechaHasta, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same three-character branch validation as the branch report above, but the result goes to
    ''' DesgloseDeCobrosPorPrestamos with the branch code text.
    ''' </summary>
    Private Sub SucursalToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SucursalToolStripMenuItem1.Click
        Try
            Dim myFechaDesde As Date = oLoans.currentDate().Date
            Dim myFechaHasta As Date = oLoans.currentDate().Date
            Using oFrm As New CoreBase.frmCalendar(oConfig, oLoans.currentTime)
            Dim oInput As New CoreBase.frmInput
            Dim mySucursal As Integer = 0

            oFrm.Top = getcurPoint().Y
            oFrm.Left = getcurPoint().X
            oConfig.calendarTopText = "Desde "
            oFrm.ShowDialog()
            If oFrm.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            If oConfig.selectedaDate Then myFechaDesde = oConfig.selectedDate
            oConfig.calendarTopText = "Hasta "
            oFrm.setHasta = True
            oFrm.ShowDialog()
            If oFrm.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            If oConfig.selectedaDate Then myFechaHasta = oConfig.selectedDate
            oConfig.calendarTopText = ""

            oInput.lblMonto.Text = "SucursalID"
            oInput.Owner = Me
            oInput.ShowDialog()
            If oInput.operacioCancelada Then
                handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If

            If oInput.txtMonto.Text <> Nothing Then
                If oInput.txtMonto.Text.Length = 3 Then
                    If Not Int32.TryParse(oInput.txtMonto.Text, mySucursal) Then
                        Throw New Exception("Favor de revisar el código de la Sucursal.")
                    End If
                Else
                    Throw New Exception("Favor de revisar el código de la Sucursal.")
                End If
            Else
                Throw New Exception("Favor de revisar el código de la Sucursal.")
            End If

            Refresh()

            oLoans.DesgloseDeCobrosPorPrestamos(myFechaDesde, myFechaHasta, oInput.txtMonto.Text, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
            End Using
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the employee report above, but the final call is
    ''' DesgloseDeCobrosporEmpleadoPorPrestamos, with the selected employee's name and ID.
    ''' </summary>
    Private Sub EmpleadoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles EmpleadoToolStripMenuItem1.Click
        Try
            Dim oForm As New CoreBase.frmItemList(oLoans.coreDataCopy, oConfig, coreTypes.loadingOption.empleados)
            Dim myFechaDesde As Date = oLoans.currentDate().Date
            Dim myFechaHasta As Date = oLoans.currentDate().Date
            Using oFrm As New CoreBase.frmCalendar(oConfig, oLoans.currentTime)

            oFrm.Top = getcurPoint().Y
            oFrm.Left = getcurPoint().X
            oConfig.calendarTopText = "Desde "
            oFrm.ShowDialog()
            If oFrm.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            If oConfig.selectedaDate Then myFechaDesde = oConfig.selectedDate
            oConfig.calendarTopText = "Hasta "
            oFrm.setHasta = True
            oFrm.ShowDialog()
            If oFrm.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using
            If oConfig.selectedaDate Then myFechaHasta = oConfig.selectedDate
            oConfig.calendarTopText = ""

            Refresh()
            oForm.Owner = Me
            oForm.ShowDialog()
            If oForm.operacionCancelada Then
                handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If
            If oForm.individualID <> Nothing Then
                paraGerente = True
                oLoans.DesgloseDeCobrosporEmpleadoPorPrestamos(myFechaDesde, myFechaHasta, oForm.individualName, oConfig.curEmpleadoCargo, oForm.individualID)
            End If

        Catch ex As Exception
            debugLog(ex, displayMessages)
        End Try
    End Sub

End Class
