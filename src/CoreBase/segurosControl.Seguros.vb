Namespace Global.CoreBase
    ''' <summary>
    ''' The Seguros tab: the insurance on the company's loans (insurer, policy, cost, state), a
    ''' form that adds a policy to a loan, and the removal of a loan's active insurance.
    ''' </summary>
    Partial Public Class segurosControl
        ''' <summary>
        ''' cargar runs only once the host has set this; cmdEliminar_Click uses it without checking.
        ''' </summary>
        Public oPTent As TalteNo.frmPresTent
        ''' <summary>
        ''' Toggling it reloads the list through the same handler as VisibleChanged.
        ''' </summary>
        Friend WithEvents chkTodos As New CheckBox With {.Text = "Mostrar también los eliminados"}
        Friend WithEvents lstSeguros As New ListView With {.View = View.Details, .FullRowSelect = True, .MultiSelect = False}
        Friend WithEvents txtPrestamo As New TextBox
        Friend WithEvents txtAseguradora As New TextBox
        Friend WithEvents txtPoliza As New TextBox
        Friend WithEvents txtCosto As New TextBox
        Friend WithEvents cmdAgregar As New Button With {.Text = "Agregar Seguro"}
        Friend WithEvents cmdEliminar As New Button With {.Text = "Eliminar Seguros Activos del Préstamo"}

        Public Sub New()
            Dim x As Integer = 8
            ' Each tuple is label text, box and box width; the box starts 2 pixels after the
            ' label's preferred width and the next label 10 pixels after the box, so the row packs
            ' left to right and cmdAgregar lands after the last box.
            For Each par In {Tuple.Create("Préstamo:", txtPrestamo, 90), Tuple.Create("Aseguradora:", txtAseguradora, 150), Tuple.Create("Póliza:", txtPoliza, 90), Tuple.Create("Costo:", txtCosto, 70)}
                Dim etiqueta As New Label With {.Text = par.Item1, .Left = x, .Top = 11, .AutoSize = True}
                Controls.Add(etiqueta)
                par.Item2.SetBounds(x + etiqueta.PreferredWidth + 2, 8, par.Item3, 22)
                x = par.Item2.Right + 10
            Next
            cmdAgregar.SetBounds(x, 6, 120, 26)
            chkTodos.SetBounds(8, 38, 300, 22)
            cmdEliminar.SetBounds(560, 36, 270, 26)
            lstSeguros.SetBounds(8, 68, 830, 500)
            For Each columna As String In {"No.", "Préstamo", "Cliente", "Aseguradora", "Póliza", "Costo", "Fecha", "Estado"}
                ' Cliente is given 180 pixels and every other column 90.
                lstSeguros.Columns.Add(columna, If(columna = "Cliente", 180, 90))
            Next
            Controls.AddRange(New Control() {txtPrestamo, txtAseguradora, txtPoliza, txtCosto, cmdAgregar, chkTodos, cmdEliminar, lstSeguros})
        End Sub

        ''' <summary>
        ''' Handles both a change in visibility and the checkbox; it reloads only while the control
        ''' is visible and oPTent is set.
        ''' </summary>
        Private Sub segurosControl_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged, chkTodos.CheckedChanged
            If Visible AndAlso oPTent IsNot Nothing Then cargar()
        End Sub

        ''' <summary>Lists the active insurance, or all of it.</summary>
        Public Sub cargar()
            lstSeguros.Items.Clear()
            ' @p0 is the checkbox state: when True the WHERE holds for every row, otherwise only
            ' rows with Estado = 0 pass. The LEFT JOINs keep an insurance whose loan or client row
            ' is missing, with an empty Cliente, and the newest SeguroID comes first.
            For Each fila As DataRow In CoreDB.accesoDatos.llenar(New DataTable, "SELECT s.SeguroID, s.PrestamoID, trim(c.Nombres || ' ' || c.Apellidos) AS Cliente, s.Aseguradora, s.Poliza, s.MontoCosto, s.Fecha, s.Estado " &
                    "FROM seguros s LEFT JOIN prestamos p ON p.PrestamoID = s.PrestamoID LEFT JOIN clientes c ON c.ClienteID = p.ClienteID WHERE @p0 OR s.Estado = 0 ORDER BY s.SeguroID DESC", chkTodos.Checked).Rows
                ' The cost is shown with two decimals and the date in short form, and Estado 0
                ' shows as Activo, anything else as Eliminado; CDec and CDate need non-null
                ' values.
                lstSeguros.Items.Add(New ListViewItem({fila("SeguroID").ToString, fila("PrestamoID").ToString, fila("Cliente").ToString, fila("Aseguradora").ToString, fila("Poliza").ToString,
                                                       CDec(fila("MontoCosto")).ToString("N2"), CDate(fila("Fecha")).ToShortDateString, If(CInt(fila("Estado")) = 0, "Activo", "Eliminado")}))
            Next
        End Sub

        Private Sub cmdAgregar_Click(sender As Object, e As EventArgs) Handles cmdAgregar.Click
            Try
                Dim costo As Decimal
                ' The loan must exist, which is checked by counting rows with the typed number; a
                ' failed check is shown through debugLog and nothing is inserted.
                If CLng(CoreDB.accesoDatos.escalar("SELECT count(*) FROM prestamos WHERE PrestamoID = @p0", txtPrestamo.Text.Trim)) = 0 Then Throw New Exception("No existe el préstamo " & txtPrestamo.Text.Trim & ".")
                ' Checked only after the loan, so only the first failing check's message is shown.
                If Not Decimal.TryParse(txtCosto.Text, costo) Then Throw New Exception("Escriba el costo del seguro.")
                ' Fecha and Estado are not supplied here, so new rows take whatever the table
                ' gives them.
                CoreDB.accesoDatos.ejecutar("INSERT INTO seguros (PrestamoID, Aseguradora, Poliza, MontoCosto) VALUES (@p0, @p1, @p2, @p3)", txtPrestamo.Text.Trim, txtAseguradora.Text, txtPoliza.Text, costo)
                For Each caja As TextBox In {txtPrestamo, txtAseguradora, txtPoliza, txtCosto}
                    caja.Clear()
                Next
                cargar()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub cmdEliminar_Click(sender As Object, e As EventArgs) Handles cmdEliminar.Click
            Try
                If lstSeguros.SelectedItems.Count = 0 Then Throw New Exception("Seleccione un seguro de la lista.")
                ' Passes the loan number from column 1 of the selected row, not its SeguroID.
                oPTent.oLoans.eliminarSegurosActivos(lstSeguros.SelectedItems(0).SubItems(1).Text)
                cargar()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub
    End Class
End Namespace
