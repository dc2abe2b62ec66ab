Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>
    ''' An invoice (Facturaciones) or a quote (Cotizacion): products with their quantities at the
    ''' product's price, the company's tax (PorcientoImpuesto_IVA_ITBIS) and the total. An invoice
    ''' takes the quantities out of the stock; a quote does not.
    ''' </summary>
    Partial Public Class frmFacturacion
        ''' <summary>
        ''' Decides the title and the button text, whether saving lowers stock, and the value saved
        ''' in the Tipo column.
        ''' </summary>
        Private ReadOnly tipo As TipoDeLlamadoFacturas
        ''' <summary>
        ''' Used only to get the employee ID; when it is Nothing, 0 is saved.
        ''' </summary>
        Private ReadOnly PTent As TalteNo.frmPresTent
        ''' <summary>
        ''' One tuple per added line: ProductoID, quantity, and unit price. Lines are appended in
        ''' the same order as the rows of lstLineas.
        ''' </summary>
        Private ReadOnly lineas As New List(Of Tuple(Of Integer, Decimal, Decimal))
        ''' <summary>
        ''' Read once at construction, with a default of 0, so when the parameter is absent no tax
        ''' is charged.
        ''' </summary>
        Private ReadOnly porcientoImpuesto As Decimal
        Friend WithEvents txtCliente As New TextBox
        Friend WithEvents cbxProducto As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Friend WithEvents txtCantidad As New TextBox With {.Text = "1"}
        Friend WithEvents cmdAgregarLinea As New Button With {.Text = "Agregar"}
        Friend WithEvents lstLineas As New ListView With {.View = View.Details, .FullRowSelect = True}
        Friend WithEvents lblTotales As New Label With {.TextAlign = ContentAlignment.MiddleRight}
        Friend WithEvents cmdGuardar As New Button

        Public Sub New(ByVal PTent As TalteNo.frmPresTent, ByVal tipo As TipoDeLlamadoFacturas)
            Me.PTent = PTent
            Me.tipo = tipo
            porcientoImpuesto = CDec(CoreDB.DataBase.leerParametro(Parametros.PorcientoImpuesto_IVA_ITBIS, 0D))
            Text = If(tipo = TipoDeLlamadoFacturas.Cotizacion, "Cotización", "Factura")
            ClientSize = New Size(640, 420)
            Controls.Add(New Label With {.Text = "Cliente:", .Left = 8, .Top = 11, .Width = 60})
            txtCliente.SetBounds(70, 8, 562, 22)
            Controls.Add(New Label With {.Text = "Producto:", .Left = 8, .Top = 43, .Width = 60})
            cbxProducto.SetBounds(70, 40, 330, 22)
            Controls.Add(New Label With {.Text = "Cantidad:", .Left = 408, .Top = 43, .Width = 62})
            txtCantidad.SetBounds(472, 40, 70, 22)
            cmdAgregarLinea.SetBounds(550, 38, 82, 26)
            lstLineas.SetBounds(8, 72, 624, 240)
            For Each columna As String In {"Producto", "Cantidad", "Precio", "Importe"}
                lstLineas.Columns.Add(columna, If(columna = "Producto", 300, 100))
            Next
            lblTotales.SetBounds(8, 318, 624, 60)
            cmdGuardar.Text = If(tipo = TipoDeLlamadoFacturas.Cotizacion, "Guardar Cotización", "Facturar")
            cmdGuardar.SetBounds(492, 386, 140, 26)
            Controls.AddRange(New Control() {txtCliente, cbxProducto, txtCantidad, cmdAgregarLinea, lstLineas, lblTotales, cmdGuardar})
            ' Each product item pairs a Key of (ProductoID, price) with the name as its Value; the
            ' combo shows the name through DisplayMember.
            For Each fila As DataRow In CoreDB.accesoDatos.llenar(New DataTable, "SELECT ProductoID, Nombre, Precio FROM productos ORDER BY Nombre").Rows
                cbxProducto.Items.Add(New KeyValuePair(Of Tuple(Of Integer, Decimal), String)(Tuple.Create(CInt(fila("ProductoID")), CDec(fila("Precio"))), CStr(fila("Nombre"))))
            Next
            cbxProducto.DisplayMember = "Value"
            ' Shows zero totals before any line is added.
            mostrarTotales()
        End Sub

        ''' <summary>
        ''' The sum of quantity times price over all lines, without rounding.
        ''' </summary>
        Public ReadOnly Property subtotal As Decimal
            Get
                Return lineas.Sum(Function(l) l.Item2 * l.Item3)
            End Get
        End Property

        ''' <summary>
        ''' Rounded to two decimals, with midpoints going to the even digit. For example, a subtotal
        ''' of 123.45 at 18% gives 22.221, which rounds to 22.22, and 0.125 rounds to 0.12.
        ''' </summary>
        Public ReadOnly Property impuesto As Decimal
            Get
                Return Math.Round(subtotal * porcientoImpuesto / 100, 2)
            End Get
        End Property

        ''' <summary>
        ''' The subtotal plus the rounded tax; continuing the example, 123.45 + 22.22 = 145.67.
        ''' </summary>
        Public ReadOnly Property total As Decimal
            Get
                Return subtotal + impuesto
            End Get
        End Property

        Private Sub mostrarTotales()
            ' The N2 format follows the current culture, and the percentage is shown exactly as
            ' stored.
            lblTotales.Text = "Subtotal: " & subtotal.ToString("N2") & vbCrLf & "Impuesto (" & porcientoImpuesto & "%): " & impuesto.ToString("N2") & vbCrLf & "Total: " & total.ToString("N2")
        End Sub

        Private Sub cmdAgregarLinea_Click(sender As Object, e As EventArgs) Handles cmdAgregarLinea.Click
            Dim cantidad As Decimal
            ' Rejects a missing product, a quantity that does not parse, and zero or negative
            ' quantities. Decimal.TryParse uses the current culture, so whether "1,5" or "1.5" is
            ' accepted depends on it.
            If cbxProducto.SelectedItem Is Nothing OrElse Not Decimal.TryParse(txtCantidad.Text, cantidad) OrElse cantidad <= 0 Then
                Debug.debugg.handleMessage("Elija el producto y escriba la cantidad.")
                Exit Sub
            End If
            Dim producto = DirectCast(cbxProducto.SelectedItem, KeyValuePair(Of Tuple(Of Integer, Decimal), String))
            ' The price copied into the line is the one loaded when the form opened. Adding the
            ' same product twice makes two separate lines.
            lineas.Add(Tuple.Create(producto.Key.Item1, cantidad, producto.Key.Item2))
            ' The Importe column shows the unrounded line amount, formatted to two places.
            lstLineas.Items.Add(New ListViewItem({producto.Value, cantidad.ToString("N2"), producto.Key.Item2.ToString("N2"), (cantidad * producto.Key.Item2).ToString("N2")}))
            mostrarTotales()
        End Sub

        Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
            Try
                ' Throwing sends the message through debugLog like any other error, and the form
                ' stays open.
                If lineas.Count = 0 Then Throw New Exception("Agregue al menos un producto.")
                Dim empleadoID As Integer = If(PTent Is Nothing, 0, CInt(PTent.oConfig.curEmpleadoID))
                ' The header is inserted first, and RETURNING hands back the FacturaID that ties
                ' the lines to it. The totals saved are the ones computed at the moment of the
                ' click.
                Dim facturaID As Integer = CInt(CoreDB.accesoDatos.escalar("INSERT INTO facturas (Tipo, Cliente, EmpleadoID, Subtotal, Impuesto, Total) VALUES (@p0, @p1, @p2, @p3, @p4, @p5) RETURNING FacturaID",
                                                                           tipo, txtCliente.Text, empleadoID, subtotal, impuesto, total))
                For Each linea In lineas
                    CoreDB.accesoDatos.ejecutar("INSERT INTO facturas_lineas (FacturaID, ProductoID, Cantidad, Precio) VALUES (@p0, @p1, @p2, @p3)", facturaID, linea.Item1, linea.Item2, linea.Item3)
                    ' Only invoices lower Existencia, by each line's quantity, so a product that
                    ' appears on two lines is subtracted twice.
                    If tipo = TipoDeLlamadoFacturas.Facturaciones Then CoreDB.accesoDatos.ejecutar("UPDATE productos SET Existencia = Existencia - @p0 WHERE ProductoID = @p1", linea.Item2, linea.Item1)
                Next
                ' Uses the form title as the document kind, for example "Factura número 12 por
                ' 1,234.00 ha sido guardada."
                Debug.debugg.handleMessage(Text & " número " & facturaID & " por " & total.ToString("N2") & " ha sido guardada.")
                Close()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub
    End Class
End Namespace
