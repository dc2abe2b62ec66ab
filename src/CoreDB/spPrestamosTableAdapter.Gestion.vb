Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spPrestamosTableAdapter
        ''' <summary>The loan columns stored in the prestamos table (all but the key).</summary>
        Private Shared Function columnasGuardadas(ByVal fila As prestamosDS.spPrestamosRow) As List(Of String)
            ' The names come in the table's column order, and Insert and Update build their SQL
            ' from them, so every DataTable column must also exist in prestamos.
            Return (From c As DataColumn In fila.Table.Columns Where c.ColumnName <> "PrestamoID" Select c.ColumnName).ToList
        End Function

        ''' <summary>Stores a new loan row.</summary>
        Public Function Insert(ByVal fila As prestamosDS.spPrestamosRow) As Integer
            Dim columnas As List(Of String) = columnasGuardadas(fila)
            ' Null columns are left out of the INSERT, so the table's own defaults fill them.
            columnas = (From c In columnas Where Not fila.IsNull(c)).ToList
            Dim valores As New List(Of Object) From {fila.PrestamoID}
            valores.AddRange(From c In columnas Select fila(c))
            ' PrestamoID is always @p0, and the kept columns take @p1 onward. With only Fecha and
            ' Moneda set, this gives INSERT INTO prestamos (PrestamoID, Fecha, Moneda) VALUES
            ' (@p0, @p1, @p2).
            Return accesoDatos.ejecutar("INSERT INTO prestamos (PrestamoID" & String.Concat(From c In columnas Select ", " & c) & ") VALUES (@p0" &
                                        String.Concat(From i In Enumerable.Range(1, columnas.Count) Select ", @p" & i) & ")", valores.ToArray)
        End Function

        ''' <summary>Writes a loan row (or every row of a loan table) back to the prestamos table.</summary>
        Public Function Update(ByVal datos As Object) As Integer
            ' Any other object makes DirectCast throw InvalidCastException, and Nothing makes Cast
            ' throw.
            Dim filas As IEnumerable(Of prestamosDS.spPrestamosRow) = If(TypeOf datos Is prestamosDS.spPrestamosRow, {DirectCast(datos, prestamosDS.spPrestamosRow)},
                                                                       DirectCast(datos, prestamosDS.spPrestamosDataTable).Cast(Of prestamosDS.spPrestamosRow))
            Dim cambiados As Integer = 0
            For Each fila As prestamosDS.spPrestamosRow In filas.ToList
                Dim columnas As List(Of String) = columnasGuardadas(fila)
                Dim valores As New List(Of Object) From {fila.PrestamoID}
                ' Unlike Insert, every column is written, and a null is passed as Nothing, which
                ' overwrites the stored value.
                valores.AddRange(From c In columnas Select If(fila.IsNull(c), Nothing, fila(c)))
                ' With columns Fecha and Moneda this gives UPDATE prestamos SET Fecha = @p1,
                ' Moneda = @p2 WHERE PrestamoID = @p0.
                cambiados += accesoDatos.ejecutar("UPDATE prestamos SET " & String.Join(", ", From i In Enumerable.Range(0, columnas.Count) Select columnas(i) & " = @p" & (i + 1)) &
                                                  " WHERE PrestamoID = @p0", valores.ToArray)
            Next
            ' This is the sum of what each row's statement returned.
            Return cambiados
        End Function

        ''' <summary>How many loans of the client are in one of the given stages.</summary>
        Public Function spPrestamosCountClienteIDEtapas(ByVal clienteID As Object, ByVal ParamArray etapas() As Object) As Integer
            ' The stages are converted to one Integer array bound as a single parameter, so any
            ' number of stages fits. An empty list matches nothing and gives 0.
            Return CInt(accesoDatos.escalar("SELECT count(*) FROM prestamos WHERE ClienteID = @p0 AND Etapa = ANY(@p1)", clienteID, (From e In etapas Select CInt(e)).ToArray))
        End Function

        ''' <summary>How many loans the client backs as co-debtor in one of the given stages.</summary>
        Public Function spPrestamosCountGaranteIDEtapas(ByVal garanteID As Object, ByVal ParamArray etapas() As Object) As Integer
            Return CInt(accesoDatos.escalar("SELECT count(*) FROM prestamos WHERE GaranteID = @p0 AND Etapa = ANY(@p1)", garanteID, (From e In etapas Select CInt(e)).ToArray))
        End Function

        Public Function spUpdatePrestamoTipo(ByVal tipoDePrestamoID As Object, ByVal prestamoID As String) As Integer
            Return accesoDatos.ejecutar("UPDATE prestamos SET TipoDePrestamo = @p0 WHERE PrestamoID = @p1", tipoDePrestamoID, prestamoID)
        End Function
    End Class
End Namespace
