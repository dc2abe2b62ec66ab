Imports CoreDB
Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>
    ''' The Clientes tab: the record of one client (page 0, TabCliente) with its contact data,
    ''' co-debtors, references and documents, and the list a search finds (page 1). The tool strip
    ''' creates, saves, deletes (when enableClienteDelete) and searches clients, adds contact data
    ''' and documents, and leads to the client's loans or to a new loan for the client.
    ''' </summary>
    Partial Public Class clientesControl
        ''' <summary>True once a client, or a blank new one, is in the record page.</summary>
        Public Property clienteCargado As Boolean
        ''' <summary>
        ''' The one adapter for every client query here: lookup by ID, search, duplicate
        ''' identification, loan count, name, insert, update and delete.
        ''' </summary>
        Private ReadOnly clientesTA As New ClientesDSTableAdapters.spClientesTableAdapter
        ''' <summary>
        ''' Runs parallel to cbxTipoID.Items: the format at box index i has its ID at
        ''' idsDeFormatos(i); reloadIDTypeBox clears and fills both together, and formatoElegido and
        ''' elegirFormato rely on that.
        ''' </summary>
        Private ReadOnly idsDeFormatos As New List(Of Integer)
        ''' <summary>
        ''' Placeholder shown in the portfolio box when there is no portfolio: loading a NULL shows
        ''' it, and saving it writes NULL.
        ''' </summary>
        Private Const carteraTexto As String = "Cartera Predeterminada"

        Friend WithEvents txtNombres As New TextBox
        Friend WithEvents txtApellidos As New TextBox
        Friend WithEvents cbxTipoID As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Friend WithEvents txtIdentificacion As New TextBox
        ''' <summary>
        ''' The check box stands for the optional birth date: unchecked means none, which is saved
        ''' as NULL and not compared with today.
        ''' </summary>
        Friend WithEvents dtpNacimiento As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .ShowCheckBox = True, .Checked = False}
        Friend WithEvents txtTelefono As New TextBox
        Friend WithEvents txtDireccion As New TextBox
        Friend WithEvents lblClienteID As New Label With {.AutoSize = True}
        Friend WithEvents lstDatos As New ListView With {.View = View.Details, .FullRowSelect = True}
        Friend WithEvents TabListaClientes As New TabPage
        ''' <summary>
        ''' Single, always-visible selection makes the double-clicked row the one that loads.
        ''' </summary>
        Friend WithEvents lstClientes As New ListView With {.View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False}

        Friend WithEvents btnNuevo As New ToolStripButton("Nuevo")
        Friend WithEvents btnGuardar As New ToolStripButton("Guardar")
        ''' <summary>
        ''' Starts disabled; enableClienteDelete switches it, and borrarCliente checks the same
        ''' flag.
        ''' </summary>
        Friend WithEvents btnBorrar As New ToolStripButton("Borrar") With {.Enabled = False}
        ''' <summary>
        ''' A plain TextBox placed in the list page's search panel, not in the tool strip; btnBuscar
        ''' reads it, and Enter in it runs the same search.
        ''' </summary>
        Friend WithEvents txtBuscar As New TextBox With {.Width = 160}
        Friend WithEvents btnBuscar As New ToolStripButton("Buscar")
        Friend WithEvents ddAgregar As New ToolStripDropDownButton("Agregar")
        Friend WithEvents ddDocumentos As New ToolStripDropDownButton("Documentos")
        Friend WithEvents btnPrestamos As New ToolStripButton("Préstamos")
        Friend WithEvents btnNuevoPrestamo As New ToolStripButton("Nuevo Préstamo")

        Public Sub New()
            Size = New Size(855, 609)
            clienteToolStrip.Items.AddRange(New ToolStripItem() {btnNuevo, btnGuardar, btnBorrar, New ToolStripSeparator, btnBuscar, New ToolStripSeparator,
                                                                 ddAgregar, ddDocumentos, New ToolStripSeparator, btnPrestamos, btnNuevoPrestamo})
            For Each texto As String In {"Forma de Ingreso", "Dirección", "Teléfono", "Email - Cuenta Social", "Referencia"}
                ' All five items share agregarDato, which picks the form by the item's text, so
                ' these texts must match its Case strings; Referencia is reached by Case Else.
                ddAgregar.DropDownItems.Add(texto, Nothing, AddressOf agregarDato)
            Next
            ddDocumentos.DropDownItems.Add("Agregar Documento", Nothing, AddressOf agregarDocumento)
            ddDocumentos.DropDownItems.Add("Ver Documentos", Nothing, AddressOf verDocumentos)

            TabCliente.Text = "Cliente"
            TabListaClientes.Text = "Lista"
            ' Rows are 32 px apart from 12, so after the eight fields fila is 12 + 8 × 32 = 268
            ' and the ID label goes at 272.
            Dim fila As Integer = 12
            For Each par In {Tuple.Create("Nombres:", CType(txtNombres, Control)), Tuple.Create("Apellidos:", CType(txtApellidos, Control)),
                             Tuple.Create("Tipo ID:", CType(cbxTipoID, Control)), Tuple.Create("Identificación:", CType(txtIdentificacion, Control)),
                             Tuple.Create("Fecha de nacimiento:", CType(dtpNacimiento, Control)), Tuple.Create("Teléfono:", CType(txtTelefono, Control)),
                             Tuple.Create("Dirección:", CType(txtDireccion, Control)), Tuple.Create("Cartera:", CType(cbxCarteraPredeterminada, Control))}
                TabCliente.Controls.Add(New Label With {.Text = par.Item1, .Left = 12, .Top = fila + 3, .Width = 130})
                par.Item2.SetBounds(145, fila, 250, 22)
                TabCliente.Controls.Add(par.Item2)
                fila += 32
            Next
            lblClienteID.Location = New Point(145, fila + 4)
            lstDatos.SetBounds(415, 12, 420, 500)
            lstDatos.Columns.Add("Dato", 130)
            lstDatos.Columns.Add("Detalle", 280)
            TabCliente.Controls.AddRange(New Control() {lblClienteID, lstDatos})
            ' Starts on the placeholder, the same text nuevoCliente restores.
            cbxCarteraPredeterminada.Text = carteraTexto

            lstClientes.Dock = DockStyle.Fill
            For Each columna In {Tuple.Create("ID", 60), Tuple.Create("Nombre", 300), Tuple.Create("Identificación", 160), Tuple.Create("Teléfono", 150)}
                lstClientes.Columns.Add(columna.Item1, columna.Item2)
            Next
            Dim busqueda As New Panel With {.Dock = DockStyle.Top, .Height = 34}
            busqueda.Controls.Add(New Label With {.Text = "Buscar (nombre, identificación, teléfono o ID):", .Left = 8, .Top = 9, .Width = 290})
            txtBuscar.SetBounds(300, 6, 250, 22)
            busqueda.Controls.Add(txtBuscar)
            ' The Fill list is added before the Top panel because WinForms docks the last-added
            ' control first: the panel takes the top 34 px and the list fills the rest. The tab
            ' control and tool strip below follow the same order.
            TabListaClientes.Controls.Add(lstClientes)
            TabListaClientes.Controls.Add(busqueda)
            TabClientes.TabPages.AddRange({TabCliente, TabListaClientes})
            TabClientes.Dock = DockStyle.Fill
            clienteToolStrip.Dock = DockStyle.Top
            Controls.Add(TabClientes)
            Controls.Add(clienteToolStrip)
        End Sub

        ''' <summary>Whether the signed-in role may delete clients (ImplementarAutorizaciones, desAutorizar).</summary>
        Public Property enableClienteDelete As Boolean
            Get
                ' No field of its own: the button's Enabled is the stored value.
                Return btnBorrar.Enabled
            End Get
            Set(value As Boolean)
                btnBorrar.Enabled = value
            End Set
        End Property

        ''' <summary>Fills the ID-type box once (TabClientes_Enter).</summary>
        Public Sub loadIDBoxes()
            ' Fills only when empty; formats added later show only after reloadIDTypeBox.
            If cbxTipoID.Items.Count = 0 Then reloadIDTypeBox()
        End Sub

        ''' <summary>Refills the ID-type box from the company's ID formats, keeping the chosen one.</summary>
        Public Sub reloadIDTypeBox()
            ' The chosen format is kept by ID, not by index, since the refill may shift positions.
            Dim elegido As Object = formatoElegido()
            Dim formatos As DataTable = accesoDatos.llenar(New DataTable, "SELECT IDFormatID, Nombre FROM formatos_de_id ORDER BY IDFormatID")
            cbxTipoID.Items.Clear()
            idsDeFormatos.Clear()
            For Each formato As DataRow In formatos.Rows
                idsDeFormatos.Add(CInt(formato("IDFormatID")))
                cbxTipoID.Items.Add(CStr(formato("Nombre")))
            Next
            ' A format that no longer exists gives IndexOf −1 and leaves the box blank; with no
            ' earlier choice (DBNull) the first format is selected.
            elegirFormato(elegido)
        End Sub

        Private Function formatoElegido() As Object
            ' DBNull rather than Nothing, so the value can go straight into the row and into the
            ' duplicate query.
            If cbxTipoID.SelectedIndex < 0 Then Return DBNull.Value
            Return idsDeFormatos(cbxTipoID.SelectedIndex)
        End Function

        Private Sub elegirFormato(ByVal idFormatID As Object)
            ' With idsDeFormatos {3, 5, 8}: ID 5 selects index 1, ID 4 gives −1 and a blank box,
            ' and DBNull or Nothing selects index 0, or −1 when there are no formats.
            cbxTipoID.SelectedIndex = If(IsDBNull(idFormatID) OrElse idFormatID Is Nothing, If(idsDeFormatos.Count > 0, 0, -1), idsDeFormatos.IndexOf(CInt(idFormatID)))
        End Sub

        ''' <summary>Clears the record page for a new client.</summary>
        Public Sub nuevoCliente()
            ' Nothing marks the page as new: guardarCliente then inserts, and clienteGuardado
            ' refuses data, documents and loans until the client is saved.
            curClienteRow = Nothing
            ' The formats must be loaded before elegirFormato below picks the first one.
            loadIDBoxes()
            For Each caja As TextBox In {txtNombres, txtApellidos, txtIdentificacion, txtTelefono, txtDireccion}
                caja.Clear()
            Next
            dtpNacimiento.Checked = False
            cbxCarteraPredeterminada.Text = carteraTexto
            elegirFormato(DBNull.Value)
            lblClienteID.Text = "Nuevo " & Config.curConf.curConsumidor
            lstDatos.Items.Clear()
            ' Set although nothing is saved yet; a blank new page counts as loaded.
            clienteCargado = True
            TabClientes.SelectedTab = TabCliente
            txtNombres.Focus()
        End Sub

        ''' <summary>
        ''' Shows curClienteRow in the record page (read again from the database first when
        ''' recargar), puts a search result in the list page when one is given, and brings the
        ''' record page forward when mostrarFicha.
        ''' </summary>
        Public Sub descargarCliente(ByVal recargar As Boolean, ByVal mostrarFicha As Boolean, ByVal clientes As ClientesDS.spClientesDataTable)
            ' The list page is refilled only when a table is passed; Nothing leaves it as it was.
            If clientes IsNot Nothing Then llenarLista(clientes)
            If curClienteRow IsNot Nothing Then
                ' Reads the row again by ID, so values changed in the database since the search
                ' are shown.
                If recargar Then curClienteRow = clientesTA.spClienteID(CInt(curClienteRow.ClienteID)).FindByClienteID(curClienteRow.ClienteID)
                ' Loaded here as well, so the row's format can be selected even when the box is
                ' still empty.
                loadIDBoxes()
                With curClienteRow
                    txtNombres.Text = Convert.ToString(.Nombres)
                    txtApellidos.Text = Convert.ToString(.Apellidos)
                    ' A client stored with no format shows the first format, as elegirFormato does
                    ' for DBNull.
                    elegirFormato(.IDFormatID)
                    txtIdentificacion.Text = Convert.ToString(.Identificacion)
                    ' Value is set only for a stored date; with none, the picker keeps its
                    ' previous date but unchecked.
                    dtpNacimiento.Checked = Not IsDBNull(.FechaDeNacimiento)
                    If dtpNacimiento.Checked Then dtpNacimiento.Value = CDate(.FechaDeNacimiento)
                    txtTelefono.Text = Convert.ToString(.Telefono)
                    txtDireccion.Text = Convert.ToString(.Direccion)
                    cbxCarteraPredeterminada.Text = If(IsDBNull(.CarteraPredeterminada), carteraTexto, CStr(.CarteraPredeterminada))
                    lblClienteID.Text = Config.curConf.curConsumidor & " ID: " & .ClienteID
                End With
                ' llenarDatos reads curClienteRow, so it is called only inside this branch, with a
                ' row present.
                llenarDatos()
                clienteCargado = True
            End If
            ' Runs even without a row, bringing forward whatever the record page holds.
            If mostrarFicha Then TabClientes.SelectedTab = TabCliente
        End Sub

        ''' <summary>Contact data, references, co-debtors of the client's loans and stored documents.</summary>
        Private Sub llenarDatos()
            lstDatos.Items.Clear()
            ' Seven sources joined by UNION ALL, each giving a label and a detail; @p0 is the
            ' client ID, @p1 Entidades.Clientes, and @p2 the same ID as a string for
            ' copias_digitales. concat_ws skips NULL parts, and trim drops the space left when a
            ' phone has no Tipo, giving just Teléfono. Co-debtors are the clients named as
            ' GaranteID or PrestamoGID on this client's loans, one row per name with the loan ID
            ' in brackets. With no ORDER BY, the row order is up to the database.
            Dim datos As DataTable = accesoDatos.llenar(New DataTable,
                "SELECT 'Dirección' AS dato, concat_ws(', ', Direccion, Ciudad, Provincia, Pais) AS detalle FROM direcciones WHERE EntidadID = @p0 AND EntidadTipo = @p1 " &
                "UNION ALL SELECT trim('Teléfono ' || coalesce(Tipo, '')), Numero FROM telefonia WHERE EntidadID = @p0 AND EntidadTipo = @p1 " &
                "UNION ALL SELECT 'Email', EmailAddress FROM email WHERE EntidadID = @p0 AND EntidadTipo = @p1 " &
                "UNION ALL SELECT 'Forma de Ingreso', concat_ws(' - ', Empresa, Cargo, Ingreso) FROM empleo WHERE ClienteID = @p0 " &
                "UNION ALL SELECT 'Referencia', concat_ws(' - ', Nombre, Relacion, Telefono) FROM referencias WHERE EntidadID = @p0 AND EntidadTipo = @p1 " &
                "UNION ALL SELECT 'Co-Deudor', trim(c.Nombres || ' ' || c.Apellidos) || ' (' || p.PrestamoID || ')' FROM prestamos p JOIN clientes c ON c.ClienteID IN (p.GaranteID, p.PrestamoGID) WHERE p.ClienteID = @p0 " &
                "UNION ALL SELECT 'Documento', Nombre FROM copias_digitales WHERE EntidadID = @p2 AND Entidad = @p1",
                CInt(curClienteRow.ClienteID), Entidades.Clientes, Convert.ToString(curClienteRow.ClienteID))
            For Each dato As DataRow In datos.Rows
                lstDatos.Items.Add(New ListViewItem({Convert.ToString(dato("dato")), Convert.ToString(dato("detalle"))}))
            Next
        End Sub

        Private Sub llenarLista(ByVal clientes As ClientesDS.spClientesDataTable)
            lstClientes.Items.Clear()
            For Each cliente As ClientesDS.spClientesRow In clientes
                ' The row goes into Tag for lstClientes_DoubleClick; Trim removes the space left
                ' by an empty surname.
                lstClientes.Items.Add(New ListViewItem({Convert.ToString(cliente.ClienteID), Trim(cliente.Nombres & " " & cliente.Apellidos),
                                                        Convert.ToString(cliente.Identificacion), Convert.ToString(cliente.Telefono)}) With {.Tag = cliente})
            Next
        End Sub

        ''' <summary>
        ''' Saves the record page as a new client or as changes to the loaded one. Names are
        ''' required, an identification may not repeat one of another client of the same format,
        ''' and the birth date may not be in the future. When a new loan waits for its client
        ''' (LoanControl.continuarPrestamo), the loan is started for it.
        ''' </summary>
        Public Function guardarCliente() As Boolean
            ' Checks run in order (names, birth date, duplicate identification), and the first
            ' failure shows its message and returns False before anything is written; surnames are
            ' not required.
            If txtNombres.Text.Trim = "" Then
                Debug.debugg.handleMessage("Debe entrar los nombres del " & Config.curConf.curConsumidor.ToLower & ".")
                Return False
            End If
            If dtpNacimiento.Checked AndAlso dtpNacimiento.Value.Date > Date.Today Then
                Debug.debugg.handleMessage("La fecha de nacimiento no puede ser posterior a hoy.")
                Return False
            End If
            ' 0 marks a new client and chooses Insert below; the same value goes to the duplicate
            ' query along with the format and the number.
            Dim clienteID As Integer = If(curClienteRow Is Nothing, 0, CInt(curClienteRow.ClienteID))
            If txtIdentificacion.Text.Trim <> "" Then
                Dim otros As ClientesDS.spClientesDataTable = clientesTA.spClienteIdentificacion(formatoElegido(), txtIdentificacion.Text.Trim, clienteID)
                ' Only the first match is named in the message.
                If otros.Count > 0 Then
                    Debug.debugg.handleMessage("La identificación " & txtIdentificacion.Text.Trim & " ya pertenece a " & Trim(otros(0).Nombres & " " & otros(0).Apellidos) & " (ID " & otros(0).ClienteID & ").")
                    Return False
                End If
            End If

            ' An existing row is edited in place; a new one comes from a throwaway table and is
            ' never added to it, and Insert takes its values directly.
            Dim fila As ClientesDS.spClientesRow = If(curClienteRow, New ClientesDS.spClientesDataTable().NewRow())
            fila.Nombres = txtNombres.Text.Trim
            fila.Apellidos = txtApellidos.Text.Trim
            fila.IDFormatID = formatoElegido()
            ' A blank identification is stored as NULL and skips the duplicate check above, so any
            ' number of clients may have none.
            fila.Identificacion = If(txtIdentificacion.Text.Trim = "", DBNull.Value, CObj(txtIdentificacion.Text.Trim))
            fila.FechaDeNacimiento = If(dtpNacimiento.Checked, CObj(dtpNacimiento.Value.Date), DBNull.Value)
            fila.Telefono = txtTelefono.Text.Trim
            fila.Direccion = txtDireccion.Text.Trim
            ' The placeholder or a blank box becomes NULL; anything else is stored as typed,
            ' untrimmed.
            fila.CarteraPredeterminada = If(cbxCarteraPredeterminada.Text = carteraTexto OrElse cbxCarteraPredeterminada.Text.Trim = "", DBNull.Value, CObj(cbxCarteraPredeterminada.Text))
            If clienteID = 0 Then
                ' EmpleadoID is written only for a new client and only with a host window, taken
                ' from the signed-in employee.
                If PTent IsNot Nothing Then fila("EmpleadoID") = PTent.oConfig.curEmpleadoID
                ' Insert returns the new client's ID, which is used to read the client back.
                clienteID = clientesTA.Insert(fila)
            Else
                clientesTA.Update(fila)
            End If
            ' Reads the saved client back, so curClienteRow is the database row with its ID rather
            ' than the throwaway one.
            curClienteRow = clientesTA.spClienteID(clienteID).FindByClienteID(clienteID)
            ' No reload, since the row was just read, and no page switch.
            descargarCliente(False, False, Nothing)
            estado(Config.curConf.curConsumidor & " " & Trim(fila.Nombres & " " & fila.Apellidos) & " ha sido guardado.")

            ' A loan begun before its client existed continues: the loan editor opens and starts a
            ' loan for the client just saved.
            If PTent IsNot Nothing AndAlso PTent.ManageLoan.continuarPrestamo Then
                PTent.switchToEditarPrestamos()
                PTent.ManageLoan.nuevoPrestamo(curClienteRow)
            End If
            ' Adapter failures are not caught here; they reach the caller, such as
            ' btnGuardar_Click.
            Return True
        End Function

        ''' <summary>Deletes the loaded client after confirmation, unless a loan names it.</summary>
        Public Sub borrarCliente()
            ' Returns silently when no client is loaded or the role may not delete.
            If curClienteRow Is Nothing OrElse Not enableClienteDelete Then Return
            Dim nombre As String = Trim(curClienteRow.Nombres & " " & curClienteRow.Apellidos)
            ' Loans are counted first, so a client with loans is never offered the confirmation.
            If clientesTA.spClientePrestamosCount(CInt(curClienteRow.ClienteID)) > 0 Then
                Debug.debugg.handleMessage(nombre & " tiene préstamos y no puede ser borrado.")
            ElseIf MsgBox("¿Desea borrar a " & nombre & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                clientesTA.Delete(CInt(curClienteRow.ClienteID))
                ' Resetting to a blank new client clears curClienteRow, so a later Guardar cannot
                ' try to update the deleted row.
                nuevoCliente()
                estado(Config.curConf.curConsumidor & " " & nombre & " ha sido borrado.")
            End If
        End Sub

        ''' <summary>
        ''' Finds clients by ID, name, identification or telephone: one is shown in the record
        ''' page, several in the list page; none is said.
        ''' </summary>
        Public Function buscarClientes(ByVal texto As String) As ClientesDS.spClientesDataTable
            Dim encontrados As ClientesDS.spClientesDataTable = clientesTA.spClientesBuscar(texto)
            If encontrados.Count = 0 Then
                Debug.debugg.handleMessage("No se encontró el parámetro que busca.")
            ElseIf encontrados.Count = 1 Then
                ' A single match goes straight to the record page, and it is also put in the list
                ' page.
                curClienteRow = encontrados(0)
                descargarCliente(False, True, encontrados)
            Else
                ' Several matches change only the list page; curClienteRow and the record page
                ' keep the previous client.
                descargarCliente(False, False, encontrados)
                TabClientes.SelectedTab = TabListaClientes
            End If
            ' The table is returned even when empty, so callers can read Count.
            Return encontrados
        End Function

        Private Sub estado(ByVal texto As String)
            ' The status text is set only with a host window; without one the message is dropped.
            If PTent IsNot Nothing Then PTent.statusText.Text = texto
        End Sub

        ''' <summary>The loaded client's ID; says so and returns 0 when none is saved yet.</summary>
        Private Function clienteGuardado() As Integer
            ' Gate for data, documents and loans: an unsaved new client has no ID to attach them
            ' to.
            If curClienteRow Is Nothing Then
                Debug.debugg.handleMessage("Primero debe guardar o buscar un " & Config.curConf.curConsumidor.ToLower & ".")
                Return 0
            End If
            Return CInt(curClienteRow.ClienteID)
        End Function

        Private Sub agregarDato(sender As Object, e As EventArgs)
            Dim id As Integer = clienteGuardado()
            If id = 0 Then Return
            Dim oForm As Form
            ' Chooses by the clicked item's text; each form gets the client's ID and a fresh empty
            ' row of its kind.
            Select Case CType(sender, ToolStripItem).Text
                Case "Forma de Ingreso"
                    oForm = New frmAddJob(PTent.oConfig, id, New ClientesDS.spEmpleoDataTable().NewspEmpleoRow, False, PTent.oLoans.spParametrosTA.spParametroID(13), PTent.oLoans.oLoans)
                Case "Dirección"
                    oForm = New frmAddAddress(PTent.oConfig, id, Entidades.Clientes, New ClientesDS.spDireccionesDataTable().NewspDireccionesRow, False, PTent.oLoans.oLoans, False)
                Case "Teléfono"
                    oForm = New frmAddContacto(PTent.oConfig, id, Entidades.Clientes, New ClientesDS.spTelefoniaDataTable().NewspTelefoniaRow, False, PTent.oLoans.oLoans)
                Case "Email - Cuenta Social"
                    oForm = New frmAddEmail(PTent.oConfig, id, Entidades.Clientes, New ClientesDS.spEmailDataTable().NewspEmailRow, False, PTent.oLoans.oLoans)
                Case Else
                    oForm = New frmReferencias(PTent.oConfig, id, Entidades.Clientes, New ClientesDS.spReferenciaDataTable().NewspReferenciasRow, False, PTent.oLoans.oLoans)
            End Select
            ' The dialog is owned by the main window and blocks; the data list is read again
            ' afterwards, whether or not anything was saved.
            oForm.Owner = PTent
            oForm.ShowDialog()
            llenarDatos()
        End Sub

        Private Sub agregarDocumento(sender As Object, e As EventArgs)
            Dim id As Integer = clienteGuardado()
            If id = 0 Then Return
            Try
                ' The document is stored as DigitalFilesTypes.otros for the client and the current
                ' employee; on success the data list shows it as a Documento row.
                PTent.oLoans.cargarDigitalCopia(id, DigitalFilesTypes.otros, Entidades.Clientes, PTent.oConfig.curEmpleadoID)
                Debug.debugg.handleMessage("Copia de documento ha sido agregado satisfactoriamente.")
                llenarDatos()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub verDocumentos(sender As Object, e As EventArgs)
            Dim id As Integer = clienteGuardado()
            ' The client's name is fetched by ID for the download call.
            If id <> 0 Then PTent.oLoans.descargarDigitalCopia(id, clientesTA.spClienteRetrieveNombre(id), Entidades.Clientes, Nothing, Long.MinValue)
        End Sub

        Private Sub btnNuevo_Click(sender As Object, e As EventArgs) Handles btnNuevo.Click
            nuevoCliente()
        End Sub

        Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
            Try
                guardarCliente()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub btnBorrar_Click(sender As Object, e As EventArgs) Handles btnBorrar.Click
            Try
                borrarCliente()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        ''' <summary>Searches what the list page's box holds; with the box empty, brings the box forward.</summary>
        Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
            Try
                If txtBuscar.Text.Trim = "" Then
                    TabClientes.SelectedTab = TabListaClientes
                    txtBuscar.Focus()
                    Return
                End If
                buscarClientes(txtBuscar.Text)
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub txtBuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBuscar.KeyDown
            ' Enter runs the same path as the Buscar button, the empty-box case included.
            If e.KeyCode = Keys.Enter Then btnBuscar_Click(sender, e)
        End Sub

        Private Sub lstClientes_DoubleClick(sender As Object, e As EventArgs) Handles lstClientes.DoubleClick
            If lstClientes.SelectedItems.Count = 0 Then Return
            ' The row is the one the search returned and is shown as found, without being read
            ' again.
            curClienteRow = CType(lstClientes.SelectedItems(0).Tag, ClientesDS.spClientesRow)
            descargarCliente(False, True, Nothing)
        End Sub

        Private Sub btnPrestamos_Click(sender As Object, e As EventArgs) Handles btnPrestamos.Click
            Try
                Dim id As Integer = clienteGuardado()
                ' Opens the main window's list of loans for the saved client.
                If id <> 0 Then PTent.switchToManejarPrestamosDeCliente(id)
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub btnNuevoPrestamo_Click(sender As Object, e As EventArgs) Handles btnNuevoPrestamo.Click
            Try
                ' Same steps as guardarCliente's pending-loan branch, but only for a client
                ' already saved.
                If clienteGuardado() = 0 Then Return
                PTent.switchToEditarPrestamos()
                PTent.ManageLoan.nuevoPrestamo(curClienteRow)
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub
    End Class
End Namespace
