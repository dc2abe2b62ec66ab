Namespace Global.CoreBase
    ''' <summary>
    ''' Currencies and their exchange. The Monedas page lists the currencies with their rate to the
    ''' national currency (added, edited, switched on and off and re-rated as the flags allow);
    ''' the Cambios page exchanges an amount at the currency's rate, lists the exchanges and voids one.
    ''' </summary>
    Partial Public Class frmMonedaCambios
        ''' <summary>
        ''' This employee is recorded with each exchange.
        ''' </summary>
        Private ReadOnly empleadoID As Integer
        Friend WithEvents tabMonedas As New TabControl
        ''' <summary>
        ''' Each spec begins with a monedas column name, and cajas("Nombre") and the similar calls
        ''' below look the boxes up by that name.
        ''' </summary>
        Friend WithEvents editorMonedas As New editorDeTabla("monedas", "MonedaID", "Nombre|Moneda|texto", "Simbolo|Símbolo|texto", "Tasa|Tasa|numero", "Activa|Activa|siNo")
        Friend WithEvents cbxMoneda As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Friend WithEvents txtMonto As New TextBox
        Friend WithEvents lblEquivalente As New Label
        Friend WithEvents cmdCambiar As New Button With {.Text = "Registrar Cambio"}
        Friend WithEvents lstCambios As New ListView With {.View = View.Details, .FullRowSelect = True}
        Friend WithEvents cmdAnular As New Button With {.Text = "Anular"}

        ''' <summary>
        ''' The permission flags work as follows: agregar, editar, cambiarEstado and editarTasa gate
        ''' the currency editor, revisarCambios shows the exchange list, and anularComprobante shows
        ''' the void button.
        ''' </summary>
        Public Sub New(ByVal PTent As TalteNo.frmPresTent, ByVal empleadoID As Integer, ByVal agregar As Boolean, ByVal editar As Boolean, ByVal cambiarEstado As Boolean,
                       ByVal revisarCambios As Boolean, ByVal editarTasa As Boolean, ByVal anularComprobante As Boolean)
            Me.empleadoID = empleadoID
            Text = "Monedas y Cambios"
            ClientSize = New Size(660, 420)
            tabMonedas.SetBounds(8, 8, 644, 404)
            Dim pagMonedas As New TabPage("Monedas"), pagCambios As New TabPage("Cambios")
            editorMonedas.Location = New Point(6, 6)
            editorMonedas.puedeAgregar = agregar
            ' Editing is allowed if any single field may change. The per-field Enabled settings
            ' then restrict which boxes take input; with only editarTasa, for example, only the
            ' rate box is enabled.
            editorMonedas.puedeEditar = editar OrElse cambiarEstado OrElse editarTasa
            ' Adding a currency needs every field, so agregar enables all four boxes.
            editorMonedas.cajas("Nombre").Enabled = agregar OrElse editar
            editorMonedas.cajas("Simbolo").Enabled = agregar OrElse editar
            editorMonedas.cajas("Tasa").Enabled = agregar OrElse editarTasa
            editorMonedas.cajas("Activa").Enabled = agregar OrElse cambiarEstado
            pagMonedas.Controls.Add(editorMonedas)
            pagCambios.Controls.Add(New Label With {.Text = "Moneda:", .Left = 8, .Top = 13, .Width = 70})
            cbxMoneda.SetBounds(80, 10, 200, 22)
            pagCambios.Controls.Add(New Label With {.Text = "Monto:", .Left = 290, .Top = 13, .Width = 55})
            txtMonto.SetBounds(345, 10, 110, 22)
            cmdCambiar.SetBounds(463, 8, 125, 26)
            lblEquivalente.SetBounds(8, 42, 580, 20)
            lstCambios.SetBounds(8, 68, 580, 262)
            For Each columna As String In {"No.", "Fecha", "Moneda", "Monto", "Tasa", "Equivalente", "Estado"}
                lstCambios.Columns.Add(columna, 80)
            Next
            ' While the list is hidden no exchange can be selected, so voiding also depends on
            ' revisarCambios.
            lstCambios.Visible = revisarCambios
            cmdAnular.SetBounds(513, 336, 75, 26)
            cmdAnular.Visible = anularComprobante
            pagCambios.Controls.AddRange(New Control() {cbxMoneda, txtMonto, cmdCambiar, lblEquivalente, lstCambios, cmdAnular})
            tabMonedas.TabPages.AddRange({pagMonedas, pagCambios})
            ' The form opens on the Cambios page.
            tabMonedas.SelectedIndex = 1
            Controls.Add(tabMonedas)
            ' The editor loads its rows first, then cargar fills the combo and the history.
            editorMonedas.cargar()
            cargar()
        End Sub

        ''' <summary>The active currencies to exchange, and the exchanges made.</summary>
        Private Sub cargar() Handles editorMonedas.guardado
            cbxMoneda.Items.Clear()
            For Each fila As DataRow In CoreDB.accesoDatos.llenar(New DataTable, "SELECT MonedaID, Nombre FROM monedas WHERE Activa ORDER BY MonedaID").Rows
                ' The KeyValuePair keeps the ID, while DisplayMember "Value" shows the name.
                cbxMoneda.Items.Add(New KeyValuePair(Of Integer, String)(CInt(fila("MonedaID")), CStr(fila("Nombre"))))
            Next
            cbxMoneda.DisplayMember = "Value"
            ' With no active currency nothing is selected, and cmdCambiar refuses.
            If cbxMoneda.Items.Count > 0 Then cbxMoneda.SelectedIndex = 0
            lstCambios.Items.Clear()
            ' The newest exchange is listed first. Voided exchanges stay in the list and are only
            ' marked Anulado.
            For Each fila As DataRow In CoreDB.accesoDatos.llenar(New DataTable, "SELECT c.CambioID, c.Fecha, m.Nombre, c.Monto, c.Tasa, c.Equivalente, c.Anulado FROM cambios_de_monedas c JOIN monedas m ON m.MonedaID = c.MonedaID ORDER BY c.CambioID DESC").Rows
                ' Column 0 holds CambioID, which cmdAnular reads back.
                lstCambios.Items.Add(New ListViewItem({fila("CambioID").ToString, CDate(fila("Fecha")).ToShortDateString, fila("Nombre").ToString, CDec(fila("Monto")).ToString("N2"),
                                                       fila("Tasa").ToString, CDec(fila("Equivalente")).ToString("N2"), If(CBool(fila("Anulado")), "Anulado", "")}))
            Next
        End Sub

        ''' <summary>Records the exchange of the amount at the chosen currency's rate.</summary>
        Private Sub cmdCambiar_Click(sender As Object, e As EventArgs) Handles cmdCambiar.Click
            Try
                Dim monto As Decimal
                If cbxMoneda.SelectedItem Is Nothing OrElse Not Decimal.TryParse(txtMonto.Text, monto) OrElse monto <= 0 Then
                    Debug.debugg.handleMessage("Elija la moneda y escriba el monto a cambiar.")
                    Exit Sub
                End If
                Dim monedaID As Integer = DirectCast(cbxMoneda.SelectedItem, KeyValuePair(Of Integer, String)).Key
                ' The rate is read fresh from the database at recording time and stored with the
                ' exchange, so re-rating the currency later leaves past rows unchanged.
                Dim tasa As Decimal = CDec(CoreDB.accesoDatos.escalar("SELECT Tasa FROM monedas WHERE MonedaID = @p0", monedaID))
                ' Rounds to cents with halves away from zero: 10.01 at 0.5 gives 5.005, which
                ' becomes 5.01 rather than 5.00.
                Dim equivalente As Decimal = Math.Round(monto * tasa, 2, MidpointRounding.AwayFromZero)
                CoreDB.accesoDatos.ejecutar("INSERT INTO cambios_de_monedas (MonedaID, Monto, Tasa, Equivalente, EmpleadoID) VALUES (@p0, @p1, @p2, @p3, @p4)",
                                            monedaID, monto, tasa, equivalente, empleadoID)
                ' The summary of this exchange stays visible after the list reloads.
                lblEquivalente.Text = monto.ToString("N2") & " " & cbxMoneda.Text & " = " & equivalente.ToString("N2") & " en moneda nacional."
                cargar()
            Catch ex As Exception
                ' Errors are logged and the form stays open.
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub cmdAnular_Click(sender As Object, e As EventArgs) Handles cmdAnular.Click
            If lstCambios.SelectedItems.Count = 0 Then Exit Sub
            ' Voiding only sets the flag, so the row and its amounts remain. The ID comes from the
            ' text of the first column.
            CoreDB.accesoDatos.ejecutar("UPDATE cambios_de_monedas SET Anulado = true WHERE CambioID = @p0", CInt(lstCambios.SelectedItems(0).Text))
            cargar()
        End Sub
    End Class
End Namespace
