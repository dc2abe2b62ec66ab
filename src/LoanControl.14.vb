' Handles the right-click actions on the loan list and fills the staff selectors and loan view for
' the loan-control screen. Each menu action reads the focused list item's Text as a PrestamoID,
' looks up that row in curPrestamosTable, and works through PTent. Status changes share one
' sequence: confirm with MsgBox, capture the old status text, call oLoans.modificarEstado, store
' an annotation naming the current employee, then open frmAnotaciones with a prefilled reason
' sentence. loadTeams fills the branch, rep and role combos from oLoans queries. readPrestamos and
' downloadPrestamos reload the list by storing filter values in shared fields and calling
' fillPrestamos after stopping any earlier fill thread.
Imports Config
Imports Config.curConf
Imports coreTypes
Imports CoreDB.prestamosDS
Imports System.Threading
Imports CoreBase
Imports CoreDB
Imports coreTech

Partial Public Class LoanControl
    Inherits coreCredits


#Region "Loans"

#End Region

#Region "Constructors"

#End Region

#Region "Prestamos"

#Region "Prestamos Private Methods"

#End Region

#Region "Prestamos Friend Methods"

        ''' <summary>
        ''' Opens the client-management view for the borrower of the focused loan. If nothing is
        ''' focused or the ID is not in curPrestamosTable, the resulting exception is logged by
        ''' debugLog and the click does nothing else.
        ''' </summary>
        Private Sub MásInformaciónToolStripMenuItem_Click(sender As Object, e As EventArgs) _
            Handles MásInformaciónToolStripMenuItem.Click
        Try
            PTent.switchToManejarCliente(Me.curPrestamosTable.FindByPrestamoID(Me.ListPrestamos.FocusedItem.Text).ClienteID)
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the borrower action above, but opens the guarantor's client view instead.
    ''' </summary>
    Private Sub MásInformaciónToolStripMenuItem1_Click(sender As Object, e As EventArgs) _
        Handles MásInformaciónToolStripMenuItem1.Click
        Dim curPrestamo As spPrestamosRow = Nothing
        Try
            curPrestamo = Me.curPrestamosTable.FindByPrestamoID(Me.ListPrestamos.FocusedItem.Text)

            ' GaranteID is a nullable column, so it is checked with IsGaranteIDNull first. A loan
            ' with no guarantor makes the click a silent no-op.
            If Not curPrestamo.IsGaranteIDNull Then
                PTent.switchToManejarCliente(curPrestamo.GaranteID)
            End If

        Catch ex As Exception
            Debug.debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the loan list filtered on the focused loan's guarantor, passing filterType
    ''' garanteNombre with the default filterTwo of 0 and refiltering on. When GaranteID is null,
    ''' the list is left as it is.
    ''' </summary>
    Private Sub CoDeudorToolStripMenuItem1_Click(sender As Object, e As EventArgs) _
        Handles CoDeudorToolStripMenuItem1.Click
        Try
            If Not Me.curPrestamosTable.FindByPrestamoID(Me.ListPrestamos.FocusedItem.Text).IsGaranteIDNull Then
                Me.downloadPrestamos(Me.curPrestamosTable.FindByPrestamoID(Me.ListPrestamos.FocusedItem.Text).GaranteID,
                                     apartaciones.garanteNombre, , True)
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Retires the focused loan as lost, setting estado RetiradoPerdido and etapa NoEstaActivo.
    ''' Nothing changes unless the user answers Yes. The status change and its annotation are saved
    ''' before the notes dialog opens, so closing that dialog without saving does not undo them.
    ''' </summary>
    Private Sub RetirarComoPerdidoToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles RetirarComoPerdidoToolStripMenuItem.Click
        Dim mensaje As String = Nothing
        Dim oldEstado As String = Nothing
        Dim newEstado As String = Nothing
        Dim anotacion As String = Nothing
        Dim PrestamoID As String = Nothing
        Dim clienteID As Integer = 0

        Try
            PrestamoID = Me.ListPrestamos.FocusedItem.Text
            ' The row is kept in the shared curPrestamoRow field, so other members of the class
            ' see the most recently acted-on loan after this handler runs.
            Me.curPrestamoRow = Me.curPrestamosTable.FindByPrestamoID(PrestamoID)
            clienteID = Me.curPrestamoRow.ClienteID

            If MsgBox("¿Está seguro de retirar el Préstamo " & Me.curPrestamoRow.PrestamoID & "? ", vbYesNo) = vbYes Then
                ' The old status is read before modificarEstado runs so the message records the
                ' state the loan had before the change. GetName turns the stored numeric Estado
                ' into its enum member name, and toPhrase makes it readable. An undefined value
                ' makes GetName return Nothing.
                oldEstado = toPhrase([Enum].GetName(GetType(estadoDePrestamo), Me.curPrestamoRow.Estado))

                ' Looking up curPrestamoRow.PrestamoID again returns the same row just stored in
                ' curPrestamoRow.
                Me.PTent.oLoans.modificarEstado(Me.curPrestamosTable.FindByPrestamoID(Me.curPrestamoRow.PrestamoID),
                                                estadoDePrestamo.RetiradoPerdido,
                                                etapaDePrestamo.NoEstaActivo)

                newEstado = toPhrase(estadoDePrestamo.RetiradoPerdido.ToString)
                mensaje = "El estado del Préstamo " & PrestamoID & " ha sido cambiado desde " & oldEstado & " a " &
                          newEstado
                ' The saved annotation is the message plus " por " and the current employee's
                ' name. For loan 105 it reads "El estado del Préstamo 105 ha sido cambiado desde
                ' <old> a <new> por <employee name>".
                anotacion = mensaje & " por " & PTent.oLoans.spEmpleadosTA.spEmpleadoNombre(Me.PTent.oConfig.curEmpleadoID)
                Me.PTent.oLoans.guardarAnotaciones(anotacion, PrestamoID, 0, clienteID, Me.PTent.oLoans.currentTime, False, , False)

                ' The dialog text ends in " debido a " so the user types the reason after it. The
                ' annotation already stored does not include this ending.
                mensaje = mensaje & " debido a "
                Dim frm As frmAnotaciones = New frmAnotaciones
                frm.notasMode(PrestamoID, clienteID, Me.PTent.oConfig.curEmpleadoID, , Me.PTent)
                frm.txtNotas.Text = mensaje
                ' ShowDialog blocks this handler until the notes form closes.
                frm.ShowDialog()

            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same confirm, change, annotate and notes sequence as the lost-retirement handler, but sets
    ''' estado RetiradoPerdiendo with etapa NoEstaActivo.
    ''' </summary>
    Private Sub RetirarPerdiendoToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles RetirarPerdiendoToolStripMenuItem.Click
        Dim mensaje As String = Nothing
        Dim oldEstado As String = Nothing
        Dim newEstado As String = Nothing
        Dim anotacion As String = Nothing
        Dim PrestamoID As String = Nothing
        Dim clienteID As Integer = 0

        Try
            PrestamoID = Me.ListPrestamos.FocusedItem.Text
            Me.curPrestamoRow = Me.curPrestamosTable.FindByPrestamoID(PrestamoID)
            clienteID = Me.curPrestamoRow.ClienteID

            If MsgBox("¿Está seguro de retirar el Préstamo " & Me.curPrestamoRow.PrestamoID & "? ", vbYesNo) = vbYes Then
                ' Captured before the status change, as in the other retirement handlers, so the
                ' message shows the prior state.
                oldEstado = toPhrase([Enum].GetName(GetType(estadoDePrestamo), Me.curPrestamoRow.Estado))

                Me.PTent.oLoans.modificarEstado(Me.curPrestamosTable.FindByPrestamoID(Me.curPrestamoRow.PrestamoID),
                                                estadoDePrestamo.RetiradoPerdiendo,
                                                etapaDePrestamo.NoEstaActivo)

                newEstado = toPhrase(estadoDePrestamo.RetiradoPerdiendo.ToString)
                mensaje = "El estado del Préstamo " & PrestamoID & " ha sido cambiado desde " & oldEstado & " a " &
                          newEstado
                anotacion = mensaje & " por " & PTent.oLoans.spEmpleadosTA.spEmpleadoNombre(Me.PTent.oConfig.curEmpleadoID)
                Me.PTent.oLoans.guardarAnotaciones(anotacion, PrestamoID, 0, clienteID, Me.PTent.oLoans.currentTime, False, , False)

                mensaje = mensaje & " debido a "
                Dim frm As frmAnotaciones = New frmAnotaciones
                frm.notasMode(PrestamoID, clienteID, Me.PTent.oConfig.curEmpleadoID, , Me.PTent)
                frm.txtNotas.Text = mensaje
                frm.ShowDialog()

            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as the other retirement handlers, but sets estado RetiradoPorBancaRota with
    ''' etapa NoEstaActivo.
    ''' </summary>
    Private Sub RetirarPorBancaRotaToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles RetirarPorBancaRotaToolStripMenuItem.Click
        Dim mensaje As String = Nothing
        Dim oldEstado As String = Nothing
        Dim newEstado As String = Nothing
        Dim anotacion As String = Nothing
        Dim PrestamoID As String = Nothing
        Dim clienteID As Integer = 0

        Try
            PrestamoID = Me.ListPrestamos.FocusedItem.Text
            Me.curPrestamoRow = Me.curPrestamosTable.FindByPrestamoID(PrestamoID)
            clienteID = Me.curPrestamoRow.ClienteID

            If MsgBox("¿Está seguro de retirar el Préstamo " & Me.curPrestamoRow.PrestamoID & "? ", vbYesNo) = vbYes Then
                ' Captured before the status change, as in the other retirement handlers, so the
                ' message shows the prior state.
                oldEstado = toPhrase([Enum].GetName(GetType(estadoDePrestamo), Me.curPrestamoRow.Estado))

                Me.PTent.oLoans.modificarEstado(Me.curPrestamosTable.FindByPrestamoID(Me.curPrestamoRow.PrestamoID),
                                                estadoDePrestamo.RetiradoPorBancaRota,
                                                etapaDePrestamo.NoEstaActivo)

                newEstado = toPhrase(estadoDePrestamo.RetiradoPorBancaRota.ToString)
                mensaje = "El estado del Préstamo " & PrestamoID & " ha sido cambiado desde " & oldEstado & " a " &
                          newEstado
                anotacion = mensaje & " por " & PTent.oLoans.spEmpleadosTA.spEmpleadoNombre(Me.PTent.oConfig.curEmpleadoID)
                Me.PTent.oLoans.guardarAnotaciones(anotacion, PrestamoID, 0, clienteID, Me.PTent.oLoans.currentTime, False, , False)

                mensaje = mensaje & " debido a "
                Dim frm As frmAnotaciones = New frmAnotaciones
                frm.notasMode(PrestamoID, clienteID, Me.PTent.oConfig.curEmpleadoID, , Me.PTent)
                frm.txtNotas.Text = mensaje
                frm.ShowDialog()

            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the loan to manual refinancing. It differs from the retirement handlers in two ways:
    ''' it calls desactivarPendientes before changing status, and it sets etapa CerradoPagado
    ''' instead of NoEstaActivo. The confirmation text names refinancing.
    ''' </summary>
    Private Sub RefinanciarManualmenteToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles RefinanciarManualmenteToolStripMenuItem.Click
        Dim mensaje As String = Nothing
        Dim oldEstado As String = Nothing
        Dim newEstado As String = Nothing
        Dim anotacion As String = Nothing
        Dim PrestamoID As String = Nothing
        Dim clienteID As Integer = 0

        Try
            PrestamoID = Me.ListPrestamos.FocusedItem.Text
            Me.curPrestamoRow = Me.curPrestamosTable.FindByPrestamoID(PrestamoID)
            clienteID = Me.curPrestamoRow.ClienteID

            If MsgBox("¿Está seguro de retirar el Préstamo " & PrestamoID & " para refinanciamiento manual?",
                      vbYesNo) = vbYes Then
                oldEstado = toPhrase([Enum].GetName(GetType(estadoDePrestamo), Me.curPrestamoRow.Estado))
                ' Runs before modificarEstado. If it throws, control jumps to the Catch, and the
                ' status, annotation and dialog steps are all skipped.
                Me.PTent.oLoans.desactivarPendientes(PrestamoID)

                ' Here the row is looked up by the local PrestamoID rather than through
                ' curPrestamoRow, but both name the same row.
                Me.PTent.oLoans.modificarEstado(Me.curPrestamosTable.FindByPrestamoID(PrestamoID),
                                                estadoDePrestamo.Refinanciamiento,
                                                etapaDePrestamo.CerradoPagado)

                newEstado = toPhrase(estadoDePrestamo.Refinanciamiento.ToString)
                mensaje = "El estado del Préstamo " & PrestamoID & " ha sido cambiado desde " & oldEstado & " a " &
                          newEstado
                anotacion = mensaje & " por " & PTent.oLoans.spEmpleadosTA.spEmpleadoNombre(Me.PTent.oConfig.curEmpleadoID)
                Me.PTent.oLoans.guardarAnotaciones(anotacion, PrestamoID, 0, clienteID, Me.PTent.oLoans.currentTime, False, , False)

                mensaje = mensaje & " debido a "
                Dim frm As frmAnotaciones = New frmAnotaciones
                frm.notasMode(PrestamoID, clienteID, Me.PTent.oConfig.curEmpleadoID, , Me.PTent)
                frm.txtNotas.Text = mensaje
                frm.ShowDialog()

            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as manual refinancing, with desactivarPendientes first and etapa CerradoPagado,
    ''' but sets estado RenegociarManualmente and asks about renegotiation.
    ''' </summary>
    Private Sub RenegociarManualmenteToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles RenegociarManualmenteToolStripMenuItem.Click
        Dim mensaje As String = Nothing
        Dim oldEstado As String = Nothing
        Dim newEstado As String = Nothing
        Dim anotacion As String = Nothing
        Dim PrestamoID As String = Nothing
        Dim clienteID As Integer = 0

        Try
            PrestamoID = Me.ListPrestamos.FocusedItem.Text
            Me.curPrestamoRow = Me.curPrestamosTable.FindByPrestamoID(PrestamoID)
            clienteID = Me.curPrestamoRow.ClienteID

            If MsgBox("¿Está seguro de retirar el Préstamo " & PrestamoID & " para renegociación manual?",
                      vbYesNo) = vbYes Then
                oldEstado = toPhrase([Enum].GetName(GetType(estadoDePrestamo), Me.curPrestamoRow.Estado))
                ' As in refinancing, pending items are deactivated first. An exception here leaves
                ' the loan status untouched.
                Me.PTent.oLoans.desactivarPendientes(PrestamoID)

                Me.PTent.oLoans.modificarEstado(Me.curPrestamosTable.FindByPrestamoID(PrestamoID),
                                                estadoDePrestamo.RenegociarManualmente,
                                                etapaDePrestamo.CerradoPagado)

                newEstado = toPhrase(estadoDePrestamo.RenegociarManualmente.ToString)
                mensaje = "El estado del Préstamo " & PrestamoID & " ha sido cambiado desde " & oldEstado & " a " &
                          newEstado
                anotacion = mensaje & " por " & PTent.oLoans.spEmpleadosTA.spEmpleadoNombre(Me.PTent.oConfig.curEmpleadoID)
                Me.PTent.oLoans.guardarAnotaciones(anotacion, PrestamoID, 0, clienteID, Me.PTent.oLoans.currentTime, False, , False)

                mensaje = mensaje & " debido a "
                Dim frm As frmAnotaciones = New frmAnotaciones
                frm.notasMode(PrestamoID, clienteID, Me.PTent.oConfig.curEmpleadoID, , Me.PTent)
                frm.txtNotas.Text = mensaje
                frm.ShowDialog()

            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True)
        End Try
    End Sub


#End Region

#End Region

#Region "TTeam"

#Region "Friend TTeam Methods"

    ''' <summary>
    ''' Shows the directors toolstrip, clears reasignarMenuClicked, and fills seven selectors in
    ''' order: branches, reps, managers, reassignment staff, notaries, lawyers and bailiffs. Errors
    ''' are logged and rethrown, so the caller must handle a failed load.
    ''' </summary>
    Public Sub loadTeams()
        Dim curOficinas() As Sucursal = New Sucursal() {}
        Dim curEmpleados() As Empleado = New Empleado() {}
        Dim curTeam() As Object = Nothing

        Try

            Me.DirectoresToolStrip.Visible = True
            Me.reasignarMenuClicked = False
            ' Branches are chosen by the current employee's ID and cargo, so different roles can
            ' see different branch lists.
            curOficinas = Me.PTent.oLoans.retrieveSucursales(Me.oConfig.curEmpleadoID, Me.oConfig.curEmpleadoCargo)

            ' The rep combo is cleared before the branch checks, so old reps don't linger when no
            ' branches come back.
            Me.cbxRepPrestamosToolStrip.Items.Clear()
            If Not IsNothing(curOficinas) Then
                If curOficinas.Length > 0 Then
                    Me.cbxSucursalesToolStrip.ComboBox.Enabled = True
                    ' The Sucursal array is bound as DataSource, while the other combos get their
                    ' items through Items.AddRange.
                    Me.cbxSucursalesToolStrip.ComboBox.DataSource = curOficinas
                    ' Only the first branch's team is loaded here. GetValue returns Object, so
                    ' SucursalID is resolved late-bound at run time. CShort throws
                    ' OverflowException for values outside the Short range.
                    curEmpleados =
                        Me.PTent.oLoans.retrieveSucursalTeam(CShort(curOficinas.GetValue(0).SucursalID))
                    If Not IsNothing(curEmpleados) Then
                        If curEmpleados.Length > 0 Then
                            Me.cbxRepPrestamosToolStrip.ComboBox.Items.AddRange(curEmpleados)
                            Me.cbxRepPrestamosToolStrip.SelectedIndex = 0
                        Else
                            ' A null team and an empty team are treated alike: the combo shows a
                            ' notice and is disabled.
                            Me.cbxRepPrestamosToolStrip.ComboBox.Text = "No Se Cargaron Empleados"
                            Me.cbxRepPrestamosToolStrip.ComboBox.Enabled = False
                        End If
                    Else
                        Me.cbxRepPrestamosToolStrip.ComboBox.Text = "No Se Cargaron Empleados"
                        Me.cbxRepPrestamosToolStrip.ComboBox.Enabled = False
                    End If
                Else
                    ' A null branch list and an empty one both disable the branch combo with a
                    ' notice, and the rep combo stays empty.
                    Me.cbxSucursalesToolStrip.ComboBox.Text = "No Sucursales"
                    Me.cbxSucursalesToolStrip.ComboBox.Enabled = False
                End If
            Else
                Me.cbxSucursalesToolStrip.ComboBox.Text = "No Sucursales"
                Me.cbxSucursalesToolStrip.ComboBox.Enabled = False
            End If

            Me.ReasignarEncargadosToolStrip.ComboBox.Items.Clear()
            Me.ReasignarEncargadosToolStrip.Items.Clear()
            ' Managers come from the current employee's office, not from the branch picked in the
            ' branch combo.
            curTeam = Me.PTent.oLoans.retrieveEncargados(Me.PTent.oConfig.curEmpleadoOficinaID)
            ' If the first returned entry has cargo noRol, only its ToString is shown as combo
            ' text and nothing is added to Items. Otherwise every entry is added and the first is
            ' selected. An empty array leaves the combo empty. The four blocks below follow this
            ' same rule.
            If curTeam.GetLength(0) > 0 Then
                If curTeam.GetValue(0).cargo = RecursoRol.noRol Then
                    Me.ReasignarEncargadosToolStrip.ComboBox.Text = curTeam.GetValue(0).ToString
                Else
                    Me.ReasignarEncargadosToolStrip.ComboBox.Items.AddRange(curTeam)
                    Me.ReasignarEncargadosToolStrip.ComboBox.SelectedIndex = 0
                End If

            End If

            Me.ReasignarToolStrip.Items.Clear()
            ' Reassignment candidates are all employees with estado Activo, with no role filter.
            curTeam = Me.PTent.oLoans.retrieveEmpleados(empleadoEstado.Activo)
            Me.ReasignarToolStrip.ComboBox.Items.Clear()
            If curTeam.GetLength(0) > 0 Then
                If curTeam.GetValue(0).cargo = RecursoRol.noRol Then
                    Me.ReasignarToolStrip.ComboBox.Text = curTeam.GetValue(0).ToString
                Else
                    Me.ReasignarToolStrip.ComboBox.Items.AddRange(curTeam)
                    Me.ReasignarToolStrip.ComboBox.SelectedIndex = 0
                End If

            End If

            Me.AsignarNotarioToolStrip.Items.Clear()
            ' retrieveteam takes an employee state and seven role slots. Here only the first slot
            ' is Notario and the rest are noRol. The lawyer and bailiff lookups below use the same
            ' pattern with Abogado and Alguacil.
            curTeam = Me.PTent.oLoans.retrieveteam(empleadoEstado.Activo, RecursoRol.Notario, RecursoRol.noRol, RecursoRol.noRol,
                                                   RecursoRol.noRol, RecursoRol.noRol, RecursoRol.noRol, RecursoRol.noRol)
            Me.AsignarNotarioToolStrip.ComboBox.Items.Clear()
            If curTeam.GetLength(0) > 0 Then
                If curTeam.GetValue(0).cargo = RecursoRol.noRol Then
                    Me.AsignarNotarioToolStrip.ComboBox.Text = curTeam.GetValue(0).ToString
                Else
                    Me.AsignarNotarioToolStrip.ComboBox.Items.AddRange(curTeam)
                    Me.AsignarNotarioToolStrip.ComboBox.SelectedIndex = 0
                End If

            End If

            Me.AsignarAbogadoComboBox.Items.Clear()
            curTeam = Me.PTent.oLoans.retrieveteam(empleadoEstado.Activo, RecursoRol.Abogado, RecursoRol.noRol, RecursoRol.noRol,
                                                   RecursoRol.noRol, RecursoRol.noRol, RecursoRol.noRol, RecursoRol.noRol)
            Me.AsignarAbogadoComboBox.ComboBox.Items.Clear()
            If curTeam.GetLength(0) > 0 Then
                If curTeam.GetValue(0).cargo = RecursoRol.noRol Then
                    Me.AsignarAbogadoComboBox.ComboBox.Text = curTeam.GetValue(0).ToString
                Else
                    Me.AsignarAbogadoComboBox.ComboBox.Items.AddRange(curTeam)
                    Me.AsignarAbogadoComboBox.ComboBox.SelectedIndex = 0
                End If

            End If

            Me.AsignarAlguacilComboBox.Items.Clear()
            curTeam = Me.PTent.oLoans.retrieveteam(empleadoEstado.Activo, RecursoRol.Alguacil, RecursoRol.noRol, RecursoRol.noRol,
                                                   RecursoRol.noRol, RecursoRol.noRol, RecursoRol.noRol, RecursoRol.noRol)
            Me.AsignarAlguacilComboBox.ComboBox.Items.Clear()
            If curTeam.GetLength(0) > 0 Then
                If curTeam.GetValue(0).cargo = RecursoRol.noRol Then
                    Me.AsignarAlguacilComboBox.ComboBox.Text = curTeam.GetValue(0).ToString
                Else
                    Me.AsignarAlguacilComboBox.ComboBox.Items.AddRange(curTeam)
                    Me.AsignarAlguacilComboBox.ComboBox.SelectedIndex = 0
                End If
            End If

        Catch ex As Exception
            Debug.debugg.debugLog(ex, displayMessages)
            ' Rethrown after logging, unlike the menu handlers above, which swallow their
            ' exceptions.
            Throw ex

        End Try
    End Sub


