Namespace Global.CoreBase
    ''' <summary>
    ''' The catalogue windows that edit one table in a grid (suppliers, units, product types): the
    ''' layout, reading the table, and storing the rows added or changed in the grid.
    ''' </summary>
    Friend Module tablasEditables
        Friend Sub componerTabla(ByVal ventana As Form, ByVal titulo As String, ByVal grid As DataGridView, ByVal guardar As Button, ByVal cerrar As Button)
            ventana.Text = titulo
            ventana.StartPosition = FormStartPosition.CenterParent
            ventana.ClientSize = New Size(640, 360)
            grid.SetBounds(8, 8, 624, 306)
            grid.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom
            grid.AllowUserToDeleteRows = False
            guardar.Text = "Guardar"
            guardar.SetBounds(476, 324, 75, 26)
            cerrar.Text = "Cerrar"
            cerrar.SetBounds(557, 324, 75, 26)
            guardar.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            cerrar.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            ventana.Controls.AddRange(New Control() {grid, guardar, cerrar})
            ventana.CancelButton = cerrar
        End Sub

        ''' <summary>The table's rows with its key (first column, read-only) and the columns given, named as given.</summary>
        Friend Function leerTabla(ByVal tabla As String, ByVal columnas As String()) As DataTable
            Dim datos As DataTable = CoreDB.accesoDatos.llenar(New DataTable(tabla), "SELECT " & String.Join(", ", columnas.Select(Function(c) c & " AS """ & c & """")) & " FROM " & tabla & " ORDER BY 1")
            datos.Columns(0).ReadOnly = True
            Return datos
        End Function

        ''' <summary>Inserts the rows added and updates the rows changed; the key is the first column, the name the second.</summary>
        Friend Sub guardarTabla(ByVal datos As DataTable)
            Dim columnas As String() = (From c As DataColumn In datos.Columns Select c.ColumnName).ToArray
            Dim campos As String() = columnas.Skip(1).ToArray
            ' A new row left blank (no name) adds nothing.
            For Each fila As DataRow In datos.Rows.Cast(Of DataRow).Where(Function(f) Not (f.RowState = DataRowState.Added AndAlso IsDBNull(f(campos(0)))))
                Dim valores As Object() = campos.Select(Function(c) fila(c)).Concat({fila(columnas(0))}).ToArray
                If fila.RowState = DataRowState.Added Then
                    CoreDB.accesoDatos.ejecutar("INSERT INTO " & datos.TableName & " (" & String.Join(", ", campos) & ") VALUES (" & String.Join(", ", campos.Select(Function(c, i) "@p" & i)) & ")", valores)
                ElseIf fila.RowState = DataRowState.Modified Then
                    CoreDB.accesoDatos.ejecutar("UPDATE " & datos.TableName & " SET " & String.Join(", ", campos.Select(Function(c, i) c & " = @p" & i)) & " WHERE " & columnas(0) & " = @p" & campos.Length, valores)
                End If
            Next
        End Sub
    End Module
End Namespace
