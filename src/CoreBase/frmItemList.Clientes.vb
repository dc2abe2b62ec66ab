Imports CoreDB
Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>
    ''' Picker of a client: the company's clients (or the table given in curClienteTable with
    ''' loadTableItems False), narrowed by a search box. Choosing one fills individualID,
    ''' individualName, curClienteRow and SelectedItem; closing without one sets operacionCancelada.
    ''' </summary>
    Partial Public Class frmItemList
        Private ReadOnly opcion As loadingOption
        Friend WithEvents txtFiltro As New TextBox
        Friend WithEvents lstItems As New ListView With {.View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False}
        Friend WithEvents cmdAceptar As New Button With {.Text = "Aceptar"}
        Friend WithEvents cmdCancelar As New Button With {.Text = "Cancelar", .DialogResult = DialogResult.Cancel}

        Public Sub New(ByVal datos As Object, ByVal oConfig As Config.curConf, Optional ByVal opcion As loadingOption = loadingOption.Individuales)
            Select Case opcion
                Case loadingOption.Cliente, loadingOption.Clientes, loadingOption.Individuales, loadingOption.ModoConClientes, loadingOption.NameIDDirIdentIDLimitado, loadingOption.NotariosAuthorized
                Case Else
                    Throw New NotImplementedException("S16")
            End Select
            Me.opcion = opcion
            loadTableItems = True
            operacionCancelada = True
            SelectedItem = False
            Text = "Elegir " & Config.curConf.curConsumidor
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
            AcceptButton = cmdAceptar
            CancelButton = cmdCancelar
        End Sub

        Private Sub frmItemList_Load(sender As Object, e As EventArgs) Handles Me.Load
            If opcion = loadingOption.NotariosAuthorized Then cargarTestigos() : Exit Sub
            If loadTableItems Then curClienteTable = New ClientesDSTableAdapters.spClientesTableAdapter().spClientesBuscar("")
            filtrar()
        End Sub

        ''' <summary>Shows the clients whose ID, name, identification or telephone contains the search text.</summary>
        Private Sub filtrar()
            Dim texto As String = txtFiltro.Text.Trim.ToLower
            lstItems.Items.Clear()
            For Each cliente As ClientesDS.spClientesRow In curClienteTable
                Dim columnas As String() = {Convert.ToString(cliente.ClienteID), Trim(cliente.Nombres & " " & cliente.Apellidos), Convert.ToString(cliente.Identificacion), Convert.ToString(cliente.Telefono)}
                If texto = "" OrElse columnas.Any(Function(c) c.ToLower.Contains(texto)) Then lstItems.Items.Add(New ListViewItem(columnas) With {.Tag = cliente})
            Next
            If lstItems.Items.Count > 0 Then lstItems.Items(0).Selected = True
        End Sub

        Private Sub txtFiltro_TextChanged(sender As Object, e As EventArgs) Handles txtFiltro.TextChanged
            filtrar()
        End Sub

        ''' <summary>Takes the selected client; says so when none is selected.</summary>
        Public Sub elegir()
            If lstItems.SelectedItems.Count = 0 Then
                Debug.debugg.handleMessage("Debe elegir un " & Config.curConf.curConsumidor.ToLower & ".")
                Return
            End If
            If opcion = loadingOption.NotariosAuthorized Then
                curEmpleadoRow = CType(lstItems.SelectedItems(0).Tag, RecursosHDS.spEmpleadosRow)
            Else
                curClienteRow = CType(lstItems.SelectedItems(0).Tag, ClientesDS.spClientesRow)
                individualID = CInt(curClienteRow.ClienteID)
                individualName = Trim(curClienteRow.Nombres & " " & curClienteRow.Apellidos)
            End If
            SelectedItem = True
            operacionCancelada = False
            DialogResult = DialogResult.OK
            Close()
        End Sub

        Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
            elegir()
        End Sub

        Private Sub lstItems_DoubleClick(sender As Object, e As EventArgs) Handles lstItems.DoubleClick
            elegir()
        End Sub
    End Class
End Namespace
