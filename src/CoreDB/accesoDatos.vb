Imports Npgsql

Namespace Global.CoreDB
    ''' <summary>
    ''' Runs the program's SQL on the company database (PostgreSQL through Npgsql). Values always go
    ''' as parameters: @p0, @p1… in the SQL stand for the values in the order given.
    ''' </summary>
    Public Module accesoDatos
        ''' <summary>Connection string of the company database in use.</summary>
        Public cadenaDeConexion As String

        ''' <summary>The configured data server: hostingServer when set, otherwise this machine.</summary>
        Public Function servidorDe(ByVal configuracion As Config.curConf) As String
            Return If(String.IsNullOrEmpty(configuracion.hostingServer), "127.0.0.1", configuracion.hostingServer)
        End Function

        ''' <summary>Connection string for a database on the configured server.</summary>
        Public Function cadenaPara(ByVal configuracion As Config.curConf, ByVal baseDeDatos As String) As String
            Return String.Format("Server={0};Port={1};Database={2};User ID={3};Password={4}",
                                 servidorDe(configuracion), configuracion.puertoDB, baseDeDatos, configuracion.usuarioDB, configuracion.claveDB)
        End Function

        Private Function comando(ByVal cn As NpgsqlConnection, ByVal sql As String, ByVal valores() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, cn)
            For i As Integer = 0 To valores.Length - 1
                Dim valor As Object = valores(i)
                If TypeOf valor Is [Enum] Then valor = Convert.ToInt32(valor)
                cmd.Parameters.AddWithValue("p" & i, If(valor, DBNull.Value))
            Next
            Return cmd
        End Function

        Public Function llenar(Of T As DataTable)(ByVal tabla As T, ByVal sql As String, ByVal ParamArray valores() As Object) As T
            Using cn As New NpgsqlConnection(cadenaDeConexion), da As New NpgsqlDataAdapter(comando(cn, sql, valores))
                da.Fill(tabla)
            End Using
            Return tabla
        End Function

        Public Function escalar(ByVal sql As String, ByVal ParamArray valores() As Object) As Object
            Using cn As New NpgsqlConnection(cadenaDeConexion)
                cn.Open()
                Dim valor As Object = comando(cn, sql, valores).ExecuteScalar()
                Return If(TypeOf valor Is DBNull, Nothing, valor)
            End Using
        End Function

        Public Function ejecutar(ByVal sql As String, ByVal ParamArray valores() As Object) As Integer
            Using cn As New NpgsqlConnection(cadenaDeConexion)
                cn.Open()
                Return comando(cn, sql, valores).ExecuteNonQuery()
            End Using
        End Function
        ''' <summary>
        ''' Writes the changes of typed rows to a table, as a TableAdapter's Update does: added rows are
        ''' inserted, changed rows updated and deleted rows deleted, each found by the key columns.
        ''' </summary>
        Public Function guardarFilas(ByVal filas As IEnumerable(Of DataRow), ByVal tabla As String, ByVal ParamArray claves() As String) As Integer
            Dim cambiadas As Integer = 0
            For Each fila As DataRow In filas.ToList
                Dim columnas As List(Of DataColumn) = fila.Table.Columns.Cast(Of DataColumn).ToList
                Select Case fila.RowState
                    Case DataRowState.Added
                        columnas = columnas.Where(Function(c) Not fila.IsNull(c)).ToList
                        cambiadas += ejecutar("INSERT INTO " & tabla & " (" & String.Join(", ", columnas.Select(Function(c) c.ColumnName)) & ") VALUES (" &
                                              String.Join(", ", columnas.Select(Function(c, i) "@p" & i)) & ")", columnas.Select(Function(c) fila(c)).ToArray)
                    Case DataRowState.Modified
                        columnas = columnas.Where(Function(c) Not claves.Contains(c.ColumnName)).ToList
                        Dim valores As List(Of Object) = columnas.Select(Function(c) fila(c)).ToList
                        valores.AddRange(claves.Select(Function(k) fila(k, DataRowVersion.Original)))
                        cambiadas += ejecutar("UPDATE " & tabla & " SET " & String.Join(", ", columnas.Select(Function(c, i) c.ColumnName & " = @p" & i)) & " WHERE " &
                                              String.Join(" AND ", claves.Select(Function(k, i) k & " = @p" & (columnas.Count + i))), valores.ToArray)
                    Case DataRowState.Deleted
                        cambiadas += ejecutar("DELETE FROM " & tabla & " WHERE " & String.Join(" AND ", claves.Select(Function(k, i) k & " = @p" & i)),
                                              claves.Select(Function(k) fila(k, DataRowVersion.Original)).ToArray)
                    Case Else
                        Continue For
                End Select
                fila.AcceptChanges()
            Next
            Return cambiadas
        End Function
    End Module
End Namespace
