Imports System.IO
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel

Namespace Global.ProBase
    ''' <summary>
    ''' The one writer of the reports: a title, a line saying what the report covers and a table
    ''' whose column names are the headings. Decimal columns are added up in a totals line. Plain
    ''' reports are written as an HTML page, Excel-kind reports as an .xlsx workbook (NPOI), in the
    ''' Reportes folder under the user's documents; the file is then opened.
    ''' </summary>
    Public Class reporteArchivo
        Private Shared contador As Integer
        ''' <summary>The loan statement written last (sent by WhatsApp from the loan list).</summary>
        Public Property rutaDocDeEstado As String

        Public Shared Function escribir(ByVal empresa As String, ByVal titulo As String, ByVal alcance As String, ByVal tabla As DataTable, ByVal excel As Boolean, Optional ByVal abrir As Boolean = True) As String
            Threading.Interlocked.Increment(contador)
            Dim nombre As String = String.Concat(titulo.Split(Path.GetInvalidFileNameChars)) & " " & Now.ToString("yyyyMMdd-HHmmss") & "-" & contador & If(excel, ".xlsx", ".html")
            Dim archivo As String = Path.Combine(loanDocuments.carpetaDeDocumentos("Reportes"), nombre)
            If excel Then
                escribirExcel(archivo, empresa, titulo, alcance, tabla)
            Else
                escribirHtml(archivo, empresa, titulo, alcance, tabla)
            End If
            If abrir Then
                Try
                    Process.Start("Explorer.exe", """" & archivo & """")
                Catch ex As Exception
                    Debug.debugg.debugLog(ex, False, archivo)
                End Try
            End If
            Return archivo
        End Function

        Private Shared Function esCifra(ByVal columna As DataColumn) As Boolean
            Return columna.DataType Is GetType(Decimal)
        End Function

        Private Shared Function total(ByVal tabla As DataTable, ByVal columna As DataColumn) As Decimal
            Return tabla.Rows.Cast(Of DataRow).Sum(Function(f) If(f.IsNull(columna), 0D, Convert.ToDecimal(f(columna))))
        End Function

        ''' <summary>A cell as the report shows it: figures with two decimals, dates without the time.</summary>
        Public Shared Function texto(ByVal valor As Object) As String
            If valor Is Nothing OrElse IsDBNull(valor) Then Return ""
            If TypeOf valor Is Decimal Then Return FormatNumber(valor, 2)
            If TypeOf valor Is Date Then Return CDate(valor).ToShortDateString
            Return Convert.ToString(valor)
        End Function

        Private Shared Sub escribirHtml(ByVal archivo As String, ByVal empresa As String, ByVal titulo As String, ByVal alcance As String, ByVal tabla As DataTable)
            Dim celda = Function(valor As String, etiqueta As String) "<" & etiqueta & ">" & Net.WebUtility.HtmlEncode(valor) & "</" & etiqueta.Split(" "c)(0) & ">"
            Dim html As New Text.StringBuilder
            html.Append("<html><head><meta charset='utf-8'><title>" & Net.WebUtility.HtmlEncode(titulo) & "</title>")
            html.Append("<style>body{font-family:sans-serif} table{border-collapse:collapse} th,td{border:1px solid #999;padding:3px 6px} td.n{text-align:right} tr.total td{font-weight:bold}</style></head><body>")
            html.Append(celda(empresa, "h2") & celda(titulo, "h3") & celda(alcance, "p"))
            html.Append("<table><tr>")
            For Each columna As DataColumn In tabla.Columns
                html.Append(celda(columna.ColumnName, "th"))
            Next
            html.Append("</tr>")
            For Each fila As DataRow In tabla.Rows
                html.Append("<tr>")
                For Each columna As DataColumn In tabla.Columns
                    html.Append(celda(texto(fila(columna)), If(esCifra(columna), "td class='n'", "td")))
                Next
                html.Append("</tr>")
            Next
            html.Append("<tr class='total'>")
            For Each columna As DataColumn In tabla.Columns
                html.Append(If(esCifra(columna), celda(texto(total(tabla, columna)), "td class='n'"),
                               celda(If(columna.Ordinal = 0, "Total (" & tabla.Rows.Count & ")", ""), "td")))
            Next
            html.Append("</tr></table></body></html>")
            File.WriteAllText(archivo, html.ToString)
        End Sub

        Private Shared Sub escribirExcel(ByVal archivo As String, ByVal empresa As String, ByVal titulo As String, ByVal alcance As String, ByVal tabla As DataTable)
            Dim libro As New XSSFWorkbook
            Dim hoja As ISheet = libro.CreateSheet(Left(String.Concat(titulo.Split("[]*?/\:".ToCharArray)), 31))
            hoja.CreateRow(0).CreateCell(0).SetCellValue(empresa)
            hoja.CreateRow(1).CreateCell(0).SetCellValue(titulo)
            hoja.CreateRow(2).CreateCell(0).SetCellValue(alcance)
            Dim encabezado As IRow = hoja.CreateRow(4)
            For Each columna As DataColumn In tabla.Columns
                encabezado.CreateCell(columna.Ordinal).SetCellValue(columna.ColumnName)
            Next
            Dim numero As Integer = 5
            For Each fila As DataRow In tabla.Rows
                Dim linea As IRow = hoja.CreateRow(numero)
                For Each columna As DataColumn In tabla.Columns
                    If esCifra(columna) AndAlso Not fila.IsNull(columna) Then
                        linea.CreateCell(columna.Ordinal).SetCellValue(Convert.ToDouble(fila(columna)))
                    Else
                        linea.CreateCell(columna.Ordinal).SetCellValue(texto(fila(columna)))
                    End If
                Next
                numero += 1
            Next
            Dim totales As IRow = hoja.CreateRow(numero)
            totales.CreateCell(0).SetCellValue("Total (" & tabla.Rows.Count & ")")
            For Each columna As DataColumn In tabla.Columns
                If esCifra(columna) Then totales.CreateCell(columna.Ordinal).SetCellValue(Convert.ToDouble(total(tabla, columna)))
            Next
            Using flujo As New FileStream(archivo, FileMode.Create, FileAccess.Write)
                libro.Write(flujo)
            End Using
        End Sub
    End Class
End Namespace
