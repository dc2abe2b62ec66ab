Imports coreTypes
Imports Npgsql

Namespace Global.CoreDB
    ''' <summary>
    ''' The company database: its connection, creation and the sign-in checks. The server and the
    ''' database name come from oConfig (hostingServer, puertoDB, usuarioDB, claveDB, dataBase).
    ''' </summary>
    Partial Public Class DataBase
        ''' <summary>The key string the program hands in, kept as given.</summary>
        Private ReadOnly claveDeProducto As String
        Private datosDeEmpresa As Object()

        Public Property oConfig As Config.curConf

        Public Sub New(ByVal clave As String)
            claveDeProducto = clave
            oConfig = New Config.curConf
            conectar()
        End Sub

        ''' <summary>
        ''' configuracionGuardada tells whether the caller works with the company already configured
        ''' (True) or is about to configure one (False).
        ''' </summary>
        Public Sub New(ByVal clave As String, ByVal configuracionGuardada As Boolean)
            Me.New(clave)
            Me.configuracionGuardada = configuracionGuardada
        End Sub

        ''' <summary>A new connection that keeps the configuration of the previous one.</summary>
        Public Sub New(ByVal clave As String, ByVal serverSystemID As String, ByVal configuracion As Config.curConf)
            claveDeProducto = clave
            oConfig = configuracion
            conectar()
        End Sub

        ''' <summary>A connection over the connection strings of a signed-in session.</summary>
        Public Sub New(ByVal clave As String, ByVal dbConnect As String, ByVal presTentCon As String)
            Me.New(clave)
            If Not String.IsNullOrEmpty(dbConnect) Then accesoDatos.cadenaDeConexion = dbConnect
        End Sub

        Public ReadOnly configuracionGuardada As Boolean = True

        ''' <summary>Points the data access at the configured company, when there is one.</summary>
        Private Sub conectar()
            If Not String.IsNullOrEmpty(oConfig.dataBase) Then accesoDatos.cadenaDeConexion = cadenaPara(oConfig, oConfig.dataBase)
        End Sub

        ''' <summary>Connection string of the company database.</summary>
        Public ReadOnly Property curConection As String
            Get
                Return cadenaPara(oConfig, oConfig.dataBase)
            End Get
        End Property

        Public ReadOnly Property dbConnect As String
            Get
                Return curConection
            End Get
        End Property

        ''' <summary>Connection string of the server's maintenance database, where companies are created.</summary>
        Public ReadOnly Property curPresTentConection As String
            Get
                Return cadenaPara(oConfig, "postgres")
            End Get
        End Property

        Public ReadOnly Property oData As DataBase
            Get
                Return Me
            End Get
        End Property

        Public Function coreDataCopy() As coreData
            Return New coreData
        End Function

        Public Function retrieveDataBase() As String
            Return oConfig.dataBase
        End Function

        ''' <summary>
        ''' Keeps the data of the company that crearEmpresa creates: code, name, address, tax number,
        ''' manager's names, telephone, mobile, manager's role, e-mail, user, password, city, country,
        ''' province, identification type and its description, identification number, logo,
        ''' currency country, web page and whether the data is hosted.
        ''' </summary>
        Public Sub prepareDataBase(ByVal codigo As String, ByVal nombre As String, ByVal direccion As String, ByVal rnc As String,
                                   ByVal nombres As String, ByVal apellidos As String, ByVal telefono As String, ByVal celular As String,
                                   ByVal rol As RecursoRol, ByVal email As String, ByVal usuario As String, ByVal clave As String,
                                   ByVal ciudad As String, ByVal pais As String, ByVal provincia As String, ByVal tipoDeIdentificacion As String,
                                   ByVal descripcionDeIdentificacion As String, ByVal identificacion As String, ByVal logo As Object,
                                   ByVal paisDeMoneda As String, ByVal web As String, ByVal hospedado As Boolean)
            datosDeEmpresa = {codigo, nombre, direccion, rnc, nombres, apellidos, telefono, celular, rol, email, usuario, clave,
                              ciudad, pais, provincia, tipoDeIdentificacion, descripcionDeIdentificacion, identificacion, logo,
                              paisDeMoneda, web, hospedado}
        End Sub

        ''' <summary>
        ''' Creates the company prepared by prepareDataBase: a new database (replacing one of the same
        ''' name), its schema, its main office, the manager as employee and administrator credential,
        ''' and its parameters; then records it in the configuration.
        ''' </summary>
        Public Sub crearEmpresa()
            Dim d As Object() = datosDeEmpresa
            Try
                Dim nombreBase As String = (Application.ProductName & "_" & System.Text.RegularExpressions.Regex.Replace(CStr(d(0)), "[^A-Za-z0-9]", "")).ToLower
                RaiseEvent updateProgress(10)
                accesoDatos.cadenaDeConexion = curPresTentConection
                NpgsqlConnection.ClearAllPools()
                accesoDatos.ejecutar("DROP DATABASE IF EXISTS """ & nombreBase & """")
                accesoDatos.ejecutar("CREATE DATABASE """ & nombreBase & """ ENCODING 'UTF8'")
                RaiseEvent updateProgress(30)
                accesoDatos.cadenaDeConexion = cadenaPara(oConfig, nombreBase)
                accesoDatos.ejecutar(esquema)
                RaiseEvent updateProgress(60)
                Dim oficinaID As Integer = CInt(accesoDatos.escalar("INSERT INTO oficinas (Nombre, Direccion, Ciudad, Provincia, Pais, Telefono) VALUES (@p0, @p1, @p2, @p3, @p4, @p5) RETURNING OficinaID",
                                                                    "Principal", d(2), d(12), d(14), d(13), d(6)))
                Dim empleadoID As Integer = CInt(accesoDatos.escalar("INSERT INTO empleados (Nombres, Apellidos, Cargo, OficinaID, Email, Telefono, Celular, TipoDeIdentificacion, Identificacion) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8) RETURNING EmpleadoID",
                                                                     d(4), d(5), d(8), oficinaID, d(9), d(6), d(7), d(15), d(17)))
                accesoDatos.ejecutar("INSERT INTO credenciales (Usuario, Clave, EmpleadoID, Rol, Email) VALUES (@p0, @p1, @p2, @p3, @p4)", d(10), d(11), empleadoID, d(8), d(9))
                For Each tipo As String In {"Préstamo Personal", "Préstamo Comercial", "Préstamo Hipotecario", "Préstamo de Vehículo"}
                    accesoDatos.ejecutar("INSERT INTO tipos_de_prestamos (Nombre) VALUES (@p0)", tipo)
                Next
                accesoDatos.ejecutar("INSERT INTO formatos_de_id (Nombre, Descripcion) VALUES (@p0, @p1)", d(15), d(16))
                Dim instalacionID As Integer = New Random().Next(1001, Integer.MaxValue)
                accesoDatos.ejecutar("INSERT INTO instalacion (InstalacionID, Empresa) VALUES (@p0, @p1)", instalacionID, d(1))
                ' 4, 6 and 9 to 12 are the parameter numbers the login's company-data check reads:
                ' manager, product, company, e-mail, city and telephone.
                Dim valoresIniciales As New Dictionary(Of Integer, Object) From {
                    {Parametros.InstalacionID, instalacionID}, {Parametros.NombreDeEmpresa, d(1)}, {4, d(4)}, {6, Application.ProductName},
                    {9, d(1)}, {10, d(9)}, {11, d(12)}, {12, d(6)}, {Parametros.Pais, d(13)}, {Parametros.LaEmpresaEmail, d(9)},
                    {Parametros.MonedaNacional, d(19)}, {Parametros.Web, d(20)}, {Parametros.idEmpresa, d(3)}}
                For Each parametro As KeyValuePair(Of Integer, Object) In valoresIniciales
                    accesoDatos.ejecutar("INSERT INTO parametros (ParametroID, Valor) VALUES (@p0, @p1)", parametro.Key, Convert.ToString(parametro.Value))
                Next
                RaiseEvent updateProgress(90)
                oConfig.dataBase = nombreBase
                oConfig.InstalacionID = instalacionID.ToString
                ' The PC that creates the company is its installation system (main PC).
                Config.curConf.InstallationSystem = True
                oConfig.curPais = CStr(d(13))
                RaiseEvent updateProgress(100)
            Catch ex As Exception
                RaiseEvent OnNuevaEmpresaError()
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' The connection file (.ptkcfg) that lets another PC work with this company: one
        ''' "name=value" line per setting. Seen from another PC, a local server is this machine.
        ''' </summary>
        Public Function textoDeConfiguracion() As String
            Dim servidor As String = If(String.IsNullOrEmpty(oConfig.hostingServer), Net.Dns.GetHostName, oConfig.hostingServer)
            Return String.Join(vbCrLf, {"servidor=" & servidor, "puerto=" & oConfig.puertoDB, "baseDeDatos=" & oConfig.dataBase,
                                        "usuario=" & oConfig.usuarioDB, "clave=" & oConfig.claveDB, "instalacion=" & oConfig.InstalacionID})
        End Function

        ''' <summary>Takes the company connection from the text of a connection file.</summary>
        Public Sub cargarConfiguracion(ByVal texto As String)
            Dim valores As New Dictionary(Of String, String)
            For Each linea As String In texto.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim i As Integer = linea.IndexOf("="c)
                If i > 0 Then valores(linea.Substring(0, i).Trim) = linea.Substring(i + 1).Trim
            Next
            If Not valores.ContainsKey("baseDeDatos") OrElse Not valores.ContainsKey("instalacion") Then Throw New Exception("El archivo no es un archivo de conexión válido.")
            oConfig.hostingServer = valores("servidor")
            oConfig.puertoDB = CInt(valores("puerto"))
            oConfig.usuarioDB = valores("usuario")
            oConfig.claveDB = valores("clave")
            oConfig.dataBase = valores("baseDeDatos")
            oConfig.InstalacionID = valores("instalacion")
            oConfig.isCurDataBaseLocal = False
            conectar()
        End Sub

        ''' <summary>Saves the connection file where the user chooses.</summary>
        Public Sub exportarConfiguracion()
            Using dialogo As New SaveFileDialog With {.Title = "Exportar archivo de conexión", .DefaultExt = "ptkcfg",
                                                     .Filter = Application.ProductName & " Configuración de empresa|*.ptkcfg", .FileName = oConfig.dataBase & ".ptkcfg"}
                If dialogo.ShowDialog = DialogResult.OK Then IO.File.WriteAllText(dialogo.FileName, textoDeConfiguracion())
            End Using
        End Sub

        ''' <summary>The SQL that creates the company tables (the Esquema.sql resource).</summary>
        Friend Shared ReadOnly Property esquema As String
            Get
                Using lector As New IO.StreamReader(GetType(DataBase).Assembly.GetManifestResourceStream("TalteNo.Esquema.sql"))
                    Return lector.ReadToEnd
                End Using
            End Get
        End Property

        ''' <summary>The credential with its role and employee; the role is fail when user or password do not match.</summary>
        Public Function authenticateMember(ByVal credencial As credentias) As credentias
            Return credencialDe(credencial.usuario, credencial.clave)
        End Function

        Public Shared Function credencialDe(ByVal usuario As String, ByVal clave As String) As credentias
            Dim resultado As New credentias With {.usuario = usuario, .clave = clave, .mRecursoRol = RecursoRol.fail}
            Dim tabla As DataTable = accesoDatos.llenar(New DataTable, "SELECT EmpleadoID, Rol FROM credenciales WHERE Usuario = @p0 AND Clave = @p1", usuario, clave)
            If tabla.Rows.Count = 1 Then
                resultado.EmpleadoID = CInt(tabla.Rows(0)("EmpleadoID"))
                resultado.mRecursoRol = CType(CInt(tabla.Rows(0)("Rol")), RecursoRol)
            End If
            Return resultado
        End Function

        Public Function confirmarCredenciales(ByVal usuario As String, ByVal clave As String) As Boolean
            Return authenticateMember(New credentias With {.usuario = usuario, .clave = clave}).mRecursoRol <> RecursoRol.fail
        End Function

        ''' <summary>
        ''' The value of a company parameter, in the type of predeterminado. A parameter not stored
        ''' yet is stored with predeterminado. Until a company exists (a new PC) predeterminado serves.
        ''' </summary>
        Public Function downloadParametro(ByVal parametro As Parametros, ByVal predeterminado As Object) As Object
            If String.IsNullOrEmpty(oConfig.dataBase) Then Return predeterminado
            Return leerParametro(parametro, predeterminado)
        End Function

        Friend Shared Function leerParametro(ByVal parametro As Integer, ByVal predeterminado As Object) As Object
            Dim valor As Object = accesoDatos.escalar("SELECT Valor FROM parametros WHERE ParametroID = @p0", parametro)
            If valor Is Nothing Then
                guardarParametro(parametro, predeterminado)
                Return predeterminado
            End If
            If predeterminado Is Nothing OrElse TypeOf predeterminado Is String Then Return valor
            If TypeOf predeterminado Is [Enum] Then Return [Enum].ToObject(predeterminado.GetType(), CInt(valor))
            Return Convert.ChangeType(valor, predeterminado.GetType(), Globalization.CultureInfo.InvariantCulture)
        End Function

        Friend Shared Sub guardarParametro(ByVal parametro As Integer, ByVal valor As Object)
            accesoDatos.ejecutar("INSERT INTO parametros (ParametroID, Valor) VALUES (@p0, @p1) ON CONFLICT (ParametroID) DO UPDATE SET Valor = EXCLUDED.Valor", parametro,
                                 Convert.ToString(If(TypeOf valor Is [Enum], Convert.ToInt32(valor), valor), Globalization.CultureInfo.InvariantCulture))
        End Sub
    End Class
End Namespace
