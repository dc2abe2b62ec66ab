Namespace Global.ProBase
    ''' <summary>A new product of the inventory (perfil Producto): name, type, unit, supplier, cost, price and stock.</summary>
    Partial Public Class frmGarantiaPro
        Friend WithEvents txtProducto As New TextBox
        Friend WithEvents txtProductoDescripcion As New TextBox
        Friend WithEvents cbxProductoTipo As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Friend WithEvents cbxProductoUnidad As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Friend WithEvents cbxProductoSuplidor As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        ''' <summary>
        ''' The amounts start at 0, so numeric fields the user never touches still pass validation.
        ''' </summary>
        Friend WithEvents txtProductoCosto As New TextBox With {.Text = "0"}
        Friend WithEvents txtProductoPrecio As New TextBox With {.Text = "0"}
        Friend WithEvents txtProductoExistencia As New TextBox With {.Text = "0"}
        Friend WithEvents cmdGuardarProducto As New Button With {.Text = "Guardar"}
        ''' <summary>
        ''' With DialogResult Cancel the button closes the form when it is shown modally, with no
        ''' click handler; as CancelButton, Escape does the same.
        ''' </summary>
        Friend WithEvents cmdCerrarProducto As New Button With {.Text = "Cerrar", .DialogResult = DialogResult.Cancel}

        ''' <summary>
        ''' Builds eight label and field rows 32 pixels apart; the last one, Existencia, starts at
        ''' 12 + 7 * 32 = 236, above the buttons at 284.
        ''' </summary>
        Public Sub New(ByVal host As Object, ByVal perfil As coreTypes.tipoDePerfil)
            Text = "Agregar Productos"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            ClientSize = New Size(420, 320)
            ' campos and titulos are matched by index, so both must keep the same length and
            ' order.
            Dim campos As Control() = {txtProducto, txtProductoDescripcion, cbxProductoTipo, cbxProductoUnidad, cbxProductoSuplidor, txtProductoCosto, txtProductoPrecio, txtProductoExistencia}
            Dim titulos As String() = {"Producto:", "Descripción:", "Tipo:", "Unidad:", "Suplidor:", "Costo:", "Precio:", "Existencia:"}
            For i As Integer = 0 To campos.Length - 1
                Controls.Add(New Label With {.Text = titulos(i), .Left = 10, .Top = 15 + i * 32, .Width = 100})
                campos(i).SetBounds(115, 12 + i * 32, 295, 22)
                Controls.Add(campos(i))
            Next
            ' Each lookup query returns the ID and then the name; the items are ID/name pairs
            ' shown by their Value, so the user sees names while elegido recovers the IDs.
            For Each par In {Tuple.Create(cbxProductoTipo, "SELECT TipoID, Nombre FROM tipos_de_productos ORDER BY Nombre"), Tuple.Create(cbxProductoUnidad, "SELECT UnidadID, Nombre FROM unidades ORDER BY Nombre"),
                             Tuple.Create(cbxProductoSuplidor, "SELECT SuplidorID, Nombre FROM suplidores ORDER BY Nombre")}
                For Each fila As DataRow In CoreDB.accesoDatos.llenar(New DataTable, par.Item2).Rows
                    par.Item1.Items.Add(New KeyValuePair(Of Integer, String)(CInt(fila(0)), CStr(fila(1))))
                Next
                par.Item1.DisplayMember = "Value"
            Next
            cmdGuardarProducto.SetBounds(254, 284, 75, 26)
            cmdCerrarProducto.SetBounds(335, 284, 75, 26)
            Controls.AddRange(New Control() {cmdGuardarProducto, cmdCerrarProducto})
            AcceptButton = cmdGuardarProducto
            CancelButton = cmdCerrarProducto
        End Sub

        ''' <summary>
        ''' Returns the chosen ID, or Nothing when the list has no selection, so an unchosen type,
        ''' unit or supplier is passed to the insert as Nothing.
        ''' </summary>
        Private Shared Function elegido(ByVal caja As ComboBox) As Object
            If caja.SelectedItem Is Nothing Then Return Nothing
            Return DirectCast(caja.SelectedItem, KeyValuePair(Of Integer, String)).Key
        End Function

        Private Sub cmdGuardarProducto_Click(sender As Object, e As EventArgs) Handles cmdGuardarProducto.Click
            Try
                Dim costo, precio, existencia As Decimal
                ' Decimal.TryParse reads the amounts with the current culture; a blank name or any
                ' amount it cannot parse stops the save.
                If txtProducto.Text.Trim = "" OrElse Not Decimal.TryParse(txtProductoCosto.Text, costo) OrElse Not Decimal.TryParse(txtProductoPrecio.Text, precio) OrElse Not Decimal.TryParse(txtProductoExistencia.Text, existencia) Then
                    ' Thrown so the Catch below reports it through the same log path as database
                    ' errors, and the form stays open.
                    Throw New Exception("Escriba el nombre del producto y su costo, precio y existencia en números.")
                End If
                ' The name is trimmed but the description is stored as typed; @p0 to @p7 follow
                ' the argument order.
                CoreDB.accesoDatos.ejecutar("INSERT INTO productos (Nombre, Descripcion, TipoID, UnidadID, SuplidorID, Costo, Precio, Existencia) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                                            txtProducto.Text.Trim, txtProductoDescripcion.Text, elegido(cbxProductoTipo), elegido(cbxProductoUnidad), elegido(cbxProductoSuplidor), costo, precio, existencia)
                Debug.debugg.handleMessage("El producto " & txtProducto.Text.Trim & " ha sido agregado.")
                ' Closes only after the insert returned without an error.
                Close()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub
    End Class
End Namespace
