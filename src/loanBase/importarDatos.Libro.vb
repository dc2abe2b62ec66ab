Imports System.Globalization
Imports System.IO
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel
Imports CoreDB

Namespace Global.loanBase
    ''' <summary>
    ''' Imports the rows of a filled Excel template (Importar Datos) into the company's tables. The
    ''' first sheet's first row names the columns (as the template writes them; case, accents and
    ''' spaces do not count), each following row is one record. A row that cannot be stored is
    ''' skipped and named in the message shown when the import ends.
    ''' </summary>
    Partial Public Class importarDatos
        ''' <summary>The chosen workbook (.xls or .xlsx).</summary>
        Public Property FileLocation As String
        ''' <summary>The date of the payments of a payroll import (Importar Nómina).</summary>
        Public Property laFechaDelCobro As Date = Date.Today
        ''' <summary>The loan engine the menu hands over; imported loans carry their installments, so it is not asked.</summary>
        Public Property oCreditCore As CoreBase.coreCredits

        Private ReadOnly oLoans As loanManager
        Private ReadOnly owner As TalteNo.frmPresTent
        Private ReadOnly nombreEmpresa As String

        Public Sub New(ByVal oLoans As loanManager, ByVal owner As TalteNo.frmPresTent, ByVal nombreEmpresa As String)
            Me.oLoans = oLoans
            Me.owner = owner
            Me.nombreEmpresa = nombreEmpresa
        End Sub

#Region "Columns of the templates"
        Public Shared ReadOnly colEmpleados As String() = {"Nombres", "Apellidos", "Cargo", "Sucursal", "Email", "Teléfono", "Celular", "Tipo de Identificación", "Identificación"}
        Public Shared ReadOnly colClientes As String() = {"Nombres", "Apellidos", "Identificación", "Fecha de Nacimiento", "Teléfono", "Dirección"}
        Public Shared ReadOnly colPrestamos As String() = {"Préstamo", "Cliente", "Fecha", "Monto", "Interés", "Cuotas", "Frecuencia"}
        Public Shared ReadOnly colPrestamoCompleto As String() = {"Préstamo", "Cliente", "Fecha", "Monto", "Interés", "Frecuencia", "Número", "Vencimiento", "Cuota", "Capital", "Fecha Saldada", "Recibo"}
        Public Shared ReadOnly colCuotas As String() = {"Préstamo", "Número", "Vencimiento", "Cuota", "Capital", "Fecha Saldada", "Recibo"}
        Public Shared ReadOnly colMoras As String() = {"Préstamo", "Cuota", "Fecha", "Monto"}
        Public Shared ReadOnly colCostos As String() = {"Préstamo", "Número", "Tipo de Costo", "Fecha", "Costo"}
        Public Shared ReadOnly colSeguros As String() = {"Préstamo", "Número", "Fecha", "Monto"}
        Public Shared ReadOnly colPagos As String() = {"Préstamo", "Fecha", "Monto", "Recibo"}
        Public Shared ReadOnly colNomina As String() = {"Identificación", "Monto", "Recibo"}
        Public Shared ReadOnly colPagosDesglose As String() = {"Préstamo", "Tipo", "Número", "Fecha", "Monto", "Recibo"}
        Public Shared ReadOnly colCuentasAportes As String() = {"Cuenta", "Cliente", "Fecha"}
        Public Shared ReadOnly colTransaccionesAportes As String() = {"Cuenta", "Fecha", "Monto", "Recibo"}
        Public Shared ReadOnly colGarantias As String() = {"Cliente", "Artículo", "Descripción", "Marca", "Modelo", "Serie", "Tipo", "Cantidad", "Valor Unidad", "Condición"}

        ''' <summary>An empty template: an .xls workbook whose one sheet has the columns as its heading row.</summary>
        Public Shared Function plantilla(ByVal hoja As String, ByVal columnas As String()) As Byte()
            Dim libro As New HSSFWorkbook
            Dim encabezado As IRow = libro.CreateSheet(hoja).CreateRow(0)
            For i As Integer = 0 To columnas.Length - 1
                encabezado.CreateCell(i).SetCellValue(columnas(i))
            Next
            Using flujo As New MemoryStream
                libro.Write(flujo)
                Return flujo.ToArray
            End Using
        End Function
