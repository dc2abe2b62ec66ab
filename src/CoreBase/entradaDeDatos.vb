Namespace Global.CoreBase
    ''' <summary>
    ''' What the contact-data forms (frmAddJob, frmAddAddress, frmAddContacto, frmAddEmail,
    ''' frmReferencias) share: one labelled box per column of the new row, Guardar and Cancelar,
    ''' and saving the row into its table. The first box is required.
    ''' </summary>
    Public Class entradaDeDatos
        ''' <summary>
        ''' Supplied by the caller; it gives the boxes their starting text, receives their values,
        ''' and its table's columns decide what is inserted.
        ''' </summary>
        Public ReadOnly fila As DataRow
        Public ReadOnly cajas As New Dictionary(Of String, TextBox)
        Private ReadOnly formulario As Form
        Private ReadOnly tabla As String
        Private ReadOnly etiquetas As New Dictionary(Of String, String)
        Private WithEvents cmdGuardar As New Button With {.Text = "Guardar"}

        ''' <summary>campos: column name and caption, in pairs.</summary>
        Public Sub New(ByVal formulario As Form, ByVal titulo As String, ByVal tabla As String, ByVal fila As DataRow, ByVal ParamArray campos() As String)
            Me.formulario = formulario
            Me.tabla = tabla
            Me.fila = fila
            formulario.Text = titulo
            formulario.FormBorderStyle = FormBorderStyle.FixedDialog
            formulario.StartPosition = FormStartPosition.CenterParent
            formulario.MaximizeBox = False
            Dim y As Integer = 15
            ' campos is read in pairs, so an odd count fails on campos(i + 1).
            For i As Integer = 0 To campos.Length - 1 Step 2
                formulario.Controls.Add(New Label With {.Text = campos(i + 1) & ":", .Left = 12, .Top = y + 3, .Width = 110})
                Dim caja As New TextBox With {.Left = 125, .Top = y, .Width = 260, .Text = Convert.ToString(fila(campos(i)))}
                formulario.Controls.Add(caja)
                ' A repeated column name makes Add throw.
                cajas.Add(campos(i), caja)
                etiquetas.Add(campos(i), campos(i + 1))
                ' 30 pixels per field, e.g. 3 fields leave y = 105, so the buttons sit at 110 and
                ' the client height is 145.
                y += 30
            Next
            ' Its DialogResult closes a modal form without any handler.
            Dim cmdCancelar As New Button With {.Text = "Cancelar", .DialogResult = DialogResult.Cancel, .Left = 310, .Top = y + 5}
            cmdGuardar.SetBounds(229, y + 5, 75, 23)
            formulario.Controls.AddRange(New Control() {cmdGuardar, cmdCancelar})
            formulario.AcceptButton = cmdGuardar
            formulario.CancelButton = cmdCancelar
            formulario.ClientSize = New Size(397, y + 40)
        End Sub

        ''' <summary>Saves the boxes as a new row of the table and closes the form; says so when the first box is empty.</summary>
        Public Function guardar() As Boolean
            ' The first key is the first pair passed to the constructor.
            Dim primera As String = cajas.Keys.First
            If cajas(primera).Text.Trim = "" Then
                Debug.debugg.handleMessage("Debe entrar " & etiquetas(primera).ToLower & ".")
                Return False
            End If
            For Each caja In cajas
                ' Blank boxes become DBNull, so those columns are left out of the INSERT below.
                fila(caja.Key) = If(caja.Value.Text.Trim = "", DBNull.Value, CObj(caja.Value.Text.Trim))
            Next
            ' Every non-null column of the row's table is inserted, including columns without a
            ' box, so a caller can fill fields such as a parent key in fila beforehand.
            Dim columnas As List(Of String) = (From c As DataColumn In fila.Table.Columns Where Not IsDBNull(fila(c)) Select c.ColumnName).ToList
            ' @p0, @p1 … follow the same column order as the values array.
            CoreDB.accesoDatos.ejecutar("INSERT INTO " & tabla & " (" & String.Join(", ", columnas) & ") VALUES (" & String.Join(", ", columnas.Select(Function(c, i) "@p" & i)) & ")",
                                        columnas.Select(Function(c) fila(c)).ToArray)
            formulario.DialogResult = DialogResult.OK
            formulario.Close()
            Return True
        End Function

        Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
            Try
                ' The result is not used; a False result just leaves the form open for correction.
                guardar()
            Catch ex As Exception
                ' A failed INSERT is logged and the form stays open, before the result is set or
                ' the form is closed.
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub
    End Class
End Namespace
