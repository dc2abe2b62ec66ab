Imports coreTypes

Namespace Global.ProBase
    ''' <summary>
    ''' The Recursos Humanos tab. Page 0 adds an employee (nuevoRecurso clears it); page 1
    ''' (TabManejarRecursos) lists the employees of an office (passedOfficeID) with their role,
    ''' state and manager (Encargado, who heads their team), and its right-click menu changes them
    ''' or opens the authorisations of their role.
    ''' </summary>
    Partial Public Class RecursosControl
        Friend WithEvents TabRecursos As New TabControl With {.Dock = DockStyle.Fill}
        Friend WithEvents TabNuevoRecurso As New TabPage("Nuevo Recurso")
        Friend WithEvents TabManejarRecursos As New TabPage("Manejar Recursos")
        Friend WithEvents txtNombres As New TextBox
        Friend WithEvents txtApellidos As New TextBox
        Friend WithEvents cbxCargo As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Friend WithEvents cbxOficina As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Friend WithEvents txtEmail As New TextBox
        Friend WithEvents txtTelefono As New TextBox
        Friend WithEvents txtCelular As New TextBox
        Friend WithEvents txtTipoID As New TextBox
        Friend WithEvents txtIdentificacion As New TextBox
        Friend WithEvents cmdAgregar As New Button With {.Text = "Agregar Recurso"}
        Friend WithEvents cbxSucursales As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        ''' <summary>
        ''' Because only one row can be selected, recursoElegido always reads a single employee.
        ''' </summary>
        Friend WithEvents lstRecursos As New ListView With {.View = View.Details, .FullRowSelect = True, .MultiSelect = False}
        Friend WithEvents RecursosContextMenu As New ContextMenuStrip
        ''' <summary>
        ''' This order is used by both the Cargo box and the Cargo submenu. A role left out of this
        ''' list cannot be assigned here, though the list still shows it by name.
        ''' </summary>
        Private ReadOnly roles As RecursoRol() = {RecursoRol.Administrador, RecursoRol.Director, RecursoRol.Gerente, RecursoRol.gerente_de_sucursal,
            RecursoRol.JefeOperaciones, RecursoRol.ControlInterno, RecursoRol.Supervisor, RecursoRol.Ejecutivo, RecursoRol.Ejecutivo_de_cuentas,
            RecursoRol.Gestor, RecursoRol.Oficinista, RecursoRol.Operaciones, RecursoRol.Empleado, RecursoRol.Abogado, RecursoRol.Legal,
            RecursoRol.Notario, RecursoRol.Alguacil, RecursoRol.Testigo}
        ''' <summary>
        ''' The backing value of passedOfficeID. Setting it through the property also reloads the
        ''' office lists.
        ''' </summary>
        Private oficinaPasada As Short

        Public Sub New()
            ' campos and titulos are paired by index, so both arrays must keep the same length and
            ' order.
            Dim campos As Control() = {txtNombres, txtApellidos, cbxCargo, cbxOficina, txtEmail, txtTelefono, txtCelular, txtTipoID, txtIdentificacion}
            Dim titulos As String() = {"Nombres:", "Apellidos:", "Cargo:", "Sucursal:", "Correo:", "Teléfono:", "Celular:", "Tipo de identificación:", "Identificación:"}
            For i As Integer = 0 To campos.Length - 1
                TabNuevoRecurso.Controls.Add(New Label With {.Text = titulos(i), .Left = 20, .Top = 23 + i * 32, .Width = 160})
                campos(i).SetBounds(185, 20 + i * 32, 280, 22)
                TabNuevoRecurso.Controls.Add(campos(i))
            Next
            ' The items are boxed RecursoRol values. This lets nuevoRecurso select
            ' RecursoRol.Oficinista directly and lets cmdAgregar pass the selected value as the
            ' role.
            cbxCargo.Items.AddRange(roles.Cast(Of Object).ToArray)
            ' The button goes below the last row: 20 + 9 × 32 = 308.
            cmdAgregar.SetBounds(335, 20 + campos.Length * 32, 130, 28)
            TabNuevoRecurso.Controls.Add(cmdAgregar)

            TabManejarRecursos.Controls.Add(New Label With {.Text = "Sucursal:", .Left = 10, .Top = 13, .Width = 70})
            cbxSucursales.SetBounds(85, 10, 250, 22)
            lstRecursos.SetBounds(10, 40, 820, 500)
            lstRecursos.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom
            For Each columna As String In {"ID", "Nombre", "Cargo", "Sucursal", "Estado", "Encargado", "Usuario"}
                lstRecursos.Columns.Add(columna, If(columna = "ID", 50, 130))
            Next
            CargoToolStripMenuItem.Text = "Cargo"
            EstadoToolStripMenuItem.Text = "Estado"
            OficinaToolStripMenuItem.Text = "Sucursal"
            EncargadoToolStripMenuItem.Text = "Encargado"
            AutorizacionesToolStripMenuItem.Text = "Autorizaciones"
            For Each cargo As RecursoRol In roles
                ' Each item's Tag holds its role. cambiarCargo writes that Tag as the new Cargo
                ' value.
                CargoToolStripMenuItem.DropDownItems.Add(New ToolStripMenuItem(cargo.ToString, Nothing, AddressOf cambiarCargo) With {.Tag = cargo})
            Next
            ' Every member of empleadoEstado gets an item, in the order GetValues returns them.
            For Each estado As empleadoEstado In [Enum].GetValues(GetType(empleadoEstado))
                EstadoToolStripMenuItem.DropDownItems.Add(New ToolStripMenuItem(estado.ToString, Nothing, AddressOf cambiarEstado) With {.Tag = estado})
            Next
            RecursosContextMenu.Items.AddRange(New ToolStripItem() {CargoToolStripMenuItem, EstadoToolStripMenuItem, OficinaToolStripMenuItem, EncargadoToolStripMenuItem, AutorizacionesToolStripMenuItem})
            lstRecursos.ContextMenuStrip = RecursosContextMenu
            TabManejarRecursos.Controls.AddRange(New Control() {cbxSucursales, lstRecursos})
            ' Page index 1 is Manejar Recursos; cmdAgregar_Click switches to it by that index.
            TabRecursos.TabPages.AddRange({TabNuevoRecurso, TabManejarRecursos})
            Controls.Add(TabRecursos)
        End Sub

        ''' <summary>The office whose employees the Manejar Recursos page lists; 0 lists all.</summary>
        Public Property passedOfficeID As Short
            Get
                Return oficinaPasada
            End Get
            Set(value As Short)
                oficinaPasada = value
                ' Setting the property reloads the offices even when the value has not changed.
                cargarSucursales()
            End Set
        End Property

        Private Sub cargarSucursales()
            ' The offices are read again on every call, so new offices appear the next time
            ' passedOfficeID is set.
            Dim oficinas As DataTable = CoreDB.accesoDatos.llenar(New DataTable, "SELECT OficinaID, Nombre FROM oficinas ORDER BY OficinaID")
            ' All three office lists are cleared first so that repeated calls do not duplicate
            ' entries.
            cbxOficina.Items.Clear()
            cbxSucursales.Items.Clear()
            OficinaToolStripMenuItem.DropDownItems.Clear()
            ' "Todas" (ID 0) is added only to the filter box. A new employee or an office change
            ' cannot pick it, and mostrarRecursos treats 0 as every office.
            cbxSucursales.Items.Add(New coreTech.Sucursal(0, "Todas"))
            For Each fila As DataRow In oficinas.Rows
                Dim sucursal As New coreTech.Sucursal(CInt(fila("OficinaID")), CStr(fila("Nombre")))
                cbxOficina.Items.Add(sucursal)
                cbxSucursales.Items.Add(sucursal)
                ' The Tag holds the office ID, which cambiarOficina writes to OficinaID.
                OficinaToolStripMenuItem.DropDownItems.Add(New ToolStripMenuItem(sucursal.Nombre, Nothing, AddressOf cambiarOficina) With {.Tag = sucursal.SucursalID})
            Next
            ' When no office has the passed ID, FirstOrDefault returns Nothing and nothing is
            ' selected. The next line then falls back to "Todas".
            cbxSucursales.SelectedItem = cbxSucursales.Items.Cast(Of coreTech.Sucursal).FirstOrDefault(Function(s) s.SucursalID = oficinaPasada)
            If cbxSucursales.SelectedIndex < 0 Then cbxSucursales.SelectedIndex = 0
        End Sub

        ''' <summary>Clears the new-employee page for the next employee.</summary>
        Public Sub nuevoRecurso()
            ' Only the text boxes are cleared here; the two combo boxes are reset below.
            For Each caja As TextBox In {txtNombres, txtApellidos, txtEmail, txtTelefono, txtCelular, txtTipoID, txtIdentificacion}
                caja.Clear()
            Next
            ' If the office list is still empty, it is loaded now, so calling this before
            ' passedOfficeID is set still has offices to choose from.
            If cbxOficina.Items.Count = 0 Then cargarSucursales()
            cbxCargo.SelectedItem = RecursoRol.Oficinista
            ' The office preselected is the one whose ID equals curEmpleadoOficinaID.
            If PTent IsNot Nothing Then cbxOficina.SelectedItem = cbxOficina.Items.Cast(Of coreTech.Sucursal).FirstOrDefault(Function(s) s.SucursalID = PTent.oConfig.curEmpleadoOficinaID)
            ' The first office is used when none matches. With no offices at all, nothing is
            ' selected and cmdAgregar will refuse to add.
            If cbxOficina.SelectedIndex < 0 AndAlso cbxOficina.Items.Count > 0 Then cbxOficina.SelectedIndex = 0
            txtNombres.Focus()
        End Sub

        Private Sub cmdAgregar_Click(sender As Object, e As EventArgs) Handles cmdAgregar.Click
            Try
                ' Only the first name, the role and the office are required; every other field may
                ' be blank.
                If txtNombres.Text.Trim = "" OrElse cbxCargo.SelectedItem Is Nothing OrElse cbxOficina.SelectedItem Is Nothing Then
                    Debug.debugg.handleMessage("Escriba el nombre y elija el cargo y la sucursal del recurso.")
                    Exit Sub
                End If
                ' First and last names are trimmed, while the other text fields are stored exactly
                ' as typed. Blank fields are stored as empty strings.
                CoreDB.accesoDatos.ejecutar("INSERT INTO empleados (Nombres, Apellidos, Cargo, OficinaID, Email, Telefono, Celular, TipoDeIdentificacion, Identificacion) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)",
                                            txtNombres.Text.Trim, txtApellidos.Text.Trim, cbxCargo.SelectedItem, DirectCast(cbxOficina.SelectedItem, coreTech.Sucursal).SucursalID,
                                            txtEmail.Text, txtTelefono.Text, txtCelular.Text, txtTipoID.Text, txtIdentificacion.Text)
                ' The message is built before nuevoRecurso clears the boxes, so it still has the
                ' name.
                Debug.debugg.handleMessage("El recurso " & (txtNombres.Text & " " & txtApellidos.Text).Trim & " ha sido agregado.")
                ' Setting the office reloads the filter to the new employee's office, and the list
                ' then shows them.
                passedOfficeID = CShort(DirectCast(cbxOficina.SelectedItem, coreTech.Sucursal).SucursalID)
                nuevoRecurso()
                TabRecursos.SelectedIndex = 1
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub RecursosControl_Load(sender As Object, e As EventArgs) Handles Me.Load
            ' The check on DesignMode keeps the designer from running database queries.
            If Not DesignMode AndAlso PTent IsNot Nothing Then
                Try
                    ' Setting the office loads the lists before nuevoRecurso needs them. The
                    ' CShort conversion throws if the ID is outside the Short range, and that
                    ' error is logged.
                    passedOfficeID = CShort(PTent.oConfig.curEmpleadoOficinaID)
                    nuevoRecurso()
                Catch ex As Exception
                    Debug.debugg.debugLog(ex, False)
                End Try
            End If
        End Sub

        Private Sub cbxSucursales_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxSucursales.SelectedIndexChanged
            mostrarRecursos()
        End Sub

        ''' <summary>Lists the employees of the office chosen in the Sucursal box.</summary>
        Public Sub mostrarRecursos()
            ' With nothing selected, TryCast gives Nothing and the query uses 0, which lists every
            ' office.
            Dim sucursal As coreTech.Sucursal = TryCast(cbxSucursales.SelectedItem, coreTech.Sucursal)
            ' The LEFT JOINs keep employees who have no office or no Encargado. Usuario joins all
            ' of an employee's logins with ", " and is NULL when there are none.
            Dim tabla As DataTable = CoreDB.accesoDatos.llenar(New DataTable,
                "SELECT e.EmpleadoID, trim(e.Nombres || ' ' || coalesce(e.Apellidos, '')) AS Nombre, e.Cargo, o.Nombre AS Oficina, e.Estado, " &
                "trim(j.Nombres || ' ' || coalesce(j.Apellidos, '')) AS Encargado, (SELECT string_agg(Usuario, ', ') FROM credenciales c WHERE c.EmpleadoID = e.EmpleadoID) AS Usuario " &
                "FROM empleados e LEFT JOIN oficinas o ON o.OficinaID = e.OficinaID LEFT JOIN empleados j ON j.EmpleadoID = e.EncargadoID " &
                "WHERE @p0 = 0 OR e.OficinaID = @p0 ORDER BY e.Nombres", If(sucursal Is Nothing, 0, sucursal.SucursalID))
            ' The list is rebuilt from scratch, so the current selection is lost.
            lstRecursos.Items.Clear()
            For Each fila As DataRow In tabla.Rows
                ' Cargo and Estado are shown by enum name. A number with no matching member shows
                ' as the number itself.
                lstRecursos.Items.Add(New ListViewItem({fila("EmpleadoID").ToString, fila("Nombre").ToString, CType(CInt(fila("Cargo")), RecursoRol).ToString,
                                                        fila("Oficina").ToString, CType(CInt(fila("Estado")), empleadoEstado).ToString, fila("Encargado").ToString, fila("Usuario").ToString}))
            Next
        End Sub

        Private ReadOnly Property recursoElegido As Integer
            Get
                ' The exception's text reaches the user through the catch blocks of the methods
                ' that read this property.
                If lstRecursos.SelectedItems.Count = 0 Then Throw New Exception("Seleccione un recurso de la lista.")
                ' The first column holds EmpleadoID.
                Return CInt(lstRecursos.SelectedItems(0).Text)
            End Get
        End Property

        ''' <summary>
        ''' columna comes only from the four handlers below, and it is concatenated into the
        ''' statement as a column name.
        ''' </summary>
        Private Sub cambiar(ByVal columna As String, ByVal valor As Object)
            Try
                CoreDB.accesoDatos.ejecutar("UPDATE empleados SET " & columna & " = @p0 WHERE EmpleadoID = @p1", valor, recursoElegido)
                ' Changing the role also changes Rol on every login of that employee.
                If columna = "Cargo" Then CoreDB.accesoDatos.ejecutar("UPDATE credenciales SET Rol = @p0 WHERE EmpleadoID = @p1", valor, recursoElegido)
                ' The list is reloaded so the change shows, and the selection is cleared.
                mostrarRecursos()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub cambiarCargo(sender As Object, e As EventArgs)
            ' The Tag holds the RecursoRol set by the constructor.
            cambiar("Cargo", DirectCast(sender, ToolStripItem).Tag)
        End Sub

        Private Sub cambiarEstado(sender As Object, e As EventArgs)
            ' The Tag holds the empleadoEstado set by the constructor.
            cambiar("Estado", DirectCast(sender, ToolStripItem).Tag)
        End Sub

        Private Sub cambiarOficina(sender As Object, e As EventArgs)
            ' The Tag holds the office ID set by cargarSucursales.
            cambiar("OficinaID", DirectCast(sender, ToolStripItem).Tag)
        End Sub

        Private Sub cambiarEncargado(sender As Object, e As EventArgs)
            ' The Tag holds the EmpleadoID set when the menu opens.
            cambiar("EncargadoID", DirectCast(sender, ToolStripItem).Tag)
        End Sub

        ''' <summary>The Encargado submenu offers the other employees of the chosen one's office.</summary>
        Private Sub RecursosContextMenu_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles RecursosContextMenu.Opening
            ' The submenu is emptied on every opening, so it stays empty when no row is selected.
            EncargadoToolStripMenuItem.DropDownItems.Clear()
            If lstRecursos.SelectedItems.Count = 0 Then Exit Sub
            ' Only employees with Estado 0 in the same office are offered, and the selected
            ' employee is excluded. An employee with no office gets an empty submenu.
            Dim tabla As DataTable = CoreDB.accesoDatos.llenar(New DataTable,
                "SELECT EmpleadoID, trim(Nombres || ' ' || coalesce(Apellidos, '')) AS Nombre FROM empleados WHERE Estado = 0 AND EmpleadoID <> @p0 " &
                "AND OficinaID = (SELECT OficinaID FROM empleados WHERE EmpleadoID = @p0) ORDER BY Nombres", recursoElegido)
            For Each fila As DataRow In tabla.Rows
                EncargadoToolStripMenuItem.DropDownItems.Add(New ToolStripMenuItem(CStr(fila("Nombre")), Nothing, AddressOf cambiarEncargado) With {.Tag = fila("EmpleadoID")})
            Next
        End Sub

        Private Sub AutorizacionesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AutorizacionesToolStripMenuItem.Click
            Try
                ' The role is read from the database rather than from the list's text.
                Dim cargo As RecursoRol = CType(CInt(CoreDB.accesoDatos.escalar("SELECT Cargo FROM empleados WHERE EmpleadoID = @p0", recursoElegido)), RecursoRol)
                ' The Using block disposes of the dialog once it closes.
                Using autorizaciones As New CoreBase.frmAutorizacion(PTent)
                    autorizaciones.cbxCargo.SelectedItem = cargo
                    ' The dialog is modal and owned by this control.
                    autorizaciones.ShowDialog(Me)
                End Using
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub
    End Class
End Namespace
