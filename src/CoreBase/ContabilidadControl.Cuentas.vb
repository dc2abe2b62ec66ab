Namespace Global.CoreBase
    ''' <summary>
    ''' The Contabilidad tab: the accounts with their debits, credits and balance, the journal
    ''' entries line by line (those disbursements post and those entered here), and a form for a
    ''' new account or a two-line entry.
    ''' </summary>
    Partial Public Class ContabilidadControl
        Public pTent As TalteNo.frmPresTent
        ''' <summary>
        ''' The employee recorded with every entry registered from this tab; cmdRegistrar_Click
        ''' passes it to registrarEntrada as it stands, so it should be set before entries are made.
        ''' </summary>
        Public curEmpleadoID As Integer
        Public programLoaded As Boolean
        Friend WithEvents lstCuentas As New ListView With {.View = View.Details, .FullRowSelect = True}
        Friend WithEvents lstEntradas As New ListView With {.View = View.Details, .FullRowSelect = True}
        Friend WithEvents txtCodigo As New TextBox
        Friend WithEvents txtNombre As New TextBox
        Friend WithEvents cmdAgregarCuenta As New Button With {.Text = "Agregar Cuenta"}
        Friend WithEvents txtDescripcion As New TextBox
        ''' <summary>
        ''' DropDownList lets only the account codes loaded by cargar be chosen, and SelectedItem
        ''' stays Nothing until one is picked, which cmdRegistrar_Click checks.
        ''' </summary>
        Friend WithEvents cbxDebito As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Friend WithEvents cbxCredito As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Friend WithEvents txtMonto As New TextBox
        Friend WithEvents cmdRegistrar As New Button With {.Text = "Registrar Entrada"}

        Public Sub New()
            lstCuentas.SetBounds(8, 8, 830, 200)
            For Each columna As String In {"Código", "Cuenta", "Débitos", "Créditos", "Balance"}
                lstCuentas.Columns.Add(columna, If(columna = "Cuenta", 250, 130))
            Next
            Dim y As Integer = 216
            ' Each tuple holds the caption, the box, the caption's left edge and the box width;
            ' the box sits 62 px right of its caption, so Código's box spans 70–150 and Nombre's
            ' 232–532, just left of the button at 540.
            For Each par In {Tuple.Create("Código:", CType(txtCodigo, Control), 8, 80), Tuple.Create("Nombre:", CType(txtNombre, Control), 170, 300)}
                Controls.Add(New Label With {.Text = par.Item1, .Left = par.Item3, .Top = y + 3, .Width = 60})
                par.Item2.SetBounds(par.Item3 + 62, y, par.Item4, 22)
            Next
            cmdAgregarCuenta.SetBounds(540, y - 2, 130, 26)
            y += 32
            Controls.Add(New Label With {.Text = "Entrada:", .Left = 8, .Top = y + 3, .Width = 60})
            txtDescripcion.SetBounds(70, y, 200, 22)
            Controls.Add(New Label With {.Text = "Débito:", .Left = 280, .Top = y + 3, .Width = 50})
            cbxDebito.SetBounds(330, y, 140, 22)
            Controls.Add(New Label With {.Text = "Crédito:", .Left = 478, .Top = y + 3, .Width = 55})
            cbxCredito.SetBounds(533, y, 140, 22)
            Controls.Add(New Label With {.Text = "Monto:", .Left = 680, .Top = y + 3, .Width = 52})
            txtMonto.SetBounds(734, y, 104, 22)
            ' 700 + 138 = 838 lines the button's right edge up with the two lists, which run from
            ' 8 to 8 + 830.
            cmdRegistrar.SetBounds(700, y + 28, 138, 26)
            lstEntradas.SetBounds(8, y + 60, 830, 300)
            For Each columna As String In {"No.", "Fecha", "Descripción", "Referencia", "Cuenta", "Débito", "Crédito"}
                lstEntradas.Columns.Add(columna, If(columna = "Descripción", 220, 95))
            Next
            Controls.AddRange(New Control() {lstCuentas, txtCodigo, txtNombre, cmdAgregarCuenta, txtDescripcion, cbxDebito, cbxCredito, txtMonto, cmdRegistrar, lstEntradas})
        End Sub

        ''' <summary>Reads the accounts and entries again.</summary>
        Public Sub cargar()
            ' Lists and boxes are emptied before refilling, so cargar can run after every change
            ' without duplicating rows; emptying the boxes also drops whatever account was chosen
            ' in them.
            lstCuentas.Items.Clear()
            cbxDebito.Items.Clear()
            cbxCredito.Items.Clear()
            ' The LEFT JOIN keeps accounts that have no lines, and coalesce turns their NULL sums
            ' into 0 so CDec below gets a number; grouping by code and name gives one row per
            ' account, ordered by code.
            For Each fila As DataRow In CoreDB.accesoDatos.llenar(New DataTable, "SELECT c.Codigo, c.Nombre, coalesce(sum(l.Debito), 0) AS Debitos, coalesce(sum(l.Credito), 0) AS Creditos " &
                                                                  "FROM cuentas c LEFT JOIN entradas_lineas l ON l.CuentaID = c.CuentaID GROUP BY c.Codigo, c.Nombre ORDER BY c.Codigo").Rows
                Dim debitos As Decimal = CDec(fila("Debitos")), creditos As Decimal = CDec(fila("Creditos"))
                ' Balance is debits minus credits: an account with 1,500.00 debited and 400.00
                ' credited shows 1,100.00, and one with more credits than debits shows a negative
                ' balance.
                lstCuentas.Items.Add(New ListViewItem({fila("Codigo").ToString, fila("Nombre").ToString, debitos.ToString("N2"), creditos.ToString("N2"), (debitos - creditos).ToString("N2")}))
                ' Both boxes list codes, not names, and the chosen code is what goes into
                ' lineaDeEntrada.
                cbxDebito.Items.Add(fila("Codigo").ToString)
                cbxCredito.Items.Add(fila("Codigo").ToString)
            Next
            lstEntradas.Items.Clear()
            ' One row per entry line; the inner joins leave out an entry with no lines or with a
            ' line whose account is missing. Newest entry first, and within an entry the larger
            ' debit first, which puts the debit line of a two-line entry above its credit line.
            For Each fila As DataRow In CoreDB.accesoDatos.llenar(New DataTable, "SELECT e.EntradaID, e.Fecha, e.Descripcion, e.Referencia, c.Codigo || ' ' || c.Nombre AS Cuenta, l.Debito, l.Credito " &
                                                                  "FROM entradas e JOIN entradas_lineas l ON l.EntradaID = e.EntradaID JOIN cuentas c ON c.CuentaID = l.CuentaID ORDER BY e.EntradaID DESC, l.Debito DESC").Rows
                lstEntradas.Items.Add(New ListViewItem({fila("EntradaID").ToString, CDate(fila("Fecha")).ToShortDateString, fila("Descripcion").ToString, fila("Referencia").ToString,
                                                        fila("Cuenta").ToString, CDec(fila("Debito")).ToString("N2"), CDec(fila("Credito")).ToString("N2")}))
            Next
        End Sub

        ''' <summary>
        ''' An empty code or name throws into the Catch, so its message reaches debugLog like any
        ''' other failure; the boxes are cleared and the tab reloaded only after cuenta returns.
        ''' </summary>
        Private Sub cmdAgregarCuenta_Click(sender As Object, e As EventArgs) Handles cmdAgregarCuenta.Click
            Try
                If txtCodigo.Text.Trim = "" OrElse txtNombre.Text.Trim = "" Then Throw New Exception("Escriba el código y el nombre de la cuenta.")
                CoreDB.Contabilidad.cuenta(txtCodigo.Text.Trim, txtNombre.Text.Trim)
                txtCodigo.Clear()
                txtNombre.Clear()
                cargar()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub cmdRegistrar_Click(sender As Object, e As EventArgs) Handles cmdRegistrar.Click
            Try
                Dim monto As Decimal
                ' An unchosen account, or an amount TryParse cannot read in the current culture,
                ' stops the entry before anything is written.
                If cbxDebito.SelectedItem Is Nothing OrElse cbxCredito.SelectedItem Is Nothing OrElse Not Decimal.TryParse(txtMonto.Text, monto) Then
                    Throw New Exception("Elija las cuentas de débito y crédito y escriba el monto.")
                End If
                ' The entry is dated Now with no reference and has two lines: the amount as a
                ' debit to the first account and as a credit to the second, so its debits equal
                ' its credits.
                CoreDB.Contabilidad.registrarEntrada(Now, txtDescripcion.Text, Nothing, curEmpleadoID, New CoreDB.Contabilidad.lineaDeEntrada(CStr(cbxDebito.SelectedItem), monto, 0),
                                                     New CoreDB.Contabilidad.lineaDeEntrada(CStr(cbxCredito.SelectedItem), 0, monto))
                txtDescripcion.Clear()
                txtMonto.Clear()
                ' cargar empties both account boxes, so after each entry both accounts must be
                ' chosen again.
                cargar()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub
    End Class
End Namespace
