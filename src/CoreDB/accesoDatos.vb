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
    End Module
End Namespace
