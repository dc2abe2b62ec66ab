Namespace Global.CoreBase
    ''' <summary>The invoices (or quotes) with their totals; the chosen one's lines below.</summary>
    Partial Public Class frmDesgloseDeFacturas
        Friend WithEvents lstFacturas As New ListView With {.View = View.Details, .FullRowSelect = True, .MultiSelect = False}
        Friend WithEvents lstLineas As New ListView With {.View = View.Details, .FullRowSelect = True}
        Friend WithEvents lblTotal As New Label

        ''' <summary>
        ''' The invoice list is loaded once, at construction; rows added to facturas later appear
        ''' only in a new form.
        ''' </summary>
        Public Sub New(ByVal PTent As TalteNo.frmPresTent, ByVal empleadoID As Integer, ByVal tipo As coreTypes.TipoDeLlamadoFacturas)
            Text = If(tipo = coreTypes.TipoDeLlamadoFacturas.Cotizacion, "Desglose de Cotizaciones", "Desglose de Facturas")
            ClientSize = New Size(700, 460)
            lstFacturas.SetBounds(8, 8, 684, 250)
            For Each columna As String In {"No.", "Fecha", "Cliente", "Subtotal", "Impuesto", "Total"}
                ' Cliente gets 220 pixels and the other five columns 90 each, 670 in all, which
                ' fits inside the list's 684-pixel width.
                lstFacturas.Columns.Add(columna, If(columna = "Cliente", 220, 90))
            Next
            lblTotal.SetBounds(8, 262, 684, 20)
            lstLineas.SetBounds(8, 286, 684, 166)
            For Each columna As String In {"Producto", "Cantidad", "Precio", "Importe"}
                lstLineas.Columns.Add(columna, If(columna = "Producto", 300, 110))
            Next
            Controls.AddRange(New Control() {lstFacturas, lblTotal, lstLineas})
            Dim suma As Decimal = 0
            ' tipo is passed as @p0 to filter facturas.Tipo, and the newest FacturaID comes first.
            For Each fila As DataRow In CoreDB.accesoDatos.llenar(New DataTable, "SELECT FacturaID, Fecha, Cliente, Subtotal, Impuesto, Total FROM facturas WHERE Tipo = @p0 ORDER BY FacturaID DESC", tipo).Rows
                ' The first column holds FacturaID as text, and lstFacturas_SelectedIndexChanged
                ' parses it back with CInt.
                lstFacturas.Items.Add(New ListViewItem({fila("FacturaID").ToString, CDate(fila("Fecha")).ToShortDateString, fila("Cliente").ToString, CDec(fila("Subtotal")).ToString("N2"),
                                                        CDec(fila("Impuesto")).ToString("N2"), CDec(fila("Total")).ToString("N2")}))
                ' suma adds up the Total of every loaded row; totals of 100.00 and 250.50 give "2
                ' documentos por un total de 350.50.".
                suma += CDec(fila("Total"))
            Next
            lblTotal.Text = lstFacturas.Items.Count & " documentos por un total de " & suma.ToString("N2") & "."
        End Sub

        Private Sub lstFacturas_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFacturas.SelectedIndexChanged
            ' The lines are cleared first, so when nothing is selected the lower list stays empty.
            lstLineas.Items.Clear()
            ' WinForms also raises this event when the old selection is removed, with no item
            ' selected at that moment.
            If lstFacturas.SelectedItems.Count = 0 Then Exit Sub
            For Each fila As DataRow In CoreDB.accesoDatos.llenar(New DataTable, "SELECT p.Nombre, l.Cantidad, l.Precio FROM facturas_lineas l JOIN productos p ON p.ProductoID = l.ProductoID WHERE l.FacturaID = @p0",
                                                                  CInt(lstFacturas.SelectedItems(0).Text)).Rows
                ' Importe is computed here as Cantidad × Precio, not read from the database: 3 ×
                ' 12.50 gives 37.50.
                lstLineas.Items.Add(New ListViewItem({fila("Nombre").ToString, CDec(fila("Cantidad")).ToString("N2"), CDec(fila("Precio")).ToString("N2"), (CDec(fila("Cantidad")) * CDec(fila("Precio"))).ToString("N2")}))
            Next
        End Sub
    End Class
End Namespace
