Namespace Global.CoreBase
    ''' <summary>
    ''' Edits the rows of one company table: the rows listed above, the chosen one's fields below.
    ''' Guardar stores the fields in the chosen row, or adds a row after Nuevo. Fields are given as
    ''' "Columna|Título|tipo", tipo texto, numero or siNo. The catalogue and settings windows
    ''' (branches, suppliers, units, product types, currencies) are made of it.
    ''' </summary>
    Public Class editorDeTabla
        Inherits UserControl
        ''' <summary>
        ''' Raised only after an insert or update has run and the list has been reloaded; a failed
        ''' save never raises it.
        ''' </summary>
        Public Event guardado()
        ''' <summary>
        ''' Checked only when Guardar is pressed: the buttons stay enabled, and a refused save shows
        ''' its message through the catch.
        ''' </summary>
        Public puedeAgregar As Boolean = True
        Public puedeEditar As Boolean = True
        ''' <summary>The field boxes by column: TextBox, or CheckBox for siNo.</summary>
        Public ReadOnly cajas As New Dictionary(Of String, Control)
        ''' <summary>
        ''' Column 0 shows the key, followed by one column per field in campos order; each item's
        ''' Tag keeps its DataRow.
        ''' </summary>
        Friend WithEvents lstFilas As New ListView With {.View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False}
        Friend WithEvents cmdNuevo As New Button With {.Text = "Nuevo"}
        Friend WithEvents cmdGuardar As New Button With {.Text = "Guardar"}
        Private ReadOnly tabla As String
        Private ReadOnly clave As String
        ''' <summary>
        ''' Each field spec split on "|" into column, caption and tipo, so every spec needs all
        ''' three parts.
        ''' </summary>
        Private ReadOnly campos As String()()

        Public Sub New(ByVal tabla As String, ByVal clave As String, ByVal ParamArray campos() As String)
            Me.tabla = tabla
            Me.clave = clave
            Me.campos = campos.Select(Function(c) c.Split("|"c)).ToArray
            ' Two fields per row, e.g. 5 fields give (5+1)\2 = 3 rows and a height of 220+90+36 =
            ' 346.
            Dim filas As Integer = (Me.campos.Length + 1) \ 2
            Size = New Size(620, 220 + filas * 30 + 36)
            lstFilas.SetBounds(0, 0, 620, 220)
            lstFilas.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom
            lstFilas.Columns.Add("ID", 50)
            For i As Integer = 0 To Me.campos.Length - 1
                Dim campo As String() = Me.campos(i)
                lstFilas.Columns.Add(campo(1), 110)
                ' Field i goes into column i Mod 2 and row i \ 2, e.g. i = 3 gives x = 310 and y =
                ' 228+30 = 258.
                Dim x As Integer = (i Mod 2) * 310, y As Integer = 228 + (i \ 2) * 30
                ' siNo boxes start checked, which matches the reset cmdNuevo performs.
                Dim caja As Control = If(campo(2) = "siNo", CType(New CheckBox With {.Checked = True}, Control), New TextBox)
                Controls.Add(New Label With {.Text = campo(1) & ":", .Left = x, .Top = y + 3, .Width = 100, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left})
                caja.SetBounds(x + 102, y, 200, 22)
                caja.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
                Controls.Add(caja)
                cajas(campo(0)) = caja
            Next
            ' The buttons are placed from Height, which was already set from the field count, so
            ' they sit below the last field row.
            cmdNuevo.SetBounds(464, Height - 30, 75, 26)
            cmdGuardar.SetBounds(545, Height - 30, 75, 26)
            cmdNuevo.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            cmdGuardar.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            Controls.AddRange(New Control() {lstFilas, cmdNuevo, cmdGuardar})
        End Sub

        ''' <summary>Lists the table's rows again.</summary>
        Public Sub cargar()
            lstFilas.Items.Clear()
            ' The key comes first and the fields follow in campos order, so fila(0) is the key and
            ' fila(i) is field i; ORDER BY 1 sorts by the key.
            For Each fila As DataRow In CoreDB.accesoDatos.llenar(New DataTable, "SELECT " & clave & ", " & String.Join(", ", campos.Select(Function(c) c(0))) & " FROM " & tabla & " ORDER BY 1").Rows
                Dim item As New ListViewItem(fila(0).ToString) With {.Tag = fila}
                For i As Integer = 1 To campos.Length
                    ' Boolean columns show as Sí or No; DBNull shows as a blank cell.
                    item.SubItems.Add(If(TypeOf fila(i) Is Boolean, If(CBool(fila(i)), "Sí", "No"), fila(i).ToString))
                Next
                lstFilas.Items.Add(item)
            Next
        End Sub

        Private Sub lstFilas_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFilas.SelectedIndexChanged
            ' The event also fires when the selection is cleared, and then the boxes keep their
            ' current text.
            If lstFilas.SelectedItems.Count = 0 Then Exit Sub
            Dim fila As DataRow = DirectCast(lstFilas.SelectedItems(0).Tag, DataRow)
            For Each campo As String() In campos
                If TypeOf cajas(campo(0)) Is CheckBox Then
                    ' A DBNull value shows as unchecked.
                    DirectCast(cajas(campo(0)), CheckBox).Checked = Not IsDBNull(fila(campo(0))) AndAlso CBool(fila(campo(0)))
                Else
                    cajas(campo(0)).Text = fila(campo(0)).ToString
                End If
            Next
        End Sub

        Private Sub cmdNuevo_Click(sender As Object, e As EventArgs) Handles cmdNuevo.Click
            ' With no row selected, Guardar inserts instead of updating; this also fires
            ' SelectedIndexChanged, which exits because the selection is empty.
            lstFilas.SelectedItems.Clear()
            For Each caja As Control In cajas.Values
                If TypeOf caja Is CheckBox Then DirectCast(caja, CheckBox).Checked = True Else caja.Text = ""
            Next
            ' Focuses the first field, the only one Guardar requires.
            cajas(campos(0)(0)).Focus()
        End Sub

        Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
            Try
                If cajas(campos(0)(0)).Text.Trim = "" Then Throw New Exception("Escriba " & campos(0)(1).ToLower & ".")
                Dim valores As New List(Of Object)
                For Each campo As String() In campos
                    Dim caja As Control = cajas(campo(0))
                    Dim numero As Decimal
                    If campo(2) = "siNo" Then
                        valores.Add(DirectCast(caja, CheckBox).Checked)
                    ElseIf campo(2) = "numero" Then
                        ' A blank or non-numeric entry fails the culture-aware TryParse, so number
                        ' fields cannot be left empty.
                        If Not Decimal.TryParse(caja.Text, numero) Then Throw New Exception(campo(1) & " debe ser un número.")
                        valores.Add(numero)
                    Else
                        valores.Add(caja.Text.Trim)
                    End If
                Next
                ' No selection means a new row, either after Nuevo or when nothing was picked.
                If lstFilas.SelectedItems.Count = 0 Then
                    If Not puedeAgregar Then Throw New Exception("No tiene acceso para agregar.")
                    ' Parameters are numbered in campos order to match valores, e.g. fields Nombre
                    ' and Activo give "INSERT INTO t (Nombre, Activo) VALUES (@p0, @p1)".
                    CoreDB.accesoDatos.ejecutar("INSERT INTO " & tabla & " (" & String.Join(", ", campos.Select(Function(c) c(0))) & ") VALUES (" &
                                                String.Join(", ", campos.Select(Function(c, i) "@p" & i)) & ")", valores.ToArray)
                Else
                    If Not puedeEditar Then Throw New Exception("No tiene acceso para modificar.")
                    ' The chosen row's key is appended last, so it binds to @pN with N =
                    ' campos.Length, e.g. two fields give WHERE clave = @p2.
                    valores.Add(DirectCast(lstFilas.SelectedItems(0).Tag, DataRow)(0))
                    CoreDB.accesoDatos.ejecutar("UPDATE " & tabla & " SET " & String.Join(", ", campos.Select(Function(c, i) c(0) & " = @p" & i)) & " WHERE " & clave & " = @p" & campos.Length, valores.ToArray)
                End If
                ' Reloading clears the selection, so the next Guardar adds a row unless a row is
                ' picked again.
                cargar()
                RaiseEvent guardado()
            Catch ex As Exception
                ' Validation messages thrown above end up here as well; in that case nothing is
                ' written and guardado is not raised.
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub
    End Class

    ''' <summary>Lays out a catalogue window: its editor and Cerrar.</summary>
    Public Module ventanasDeCatalogo
        ''' <summary>
        ''' The window is sized to the editor plus an 8-pixel margin and room for Cerrar, and the
        ''' editor's rows are loaded only after it is on the window.
        ''' </summary>
        Public Sub componerCatalogo(ByVal ventana As Form, ByVal titulo As String, ByVal editor As editorDeTabla)
            Dim cerrar As New Button With {.Text = "Cerrar", .DialogResult = DialogResult.Cancel}
            ventana.Text = titulo
            ventana.StartPosition = FormStartPosition.CenterParent
            ventana.ClientSize = New Size(editor.Width + 16, editor.Height + 50)
            editor.Location = New Point(8, 8)
            editor.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom
            cerrar.SetBounds(ventana.ClientSize.Width - 83, ventana.ClientSize.Height - 34, 75, 26)
            cerrar.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            ' DialogResult Cancel alone closes a modal window; the Click handler also closes one
            ' shown modelessly.
            AddHandler cerrar.Click, Sub() ventana.Close()
            ventana.Controls.AddRange(New Control() {editor, cerrar})
            ventana.CancelButton = cerrar
            editor.cargar()
        End Sub
    End Module
End Namespace
