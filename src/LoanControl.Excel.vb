Partial Public Class LoanControl
    Inherits CoreBase.coreCredits

    ''' <summary>Exportar Datos a Excel: the installment list as shown (its visible columns) in a workbook, which is then opened.</summary>
    Private Sub ExportarDatosAExcelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarDatosAExcelToolStripMenuItem.Click
        Try
            Dim tabla As New DataTable
            ' Columns of width 0 are left out, and this same list picks the subitems of every row,
            ' so headers and values stay aligned.
            Dim columnas As List(Of ColumnHeader) = ListCuotas.Columns.Cast(Of ColumnHeader).Where(Function(c) c.Width > 0).ToList
            For Each columna As ColumnHeader In columnas
                ' DataTable column names must be unique, so an empty or repeated header gets its
                ' index appended; a second "Monto" at index 5 becomes "Monto 5".
                tabla.Columns.Add(If(columna.Text = "" OrElse tabla.Columns.Contains(columna.Text), columna.Text & " " & columna.Index, columna.Text))
            Next
            For Each item As ListViewItem In ListCuotas.Items
                ' An item with fewer subitems than a column's index gets an empty cell there.
                tabla.Rows.Add(columnas.Select(Function(c) If(c.Index < item.SubItems.Count, item.SubItems(c.Index).Text, "")).ToArray)
            Next
            ProBase.reporteArchivo.escribir(PTent.nombreEmpresa, "Cuotas del Préstamo " & CStr(PTent.oLoans.curPrestamoID), "Al " & PTent.oLoans.currentDate.ToShortDateString, tabla, True)
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True)
        End Try
    End Sub
End Class