#End Region

#End Region


#Region "Methods"

    ''' <summary>
    ''' Hides the description tooltip, decides whether totals are shown, then reloads the list with
    ''' no filter.
    ''' </summary>
    Public Sub readPrestamos()

        Try
            Me.PTent.descriptionTip.Hide(Me.PTent)

            ' showPrestamosTotals is True only if estaAutorizado grants the rpcPrestamos function
            ' to the current employee's cargo.
            Me.showPrestamosTotals = Me.PTent.oLoans.estaAutorizado(Funciones.rpcPrestamos, Me.PTent.oConfig.curEmpleadoCargo)
            ' downloadPrestamos logs and swallows its own exceptions, so failures inside it never
            ' reach this method's Catch.
            Me.downloadPrestamos()

        Catch ex As Exception
            Debug.debugg.debugLog(ex, displayMessages)
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Every call restarts the load. A fill thread from an earlier call is aborted first, the
    ''' arguments are stored in varfilterType, varfilter, varfilterTwo and refilterTable, and
    ''' fillPrestamos is then called with no arguments. With all defaults, the filter is Nothing,
    ''' filterType is its enum's zero value, filterTwo is 0 and refiltering is on.
    ''' </summary>
    Public Sub downloadPrestamos(Optional filter As Object = Nothing, Optional filterType As apartaciones = Nothing,
                                 Optional filterTwo As Object = 0, Optional doRefilterTable As Boolean = True)
        Try
            'this if prevents the thread from being aborted if it is empty. Thus no crash
            If Not IsNothing(fillPrestamosThread) Then
                ' Aborting first stops an earlier load that is still running, so two fills don't
                ' work on the list at the same time.
                fillPrestamosThread.Abort()
            End If
            ' The fields are set before fillPrestamos is called, so it runs with this call's
            ' filter values rather than those of a previous call.
            varfilterType = filterType
            varfilter = filter
            varfilterTwo = filterTwo
            refilterTable = doRefilterTable
            fillPrestamos()
        Catch ex As Exception
            Debug.debugg.debugLog(ex, displayMessages)
        End Try

    End Sub


#End Region

End Class
