Imports CoreDB
Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>
    ''' Picker of a client or, for the employee options, of an employee: the company's clients (or the
    ''' table given in curClienteTable with loadTableItems False) or its active employees (without a
    ''' user for addUserForm, with one for usuarios; for NotariosAuthorized the witnesses of a notarial act), narrowed by a search box. Choosing one
    ''' fills individualID, individualName, curClienteRow or curEmpleadoRow and SelectedItem; closing
    ''' without one sets operacionCancelada.
    ''' </summary>
    Partial Public Class frmItemList
        ''' <summary>
        ''' elegir sets this to the chosen ClienteID or EmpleadoID, converted to Integer. It stays
        ''' Nothing when the dialog closes without a choice.
        ''' </summary>
        Public individualID As Object
        ''' <summary>
        ''' Holds the text of the Nombre column of the chosen row: first and last names joined and
        ''' trimmed.
        ''' </summary>
        Public individualName As Object
        ''' <summary>False when the caller hands the clients in curClienteTable instead.</summary>
        Public loadTableItems As Boolean = True
        ''' <summary>
        ''' Starts True and only elegir clears it, so Cancelar, Esc and the close box all leave it
        ''' True.
        ''' </summary>
        Public operacionCancelada As Boolean = True
        Public SelectedItem As Boolean
        Private ReadOnly opcion As loadingOption
        ''' <summary>
        ''' Load fills this only for the employee options. filtrar reads it on every change of the
        ''' search box.
        ''' </summary>
        Private empleados As RecursosHDS.spEmpleadosDataTable
        Friend WithEvents txtFiltro As New TextBox
        Friend WithEvents lstItems As New ListView With {.View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False}
        Friend WithEvents cmdAceptar As New Button With {.Text = "Aceptar"}
        Friend WithEvents cmdCancelar As New Button With {.Text = "Cancelar", .DialogResult = DialogResult.Cancel}

        ''' <summary>
        ''' The default option Individuales is a client option, so without the third argument the
        ''' list shows clients.
        ''' </summary>
        Public Sub New(ByVal datos As Object, ByVal oConfig As Config.curConf, Optional ByVal opcion As loadingOption = loadingOption.Individuales)
            Me.opcion = opcion
            ' The title follows the option: client options show "Elegir " plus the configured
            ' consumer name, and every other option falls through to one of the three employee
            ' titles.
            Text = If(esDeClientes, "Elegir " & Config.curConf.curConsumidor, If(opcion = loadingOption.addUserForm, "Empleado para el nuevo usuario", If(opcion = loadingOption.usuarios, "Seleccionar Usuario", "Seleccionar Empleado")))
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(560, 400)
            Controls.Add(New Label With {.Text = "Buscar:", .Left = 12, .Top = 15, .Width = 55})
            txtFiltro.SetBounds(70, 12, 478, 22)
            lstItems.SetBounds(12, 42, 536, 314)
            For Each columna In {Tuple.Create("ID", 60), Tuple.Create("Nombre", 250), Tuple.Create("Identificación", 120), Tuple.Create("Teléfono", 100)}
                lstItems.Columns.Add(columna.Item1, columna.Item2)
            Next
            cmdAceptar.SetBounds(392, 365, 75, 25)
            cmdCancelar.SetBounds(473, 365, 75, 25)
            Controls.AddRange(New Control() {txtFiltro, lstItems, cmdAceptar, cmdCancelar})
            ' Enter runs elegir through cmdAceptar. Cancelar's DialogResult of Cancel closes the
            ' dialog without choosing.
            AcceptButton = cmdAceptar
            CancelButton = cmdCancelar
        End Sub

        Private ReadOnly Property esDeClientes As Boolean
            Get
                ' Five options count as client lists. Every other option, including addUserForm
                ' and usuarios, lists employees.
                Return opcion = loadingOption.Cliente OrElse opcion = loadingOption.Clientes OrElse opcion = loadingOption.Individuales OrElse
                       opcion = loadingOption.ModoConClientes OrElse opcion = loadingOption.NameIDDirIdentIDLimitado
            End Get
        End Property

        Private Sub frmItemList_Load(sender As Object, e As EventArgs) Handles Me.Load
            If Not esDeClientes Then
                ' Employees are always limited to the active state. addUserForm keeps those
                ' without a row in credenciales, usuarios keeps those with one, and any other
                ' employee option takes all active employees.
                Dim sql As String = "SELECT * FROM empleados WHERE Estado = @p0"
                If opcion = loadingOption.addUserForm Then sql &= " AND EmpleadoID NOT IN (SELECT EmpleadoID FROM credenciales)"
                If opcion = loadingOption.usuarios Then sql &= " AND EmpleadoID IN (SELECT EmpleadoID FROM credenciales)"
                empleados = accesoDatos.llenar(New RecursosHDS.spEmpleadosDataTable, sql & " ORDER BY Nombres, Apellidos", empleadoEstado.activo)
            ElseIf loadTableItems Then
                ' The clients are fetched once with an empty search argument. All further
                ' narrowing happens in memory in filtrar.
                curClienteTable = New ClientesDSTableAdapters.spClientesTableAdapter().spClientesBuscar("")
            End If
            filtrar()
        End Sub

        ''' <summary>Shows the clients (ID, name, identification, telephone) or employees (ID, name) containing the search text.</summary>
        Private Sub filtrar()
            ' Matching is a case-insensitive substring test: the search is trimmed and
            ' lower-cased, and so is each column. For example, "ana" matches "Mariana Pérez" in
            ' Nombre.
            Dim texto As String = txtFiltro.Text.Trim.ToLower
            lstItems.Items.Clear()
            If esDeClientes Then
                For Each cliente As ClientesDS.spClientesRow In curClienteTable
                    Dim columnas As String() = {Convert.ToString(cliente.ClienteID), Trim(cliente.Nombres & " " & cliente.Apellidos), Convert.ToString(cliente.Identificacion), Convert.ToString(cliente.Telefono)}
                    ' An empty search shows every row. The row object travels in Tag so that
                    ' elegir can read it back without another query.
                    If texto = "" OrElse columnas.Any(Function(c) c.ToLower.Contains(texto)) Then lstItems.Items.Add(New ListViewItem(columnas) With {.Tag = cliente})
                Next
            Else
                For Each empleado As RecursosHDS.spEmpleadosRow In empleados
                    ' Employees match only on ID and name, and only those two of the four columns
                    ' are filled.
                    Dim columnas As String() = {Convert.ToString(empleado.EmpleadoID), Trim(empleado.Nombres & " " & empleado.Apellidos)}
                    If texto = "" OrElse columnas.Any(Function(c) c.ToLower.Contains(texto)) Then lstItems.Items.Add(New ListViewItem(columnas) With {.Tag = empleado})
                Next
            End If
            ' Preselecting the first match lets Enter choose it straight after typing. With no
            ' match nothing is selected, and elegir refuses.
            If lstItems.Items.Count > 0 Then lstItems.Items(0).Selected = True
        End Sub

        Private Sub txtFiltro_TextChanged(sender As Object, e As EventArgs) Handles txtFiltro.TextChanged
            filtrar()
        End Sub

        ''' <summary>Takes the selected client; says so when none is selected.</summary>
        Public Sub elegir()
            ' With no row selected, the dialog stays open and only shows a message.
            If lstItems.SelectedItems.Count = 0 Then
                Debug.debugg.handleMessage("Debe elegir un " & If(esDeClientes, Config.curConf.curConsumidor.ToLower, "empleado") & ".")
                Return
            End If
            If esDeClientes Then
                curClienteRow = CType(lstItems.SelectedItems(0).Tag, ClientesDS.spClientesRow)
                ' Both IDs are converted with CInt, so after a choice individualID is always an
                ' Integer.
                individualID = CInt(curClienteRow.ClienteID)
            Else
                curEmpleadoRow = CType(lstItems.SelectedItems(0).Tag, RecursosHDS.spEmpleadosRow)
                individualID = CInt(curEmpleadoRow.EmpleadoID)
            End If
            ' SubItem 1 is the trimmed full name in both the client and the employee lists.
            individualName = lstItems.SelectedItems(0).SubItems(1).Text
            SelectedItem = True
            operacionCancelada = False
            ' Setting DialogResult ends a modal showing, and Close also closes a modeless one.
            DialogResult = DialogResult.OK
            Close()
        End Sub

        Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
            elegir()
        End Sub

        ''' <summary>
        ''' A double-click takes the same path as Aceptar.
        ''' </summary>
        Private Sub lstItems_DoubleClick(sender As Object, e As EventArgs) Handles lstItems.DoubleClick
            elegir()
        End Sub
    End Class
End Namespace
