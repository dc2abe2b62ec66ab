Namespace Global.CoreBase
    ''' <summary>The products with their type, unit, supplier, price and stock, narrowed by a search; Aceptar takes the chosen one (productoID).</summary>
    Partial Public Class frmProductoSelector
        ''' <summary>
        ''' Starts as the product passed to the constructor, so that product's row is highlighted.
        ''' Aceptar or a double click replaces it with the selected row's ID. With nothing selected
        ''' it keeps its starting value.
        ''' </summary>
        Public productoID As Integer
        Friend WithEvents txtBuscar As New TextBox
        Friend WithEvents lstProductos As New ListView With {.View = View.Details, .FullRowSelect = True, .MultiSelect = False}
        Friend WithEvents cmdAceptar As New Button With {.Text = "Aceptar"}

        Public Sub New(ByVal oLoans As loanBase.loanManager, ByVal PTent As TalteNo.frmPresTent, ByVal productoID As Integer, ByVal busqueda As coreTypes.TipodeBusquedaDeGarantia)
            Me.productoID = productoID
            Text = "Productos"
            ClientSize = New Size(700, 400)
            Controls.Add(New Label With {.Text = "Buscar:", .Left = 8, .Top = 11, .Width = 55})
            txtBuscar.SetBounds(65, 8, 627, 22)
            lstProductos.SetBounds(8, 36, 684, 320)
            For Each columna As String In {"ID", "Producto", "Tipo", "Unidad", "Suplidor", "Precio", "Existencia"}
                ' The Producto column gets 180 pixels, and each of the other six columns gets 85.
                lstProductos.Columns.Add(columna, If(columna = "Producto", 180, 85))
            Next
            cmdAceptar.SetBounds(617, 366, 75, 26)
            Controls.AddRange(New Control() {txtBuscar, lstProductos, cmdAceptar})
            AcceptButton = cmdAceptar
            ' Loads the list before the form is shown. The search box is still empty, so the
            ' pattern '%' || '' || '%' matches every product name.
            buscar()
        End Sub

        Private Sub buscar()
            lstProductos.Items.Clear()
            ' ILIKE makes the name match case-insensitive. The trimmed search text is bound as
            ' @p0, not spliced into the SQL. The LEFT JOINs keep products that have no type, unit
            ' or supplier; those cells come back as DBNull and ToString shows them as empty text.
            For Each fila As DataRow In CoreDB.accesoDatos.llenar(New DataTable, "SELECT p.ProductoID, p.Nombre, t.Nombre AS Tipo, u.Nombre AS Unidad, s.Nombre AS Suplidor, p.Precio, p.Existencia " &
                    "FROM productos p LEFT JOIN tipos_de_productos t ON t.TipoID = p.TipoID LEFT JOIN unidades u ON u.UnidadID = p.UnidadID LEFT JOIN suplidores s ON s.SuplidorID = p.SuplidorID " &
                    "WHERE p.Nombre ILIKE '%' || @p0 || '%' ORDER BY p.Nombre", txtBuscar.Text.Trim).Rows
                Dim item As New ListViewItem({fila("ProductoID").ToString, fila("Nombre").ToString, fila("Tipo").ToString, fila("Unidad").ToString, fila("Suplidor").ToString,
                                              CDec(fila("Precio")).ToString("N2"), CDec(fila("Existencia")).ToString("N2")})
                lstProductos.Items.Add(item)
                ' Reselects the current product's row after each search, as long as that product
                ' still matches the filter. MultiSelect is off, so at most one row ends up
                ' selected.
                item.Selected = CInt(fila("ProductoID")) = productoID
            Next
        End Sub

        ''' <summary>
        ''' Every keystroke clears the list and runs the query again.
        ''' </summary>
        Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
            buscar()
        End Sub

        ''' <summary>
        ''' One handler serves both the button and a double click on a row. Both paths close the
        ''' form.
        ''' </summary>
        Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click, lstProductos.DoubleClick
            ' An item's Text is its first column, the ID, so the selected row's ID is parsed back
            ' from the displayed string.
            If lstProductos.SelectedItems.Count > 0 Then productoID = CInt(lstProductos.SelectedItems(0).Text)
            Close()
        End Sub
    End Class
End Namespace
