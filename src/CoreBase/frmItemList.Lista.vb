Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>
    ''' Picks one person from a list: employees, or clients for the client options. The text box
    ''' narrows the list by name. The choice is handed back in individualID / individualName and in
    ''' curEmpleadoRow or curClienteRow; SelectedItem says whether one was chosen.
    ''' </summary>
    Partial Public Class frmItemList
        Public individualID As Object
        Public individualName As Object
        ''' <summary>False when the caller hands the clients in curClienteTable instead.</summary>
        Public loadTableItems As Boolean = True
        Public operacionCancelada As Boolean = True
        Public SelectedItem As Boolean
        Private ReadOnly opcion As loadingOption
        Private empleados As CoreDB.RecursosHDS.spEmpleadosDataTable
        Friend WithEvents txtBuscar As New TextBox
        Friend WithEvents lstItems As New ListBox
        Friend WithEvents cmdAceptar As New Button
        Friend WithEvents cmdCancelar As New Button

        Public Sub New(ByVal datos As CoreDB.coreData, ByVal configuracion As Config.curConf, Optional ByVal opcion As loadingOption = loadingOption.empleados)
            Me.opcion = opcion
            Text = If(esDeClientes, "Seleccionar " & If(Config.curConf.curConsumidor, "Cliente"), If(opcion = loadingOption.addUserForm, "Empleado para el nuevo usuario", "Seleccionar Empleado"))
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(360, 330)
            txtBuscar.SetBounds(12, 12, 336, 22)
            lstItems.SetBounds(12, 40, 336, 240)
            cmdAceptar.SetBounds(192, 292, 75, 26)
            cmdAceptar.Text = "Aceptar"
            cmdCancelar.SetBounds(273, 292, 75, 26)
            cmdCancelar.Text = "Cancelar"
            Controls.AddRange(New Control() {txtBuscar, lstItems, cmdAceptar, cmdCancelar})
            AcceptButton = cmdAceptar
            CancelButton = cmdCancelar
        End Sub

        Private ReadOnly Property esDeClientes As Boolean
            Get
                Return opcion = loadingOption.Cliente OrElse opcion = loadingOption.Clientes OrElse opcion = loadingOption.Individuales OrElse
                       opcion = loadingOption.ModoConClientes OrElse opcion = loadingOption.NameIDDirIdentIDLimitado
            End Get
        End Property

        Private Sub frmItemList_Load(sender As Object, e As EventArgs) Handles Me.Load
            If esDeClientes Then
                If loadTableItems Then curClienteTable = CoreDB.accesoDatos.llenar(New CoreDB.ClientesDS.spClientesDataTable, "SELECT ClienteID, Nombres, Apellidos FROM clientes WHERE Estado = 0 ORDER BY Nombres, Apellidos")
            Else
                Dim sql As String = "SELECT * FROM empleados WHERE Estado = @p0"
                If opcion = loadingOption.addUserForm Then sql &= " AND EmpleadoID NOT IN (SELECT EmpleadoID FROM credenciales)"
                If opcion = loadingOption.NotariosAuthorized Then sql &= " AND Cargo = @p1"
                empleados = CoreDB.accesoDatos.llenar(New CoreDB.RecursosHDS.spEmpleadosDataTable, sql & " ORDER BY Nombres, Apellidos", empleadoEstado.activo, RecursoRol.Notario)
            End If
            mostrar()
        End Sub

        Private Sub mostrar()
            lstItems.Items.Clear()
            Dim filas As IEnumerable(Of DataRow) = If(esDeClientes, CType(curClienteTable, IEnumerable(Of DataRow)), empleados)
            For Each fila As DataRow In filas
                Dim nombre As String = (fila("Nombres") & " " & fila("Apellidos")).Trim
                If nombre.ToLower.Contains(txtBuscar.Text.Trim.ToLower) Then lstItems.Items.Add(New KeyValuePair(Of String, DataRow)(nombre, fila))
            Next
            lstItems.DisplayMember = "Key"
            If lstItems.Items.Count > 0 Then lstItems.SelectedIndex = 0
        End Sub

        Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
            mostrar()
        End Sub

        Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click, lstItems.DoubleClick
            If lstItems.SelectedItem Is Nothing Then Exit Sub
            Dim elegido = DirectCast(lstItems.SelectedItem, KeyValuePair(Of String, DataRow))
            individualName = elegido.Key
            If esDeClientes Then
                curClienteRow = DirectCast(elegido.Value, CoreDB.ClientesDS.spClientesRow)
                individualID = curClienteRow.ClienteID
            Else
                curEmpleadoRow = DirectCast(elegido.Value, CoreDB.RecursosHDS.spEmpleadosRow)
                individualID = curEmpleadoRow.EmpleadoID
            End If
            SelectedItem = True
            operacionCancelada = False
            Close()
        End Sub

        Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
            operacionCancelada = True
            Close()
        End Sub
    End Class
End Namespace