#End Region

#Region "Reading the sheet"
        ''' <summary>A column heading or a name as compared: without accents, spaces or case.</summary>
        Private Shared Function clave(ByVal texto As String) As String
            Dim letras = texto.Normalize(Text.NormalizationForm.FormD).Where(Function(c) CharUnicodeInfo.GetUnicodeCategory(c) <> UnicodeCategory.NonSpacingMark AndAlso Not Char.IsWhiteSpace(c) AndAlso c <> "_"c)
            Return New String(letras.ToArray).ToLowerInvariant
        End Function

        ''' <summary>One row of the sheet: its number as Excel shows it and its cells by column.</summary>
        Protected Class fila
            Public posicion As Integer
            Public celdas As New Dictionary(Of String, ICell)

            Private Function celda(ByVal columna As String) As ICell
                Dim c As ICell = Nothing
                celdas.TryGetValue(clave(columna), c)
                Return c
            End Function

            Private Shared Function tipo(ByVal c As ICell) As CellType
                Return If(c.CellType = CellType.Formula, c.CachedFormulaResultType, c.CellType)
            End Function

            ''' <summary>The cell's text; Nothing when blank. A required blank cell is an error.</summary>
            Public Function texto(ByVal columna As String, Optional ByVal requerido As Boolean = False) As String
                Dim c As ICell = celda(columna)
                Dim valor As String = Nothing
                If c IsNot Nothing Then
                    Select Case tipo(c)
                        Case CellType.String : valor = c.StringCellValue.Trim
                        Case CellType.Numeric : valor = If(DateUtil.IsCellDateFormatted(c), c.DateCellValue.Value.ToString("d"), c.NumericCellValue.ToString(CultureInfo.InvariantCulture))
                        Case CellType.Boolean : valor = If(c.BooleanCellValue, "Sí", "No")
                    End Select
                End If
                If String.IsNullOrEmpty(valor) Then
                    If requerido Then Throw New Exception("falta " & columna & ".")
                    Return Nothing
                End If
                Return valor
            End Function

            ''' <summary>The cell's number; the default when blank (Nothing: required).</summary>
            Public Function numero(ByVal columna As String, Optional ByVal defecto As Decimal? = Nothing) As Decimal
                Dim c As ICell = celda(columna)
                If c IsNot Nothing AndAlso tipo(c) = CellType.Numeric Then Return CDec(c.NumericCellValue)
                Dim valor As String = texto(columna, Not defecto.HasValue)
                If valor Is Nothing Then Return defecto.Value
                Dim resultado As Decimal
                If Decimal.TryParse(valor, NumberStyles.Number Or NumberStyles.AllowCurrencySymbol, CultureInfo.CurrentCulture, resultado) OrElse
                   Decimal.TryParse(valor, NumberStyles.Number, CultureInfo.InvariantCulture, resultado) Then Return resultado
                Throw New Exception(columna & " """ & valor & """ no es un número.")
            End Function

            ''' <summary>The cell's date; Nothing when blank and not required.</summary>
            Public Function fecha(ByVal columna As String, Optional ByVal requerido As Boolean = True) As Date?
                Dim c As ICell = celda(columna)
                If c IsNot Nothing AndAlso tipo(c) = CellType.Numeric Then Return DateUtil.GetJavaDate(c.NumericCellValue)
                Dim valor As String = texto(columna, requerido)
                If valor Is Nothing Then Return Nothing
                Dim resultado As Date
                If Date.TryParse(valor, CultureInfo.CurrentCulture, DateTimeStyles.None, resultado) OrElse
                   Date.TryParseExact(valor, {"yyyy-MM-dd", "d/M/yyyy", "dd/MM/yyyy"}, CultureInfo.InvariantCulture, DateTimeStyles.None, resultado) Then Return resultado
                Throw New Exception(columna & " """ & valor & """ no es una fecha.")
            End Function

            ''' <summary>The cell as a value of the enumeration, by its number or its name; the default when blank.</summary>
            Public Function enumerado(Of T As Structure)(ByVal columna As String, ByVal defecto As T) As T
                Dim valor As String = texto(columna)
                If valor Is Nothing Then Return defecto
                Dim entero As Integer
                If Integer.TryParse(valor, entero) AndAlso [Enum].IsDefined(GetType(T), entero) Then Return CType([Enum].ToObject(GetType(T), entero), T)
                For Each nombre As String In [Enum].GetNames(GetType(T))
                    If clave(nombre) = clave(valor) Then Return CType([Enum].Parse(GetType(T), nombre), T)
                Next
                Throw New Exception(columna & " """ & valor & """ no es válido.")
            End Function
        End Class

        ''' <summary>The filled rows of the workbook's first sheet.</summary>
        Private Function leerFilas() As List(Of fila)
            Dim filas As New List(Of fila)
            Using flujo As New FileStream(FileLocation, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Dim hoja As ISheet = WorkbookFactory.Create(flujo).GetSheetAt(0)
                Dim encabezado As IRow = hoja.GetRow(hoja.FirstRowNum)
                If encabezado Is Nothing Then Return filas
                Dim columnas As New Dictionary(Of Integer, String)
                For Each c As ICell In encabezado.Cells
                    If c.CellType = CellType.String AndAlso c.StringCellValue.Trim <> "" Then columnas(c.ColumnIndex) = clave(c.StringCellValue)
                Next
                For r As Integer = hoja.FirstRowNum + 1 To hoja.LastRowNum
                    Dim linea As IRow = hoja.GetRow(r)
                    If linea Is Nothing Then Continue For
                    Dim f As New fila With {.posicion = r + 1}
                    For Each c As ICell In linea.Cells
                        If columnas.ContainsKey(c.ColumnIndex) AndAlso c.CellType <> CellType.Blank Then f.celdas(columnas(c.ColumnIndex)) = c
                    Next
                    If f.celdas.Count > 0 Then filas.Add(f)
                Next
            End Using
            Return filas
        End Function

        ''' <summary>
        ''' Reads the sheet and stores it record by record: each row, or each group of rows with the
        ''' same key. A record that fails is named with its row and the reason; one that is stored
        ''' may add a note. The outcome is shown when all are done.
        ''' </summary>
        Private Sub importar(ByVal titulo As String, ByVal guardar As Func(Of List(Of fila), String), Optional ByVal grupo As Func(Of fila, String) = Nothing)
            Try
                Dim registros As New List(Of List(Of fila))
                For Each f As fila In leerFilas()
                    Dim previo As List(Of fila) = Nothing
                    If grupo IsNot Nothing Then
                        Dim llave As String = If(grupo(f), "")
                        previo = registros.FirstOrDefault(Function(g) llave <> "" AndAlso grupo(g(0)) = llave)
                    End If
                    If previo Is Nothing Then registros.Add(New List(Of fila) From {f}) Else previo.Add(f)
                Next
                Dim importados As Integer = 0
                Dim notas As New List(Of String)
                For Each registro As List(Of fila) In registros
                    Try
                        Dim nota As String = guardar(registro)
                        importados += 1
                        If nota IsNot Nothing Then notas.Add("Fila " & registro(0).posicion & ": " & nota)
                    Catch ex As Exception
                        notas.Add("Fila " & registro(0).posicion & ": " & ex.Message)
                    End Try
                Next
                informar(titulo & ": " & importados & " de " & registros.Count & " importados." & If(notas.Count = 0, "", vbCrLf & vbCrLf & String.Join(vbCrLf, notas)))
            Catch ex As Exception
                Debug.debugg.debugLog(ex, False, FileLocation)
                informar("No se pudo importar " & FileLocation & ": " & ex.Message)
            End Try
        End Sub

        ''' <summary>Shows the outcome on the main window's thread (the import runs on its own).</summary>
        Private Sub informar(ByVal mensaje As String)
            If owner IsNot Nothing AndAlso owner.IsHandleCreated AndAlso owner.InvokeRequired Then
                owner.Invoke(Sub() Debug.debugg.handleMessage(mensaje))
            Else
                Debug.debugg.handleMessage(mensaje)
            End If
        End Sub
#End Region
    End Class
End Namespace
