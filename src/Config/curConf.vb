Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports coreTypes

Namespace Global.Config
    ''' <summary>
    ''' The program's configuration. Shared members are the settings kept across runs; each one
    ''' reads and writes its value in the registry under HKEY_CURRENT_USER\Software\&lt;product&gt;,
    ''' or under its company folder once softwareRegRoot names one (Mono keeps the registry in
    ''' files under ~/.mono/registry). Instance members hold the signed-in session.
    ''' </summary>
    Public Class curConf
        Private Shared ReadOnly Property productKey As String
            Get
                Return "Software\" & Application.ProductName
            End Get
        End Property

        Private Shared ReadOnly Property regKey As String
            Get
                Dim raiz As String = softwareRegRoot
                Return If(String.IsNullOrEmpty(raiz), productKey, productKey & "\" & raiz)
            End Get
        End Property

        Private Shared Function leer(Of T)(ByVal nombre As String, ByVal predeterminado As T, Optional ByVal clave As String = Nothing) As T
            Using k As RegistryKey = Registry.CurrentUser.OpenSubKey(If(clave, regKey))
                Dim valor As Object = If(k Is Nothing, Nothing, k.GetValue(nombre))
                If valor Is Nothing Then Return predeterminado
                If GetType(T).IsEnum Then Return CType([Enum].Parse(GetType(T), CStr(valor)), T)
                Return CType(Convert.ChangeType(valor, GetType(T), CultureInfo.InvariantCulture), T)
            End Using
        End Function

        Private Shared Sub guardar(ByVal nombre As String, ByVal valor As Object, Optional ByVal clave As String = Nothing)
            Using k As RegistryKey = Registry.CurrentUser.CreateSubKey(If(clave, regKey))
                If valor Is Nothing Then
                    k.DeleteValue(nombre, False)
                Else
                    k.SetValue(nombre, Convert.ToString(valor, CultureInfo.InvariantCulture))
                End If
            End Using
        End Sub

        ''' <summary>The company folder the settings live in; kept at the product's own key.</summary>
        Public Shared Property softwareRegRoot As String
            Get
                Return leer("softwareRegRoot", "", productKey)
            End Get
            Set(value As String)
                guardar("softwareRegRoot", value, productKey)
            End Set
        End Property

        Public Shared Property assembliesOnInstallation As Boolean
            Get
                Return leer("assembliesOnInstallation", False)
            End Get
            Set(value As Boolean)
                guardar("assembliesOnInstallation", value)
            End Set
        End Property

        Public Shared Property autoCargarPrestamos As Boolean
            Get
                Return leer("autoCargarPrestamos", False)
            End Get
            Set(value As Boolean)
                guardar("autoCargarPrestamos", value)
            End Set
        End Property

        Public Shared Property autoSolicitudFormat As String
            Get
                Return leer("autoSolicitudFormat", "000000")
            End Get
            Set(value As String)
                guardar("autoSolicitudFormat", value)
            End Set
        End Property

        Public Shared Property catorcenasDelMes As Decimal
            Get
                Return leer("catorcenasDelMes", 2D)
            End Get
            Set(value As Decimal)
                guardar("catorcenasDelMes", value)
            End Set
        End Property

        Public Shared Property closedProcessIDs As String
            Get
                Return leer("closedProcessIDs", "")
            End Get
            Set(value As String)
                guardar("closedProcessIDs", value)
            End Set
        End Property

        Public Shared Property closePresTent As Boolean
            Get
                Return leer("closePresTent", False)
            End Get
            Set(value As Boolean)
                guardar("closePresTent", value)
            End Set
        End Property

        Public Shared Property closeUpdate As Boolean
            Get
                Return leer("closeUpdate", False)
            End Get
            Set(value As Boolean)
                guardar("closeUpdate", value)
            End Set
        End Property

        Public Shared Property costoEmbargo As Decimal
            Get
                Return leer("costoEmbargo", 0D)
            End Get
            Set(value As Decimal)
                guardar("costoEmbargo", value)
            End Set
        End Property

        Public Shared Property curConsumidor As String
            Get
                Return leer("curConsumidor", "Cliente")
            End Get
            Set(value As String)
                guardar("curConsumidor", value)
            End Set
        End Property

        Public Shared Property curConsumidores As String
            Get
                Return leer("curConsumidores", "Clientes")
            End Get
            Set(value As String)
                guardar("curConsumidores", value)
            End Set
        End Property

        Public Shared Property curPresTentType As presTentType
            Get
                Return leer("curPresTentType", presTentType.talteNo)
            End Get
            Set(value As presTentType)
                guardar("curPresTentType", value)
            End Set
        End Property

        Public Shared Property dateFormat As String
            Get
                Return leer("dateFormat", "dd/MM/yyyy")
            End Get
            Set(value As String)
                guardar("dateFormat", value)
            End Set
        End Property

        Public Shared Property defaultSearchTermIndex As Integer
            Get
                Return leer("defaultSearchTermIndex", 0)
            End Get
            Set(value As Integer)
                guardar("defaultSearchTermIndex", value)
            End Set
        End Property

        Public Shared Property demoInstalado As Boolean
            Get
                Return leer("demoInstalado", False)
            End Get
            Set(value As Boolean)
                guardar("demoInstalado", value)
            End Set
        End Property

        Public Shared Property demoSystem As Boolean
            Get
                Return leer("demoSystem", False)
            End Get
            Set(value As Boolean)
                guardar("demoSystem", value)
            End Set
        End Property

        Public Shared Property developingMachine As Boolean
            Get
                Return leer("developingMachine", False)
            End Get
            Set(value As Boolean)
                guardar("developingMachine", value)
            End Set
        End Property

        Public Shared Property displayMessages As Boolean
            Get
                Return leer("displayMessages", True)
            End Get
            Set(value As Boolean)
                guardar("displayMessages", value)
            End Set
        End Property

        Public Shared Property doingUpdate As Boolean
            Get
                Return leer("doingUpdate", False)
            End Get
            Set(value As Boolean)
                guardar("doingUpdate", value)
            End Set
        End Property

        Public Shared Property doUPdates As Boolean
            Get
                Return leer("doUPdates", False)
            End Get
            Set(value As Boolean)
                guardar("doUPdates", value)
            End Set
        End Property

        Public Shared Property ejecutarPresTent As Boolean
            Get
                Return leer("ejecutarPresTent", False)
            End Get
            Set(value As Boolean)
                guardar("ejecutarPresTent", value)
            End Set
        End Property

        Public Shared Property ejecutarPresTentTray As Boolean
            Get
                Return leer("ejecutarPresTentTray", False)
            End Get
            Set(value As Boolean)
                guardar("ejecutarPresTentTray", value)
            End Set
        End Property

        Public Shared Property encapsular As Boolean
            Get
                Return leer("encapsular", False)
            End Get
            Set(value As Boolean)
                guardar("encapsular", value)
            End Set
        End Property

        Public Shared Property encargadoEmail As String
            Get
                Return leer("encargadoEmail", "")
            End Get
            Set(value As String)
                guardar("encargadoEmail", value)
            End Set
        End Property

        Public Shared Property estaEncapsulado As Boolean
            Get
                Return leer("estaEncapsulado", False)
            End Get
            Set(value As Boolean)
                guardar("estaEncapsulado", value)
            End Set
        End Property

        Public Shared Property EvrifenParcheDir As String
            Get
                Return leer("EvrifenParcheDir", System.IO.Path.Combine(Application.StartupPath, "Parche"))
            End Get
            Set(value As String)
                guardar("EvrifenParcheDir", value)
            End Set
        End Property

        Public Shared Property fechaDeSaldoLarga As Boolean
            Get
                Return leer("fechaDeSaldoLarga", False)
            End Get
            Set(value As Boolean)
                guardar("fechaDeSaldoLarga", value)
            End Set
        End Property

        Public Shared Property fechaDeVencimientoLarga As Boolean
            Get
                Return leer("fechaDeVencimientoLarga", False)
            End Get
            Set(value As Boolean)
                guardar("fechaDeVencimientoLarga", value)
            End Set
        End Property

        Public Shared Property firstLoad As Boolean
            Get
                Return leer("firstLoad", True)
            End Get
            Set(value As Boolean)
                guardar("firstLoad", value)
            End Set
        End Property

        Public Shared Property fixCmd As Boolean
            Get
                Return leer("fixCmd", False)
            End Get
            Set(value As Boolean)
                guardar("fixCmd", value)
            End Set
        End Property

        Public Shared Property formSize As String
            Get
                Return leer("formSize", "")
            End Get
            Set(value As String)
                guardar("formSize", value)
            End Set
        End Property

        Public Shared Property foundNewVersion As Boolean
            Get
                Return leer("foundNewVersion", False)
            End Get
            Set(value As Boolean)
                guardar("foundNewVersion", value)
            End Set
        End Property

        Public Shared Property FrecuenciaDePagoIndex As Integer
            Get
                Return leer("FrecuenciaDePagoIndex", CInt(coreTypes.FrecuenciaDePagos.Mensual))
            End Get
            Set(value As Integer)
                guardar("FrecuenciaDePagoIndex", value)
            End Set
        End Property

        Public Shared Property IncurrimientoIndex As Integer
            Get
                Return leer("IncurrimientoIndex", CInt(coreTypes.Incurrimiento.AMORTIZADO))
            End Get
            Set(value As Integer)
                guardar("IncurrimientoIndex", value)
            End Set
        End Property

        Public Shared Property InstallationSystem As Boolean
            Get
                Return leer("InstallationSystem", False)
            End Get
            Set(value As Boolean)
                guardar("InstallationSystem", value)
            End Set
        End Property

        Public Shared Property installedDate As Date
            Get
                Return leer("installedDate", Date.MinValue)
            End Get
            Set(value As Date)
                guardar("installedDate", value)
            End Set
        End Property

        Public Shared Property isCurDataBaseLocal As Boolean
            Get
                Return leer("isCurDataBaseLocal", True)
            End Get
            Set(value As Boolean)
                guardar("isCurDataBaseLocal", value)
            End Set
        End Property

        Public Shared Property isServer As Boolean
            Get
                Return leer("isServer", False)
            End Get
            Set(value As Boolean)
                guardar("isServer", value)
            End Set
        End Property

        Public Shared Property listCuotaAbonado As Integer
            Get
                Return leer("listCuotaAbonado", 80)
            End Get
            Set(value As Integer)
                guardar("listCuotaAbonado", value)
            End Set
        End Property

        Public Shared Property listCuotaCobradoDisplayIndex As Integer
            Get
                Return leer("listCuotaCobradoDisplayIndex", 10)
            End Get
            Set(value As Integer)
                guardar("listCuotaCobradoDisplayIndex", value)
            End Set
        End Property

        Public Shared Property listCuotaDescuento As Integer
            Get
                Return leer("listCuotaDescuento", 80)
            End Get
            Set(value As Integer)
                guardar("listCuotaDescuento", value)
            End Set
        End Property

        Public Shared Property listCuotaDescuentoDisplayIndex As Integer
            Get
                Return leer("listCuotaDescuentoDisplayIndex", 11)
            End Get
            Set(value As Integer)
                guardar("listCuotaDescuentoDisplayIndex", value)
            End Set
        End Property

        Public Shared Property listCuotaIntereses As Integer
            Get
                Return leer("listCuotaIntereses", 80)
            End Get
            Set(value As Integer)
                guardar("listCuotaIntereses", value)
            End Set
        End Property

        Public Shared Property listCuotaInteresesDisplayIndex As Integer
            Get
                Return leer("listCuotaInteresesDisplayIndex", 13)
            End Get
            Set(value As Integer)
                guardar("listCuotaInteresesDisplayIndex", value)
            End Set
        End Property

        Public Shared Property listCuotaMonto As Integer
            Get
                Return leer("listCuotaMonto", 80)
            End Get
            Set(value As Integer)
                guardar("listCuotaMonto", value)
            End Set
        End Property

        Public Shared Property listCuotaMontoDisplayIndex As Integer
            Get
                Return leer("listCuotaMontoDisplayIndex", 5)
            End Get
            Set(value As Integer)
                guardar("listCuotaMontoDisplayIndex", value)
            End Set
        End Property

        Public Shared Property listCuotaMoras As Integer
            Get
                Return leer("listCuotaMoras", 80)
            End Get
            Set(value As Integer)
                guardar("listCuotaMoras", value)
            End Set
        End Property

        Public Shared Property listCuotaMorasDisplayIndex As Integer
            Get
                Return leer("listCuotaMorasDisplayIndex", 8)
            End Get
            Set(value As Integer)
                guardar("listCuotaMorasDisplayIndex", value)
            End Set
        End Property

        Public Shared Property listCuotaNumero As Integer
            Get
                Return leer("listCuotaNumero", 80)
            End Get
            Set(value As Integer)
                guardar("listCuotaNumero", value)
            End Set
        End Property

        Public Shared Property listCuotaNumeroDisplayIndex As Integer
            Get
                Return leer("listCuotaNumeroDisplayIndex", 4)
            End Get
            Set(value As Integer)
                guardar("listCuotaNumeroDisplayIndex", value)
            End Set
        End Property

        Public Shared Property listCuotaPrincipal As Integer
            Get
                Return leer("listCuotaPrincipal", 80)
            End Get
            Set(value As Integer)
                guardar("listCuotaPrincipal", value)
            End Set
        End Property

        Public Shared Property listCuotaPrincipalDisplayIndex As Integer
            Get
                Return leer("listCuotaPrincipalDisplayIndex", 12)
            End Get
            Set(value As Integer)
                guardar("listCuotaPrincipalDisplayIndex", value)
            End Set
        End Property

        Public Shared Property listCuotaSaldada As Integer
            Get
                Return leer("listCuotaSaldada", 80)
            End Get
            Set(value As Integer)
                guardar("listCuotaSaldada", value)
            End Set
        End Property

        Public Shared Property listCuotaSaldadaDisplayIndex As Integer
            Get
                Return leer("listCuotaSaldadaDisplayIndex", 7)
            End Get
            Set(value As Integer)
                guardar("listCuotaSaldadaDisplayIndex", value)
            End Set
        End Property

        Public Shared Property listCuotaSeguro As Integer
            Get
                Return leer("listCuotaSeguro", 80)
            End Get
            Set(value As Integer)
                guardar("listCuotaSeguro", value)
            End Set
        End Property

        Public Shared Property listCuotaSeguroDisplayIndex As Integer
            Get
                Return leer("listCuotaSeguroDisplayIndex", 14)
            End Get
            Set(value As Integer)
                guardar("listCuotaSeguroDisplayIndex", value)
            End Set
        End Property

        Public Shared Property listCuotaTotal As Integer
            Get
                Return leer("listCuotaTotal", 80)
            End Get
            Set(value As Integer)
                guardar("listCuotaTotal", value)
            End Set
        End Property

        Public Shared Property listCuotaTotalDisplayIndex As Integer
            Get
                Return leer("listCuotaTotalDisplayIndex", 15)
            End Get
            Set(value As Integer)
                guardar("listCuotaTotalDisplayIndex", value)
            End Set
        End Property

        Public Shared Property listCuotaVence As Integer
            Get
                Return leer("listCuotaVence", 80)
            End Get
            Set(value As Integer)
                guardar("listCuotaVence", value)
            End Set
        End Property

        Public Shared Property listCuotaVenceDisplayIndex As Integer
            Get
                Return leer("listCuotaVenceDisplayIndex", 6)
            End Get
            Set(value As Integer)
                guardar("listCuotaVenceDisplayIndex", value)
            End Set
        End Property

        Public Shared Property listRecibo As Integer
            Get
                Return leer("listRecibo", 80)
            End Get
            Set(value As Integer)
                guardar("listRecibo", value)
            End Set
        End Property

        Public Shared Property listReciboDisplayIndex As Integer
            Get
                Return leer("listReciboDisplayIndex", 9)
            End Get
            Set(value As Integer)
                guardar("listReciboDisplayIndex", value)
            End Set
        End Property

        Public Shared Property manCodeKey As Boolean
            Get
                Return leer("manCodeKey", False)
            End Get
            Set(value As Boolean)
                guardar("manCodeKey", value)
            End Set
        End Property

        Public Shared Property multiPlex As Boolean
            Get
                Return leer("multiPlex", False)
            End Get
            Set(value As Boolean)
                guardar("multiPlex", value)
            End Set
        End Property

        Public Shared Property needToReconnect As Boolean
            Get
                Return leer("needToReconnect", False)
            End Get
            Set(value As Boolean)
                guardar("needToReconnect", value)
            End Set
        End Property

        Public Shared Property ODeLiGrTries As Integer
            Get
                Return leer("ODeLiGrTries", 0)
            End Get
            Set(value As Integer)
                guardar("ODeLiGrTries", value)
            End Set
        End Property

        Public Shared Property ofertaCorriente As Integer
            Get
                Return leer("ofertaCorriente", 0)
            End Get
            Set(value As Integer)
                guardar("ofertaCorriente", value)
            End Set
        End Property

        Public Shared Property paqueteDeInicio As Integer
            Get
                Return leer("paqueteDeInicio", 0)
            End Get
            Set(value As Integer)
                guardar("paqueteDeInicio", value)
            End Set
        End Property

        Public Shared Property prepareOffice As Boolean
            Get
                Return leer("prepareOffice", False)
            End Get
            Set(value As Boolean)
                guardar("prepareOffice", value)
            End Set
        End Property

        Public Shared Property PresTentDir As String
            Get
                Return leer("PresTentDir", Application.StartupPath)
            End Get
            Set(value As String)
                guardar("PresTentDir", value)
            End Set
        End Property

        Public Shared Property presTentPos As String
            Get
                Return leer("presTentPos", "")
            End Get
            Set(value As String)
                guardar("presTentPos", value)
            End Set
        End Property

        Public Shared Property PresTentReg As String
            Get
                Return leer("PresTentReg", "")
            End Get
            Set(value As String)
                guardar("PresTentReg", value)
            End Set
        End Property

        Public Shared Property PresTentUpdateLoaded As Boolean
            Get
                Return leer("PresTentUpdateLoaded", False)
            End Get
            Set(value As Boolean)
                guardar("PresTentUpdateLoaded", value)
            End Set
        End Property

        Public Shared Property PresTentVersion As String
            Get
                Return leer("PresTentVersion", "")
            End Get
            Set(value As String)
                guardar("PresTentVersion", value)
            End Set
        End Property

        Public Shared Property presTentWindowsSize As Single
            Get
                Return leer("presTentWindowsSize", 8.25F)
            End Get
            Set(value As Single)
                guardar("presTentWindowsSize", value)
            End Set
        End Property

        Public Shared Property presterativaUP As Boolean
            Get
                Return leer("presterativaUP", False)
            End Get
            Set(value As Boolean)
                guardar("presterativaUP", value)
            End Set
        End Property

        Public Shared Property prestMax As String
            Get
                Return leer("prestMax", "")
            End Get
            Set(value As String)
                guardar("prestMax", value)
            End Set
        End Property

        Public Shared Property puertoSMTP As Integer
            Get
                Return leer("puertoSMTP", 25)
            End Get
            Set(value As Integer)
                guardar("puertoSMTP", value)
            End Set
        End Property

        Public Shared Property rCont As Boolean
            Get
                Return leer("rCont", False)
            End Get
            Set(value As Boolean)
                guardar("rCont", value)
            End Set
        End Property

        Public Shared Property remitenteSMTP As String
            Get
                Return leer("remitenteSMTP", "talteno@localhost")
            End Get
            Set(value As String)
                guardar("remitenteSMTP", value)
            End Set
        End Property

        Public Shared Property semanasDelMes As Decimal
            Get
                Return leer("semanasDelMes", 4D)
            End Get
            Set(value As Decimal)
                guardar("semanasDelMes", value)
            End Set
        End Property

        Public Shared Property serverSystemID As String
            Get
                Return leer("serverSystemID", "")
            End Get
            Set(value As String)
                guardar("serverSystemID", value)
            End Set
        End Property

        Public Shared Property servidorConfigurado As Boolean
            Get
                Return leer("servidorConfigurado", False)
            End Get
            Set(value As Boolean)
                guardar("servidorConfigurado", value)
            End Set
        End Property

        Public Shared Property servidorDeServicios As String
            Get
                Return leer("servidorDeServicios", "http://127.0.0.1:8765/")
            End Get
            Set(value As String)
                guardar("servidorDeServicios", value)
            End Set
        End Property

        ''' <summary>FTP server the patch is downloaded from.</summary>
        Public Shared Property servidorFTP As String
            Get
                Return leer("servidorFTP", "ftp://ftp.vendor.example/")
            End Get
            Set(value As String)
                guardar("servidorFTP", value)
            End Set
        End Property

        ''' <summary>Remote backup server (ftp://user:password@host:port/folder/); empty keeps backups on this PC only.</summary>
        Public Shared Property servidorRespaldosFTP As String
            Get
                Return leer("servidorRespaldosFTP", "")
            End Get
            Set(value As String)
                guardar("servidorRespaldosFTP", value)
            End Set
        End Property

        ''' <summary>FTP server the company's web page is published to and deleted from.</summary>
        Public Shared Property servidorFTPPaginas As String
            Get
                Return leer("servidorFTPPaginas", "ftp://ftp.files-host.example/")
            End Get
            Set(value As String)
                guardar("servidorFTPPaginas", value)
            End Set
        End Property

        Public Shared Property servidorSMTP As String
            Get
                Return leer("servidorSMTP", "127.0.0.1")
            End Get
            Set(value As String)
                guardar("servidorSMTP", value)
            End Set
        End Property

        Public Shared Property SQLServerRemoteLocation As String
            Get
                Return leer("SQLServerRemoteLocation", "")
            End Get
            Set(value As String)
                guardar("SQLServerRemoteLocation", value)
            End Set
        End Property

        Public Shared Property toResetPass As Boolean
            Get
                Return leer("toResetPass", False)
            End Get
            Set(value As Boolean)
                guardar("toResetPass", value)
            End Set
        End Property

        Public Shared Property transReg As Boolean
            Get
                Return leer("transReg", True)
            End Get
            Set(value As Boolean)
                guardar("transReg", value)
            End Set
        End Property

        Public Shared Property transRegToUser As Boolean
            Get
                Return leer("transRegToUser", True)
            End Get
            Set(value As Boolean)
                guardar("transRegToUser", value)
            End Set
        End Property

        Public Shared Property updatedInfo As Boolean
            Get
                Return leer("updatedInfo", False)
            End Get
            Set(value As Boolean)
                guardar("updatedInfo", value)
            End Set
        End Property

        Public Property InstalacionID As String
            Get
                Return leer("InstalacionID", CStr(Nothing))
            End Get
            Set(value As String)
                guardar("InstalacionID", value)
            End Set
        End Property

        Public Property dataBase As String
            Get
                Return leer("dataBase", "")
            End Get
            Set(value As String)
                guardar("dataBase", value)
            End Set
        End Property

        Public Property curLocalInstance As String
            Get
                Return leer("curLocalInstance", "")
            End Get
            Set(value As String)
                guardar("curLocalInstance", value)
            End Set
        End Property

        Public Property hostingServer As String
            Get
                Return leer("hostingServer", "")
            End Get
            Set(value As String)
                guardar("hostingServer", value)
            End Set
        End Property

        Public Property curPais As String
            Get
                Return leer("curPais", "")
            End Get
            Set(value As String)
                guardar("curPais", value)
            End Set
        End Property

        Public Property puertoDB As Integer
            Get
                Return leer("puertoDB", 5432)
            End Get
            Set(value As Integer)
                guardar("puertoDB", value)
            End Set
        End Property

        Public Property usuarioDB As String
            Get
                Return leer("usuarioDB", "postgres")
            End Get
            Set(value As String)
                guardar("usuarioDB", value)
            End Set
        End Property

        Public Property claveDB As String
            Get
                Return leer("claveDB", "")
            End Get
            Set(value As String)
                guardar("claveDB", value)
            End Set
        End Property

        Public curUsuario As String
        Public curEmpleadoCargo As RecursoRol
        Public curEmpleadoID As Integer
        Public curEmpleadoOficinaID As Integer
        Public curMoneda As String = CultureInfo.CurrentCulture.Name
        Public curMonedaNacional As String = CultureInfo.CurrentCulture.Name
        Public curSucursalPais As String
        Public decimalPlaces As Integer = 2
        Public calendarTopText As String = ""
        Public clasificacionDePrestamos As String = "Tipos De Préstamos"
        ''' <summary>Default disbursement: id, caption and whether the transaction box shows, joined by bars.</summary>
        Public defaultTipoDeDesembolso As String = "1|Efectivo|False"
        Public InteresPredeterminado As Decimal
        Public itemsArray As Object()
        Public respaldadoDate As Date
        Public selectedaDate As Boolean
        Public selectedDate As Date
        Public dbConnect As String
        Public curPresTentCon As String

        ''' <summary>Keeps the installation row's values, read by the plan control.</summary>
        Public Sub loadItems(ByVal items As Object(), ByVal key As String)
            itemsArray = items
        End Sub

        ''' <summary>True when the machine has too little free memory to run the program.</summary>
        Public Shared Function memoryWarning() As Boolean
            Return New Microsoft.VisualBasic.Devices.ComputerInfo().AvailablePhysicalMemory < 128UL * 1024 * 1024
        End Function

        ''' <summary>Copies the settings that classic VB SaveSetting kept into the current key.</summary>
        Public Shared Sub processTransReg()
            copiarValores(Registry.CurrentUser, "Software\VB and VBA Program Settings\" & Application.ProductName)
            transReg = True
        End Sub

        ''' <summary>Copies the settings kept for the whole machine into the user's key.</summary>
        Public Shared Sub processRegTransToUser()
            copiarValores(Registry.LocalMachine, productKey)
            transRegToUser = True
        End Sub

        Private Shared Sub copiarValores(ByVal origen As RegistryKey, ByVal ruta As String)
            Using k As RegistryKey = origen.OpenSubKey(ruta)
                If k Is Nothing Then Return
                For Each nombre As String In k.GetValueNames()
                    guardar(nombre, k.GetValue(nombre))
                Next
            End Using
        End Sub

        ''' <summary>Culture name of a country given by its name (in Spanish or English) or its ISO code.</summary>
        Public Shared Function getCultureInfo(ByVal pais As String) As String
            Dim encontrada As String = Nothing
            For Each cultura As CultureInfo In CultureInfo.GetCultures(CultureTypes.SpecificCultures)
                Dim region As New RegionInfo(cultura.Name)
                If mismoNombre(region.NativeName, pais) OrElse mismoNombre(region.EnglishName, pais) OrElse
                   String.Equals(region.TwoLetterISORegionName, pais, StringComparison.OrdinalIgnoreCase) OrElse
                   String.Equals(cultura.Name, pais, StringComparison.OrdinalIgnoreCase) Then
                    If cultura.TwoLetterISOLanguageName = "es" Then Return cultura.Name
                    If encontrada Is Nothing Then encontrada = cultura.Name
                End If
            Next
            Return If(encontrada, CultureInfo.CurrentCulture.Name)
        End Function

        ''' <summary>Whether two names are the same country, with or without accents ("Republica" is "República").</summary>
        Private Shared Function mismoNombre(ByVal nombre As String, ByVal otro As String) As Boolean
            Return CultureInfo.InvariantCulture.CompareInfo.Compare(nombre, otro, CompareOptions.IgnoreCase Or CompareOptions.IgnoreNonSpace) = 0
        End Function

        ''' <summary>The currency of a culture: 1 its symbol, 2 its ISO code, otherwise its name.</summary>
        Public Shared Function getMonedaFromCultureInfo(ByVal cultura As String, ByVal formato As Integer) As String
            Dim region As New RegionInfo(cultura)
            Select Case formato
                Case 1 : Return region.CurrencySymbol
                Case 2 : Return region.ISOCurrencySymbol
                Case Else : Return region.CurrencyNativeName
            End Select
        End Function

        Public Shared Function initialDecimalPlaces(ByVal pais As String) As Integer
            Return New CultureInfo(getCultureInfo(pais)).NumberFormat.CurrencyDecimalDigits
        End Function

        ''' <summary>An identifier as words: "Solicitud_Pendiente" and "enLegal" become "Solicitud Pendiente" and "en Legal".</summary>
        Public Shared Function toPhrase(ByVal nombre As String) As String
            Return Regex.Replace(nombre.Replace("_", " "), "(?<=[a-záéíóúñ])(?=[A-ZÁÉÍÓÚÑ])", " ")
        End Function

        ''' <summary>The digits of a text as a number; 0 when it has none.</summary>
        Public Shared Function toDigits(ByVal texto As String) As Integer
            Dim digitos As String = Regex.Replace(If(texto, ""), "[^0-9]", "")
            Return If(digitos = "", 0, CInt(digitos))
        End Function

        ''' <summary>
        ''' The amount a text shows, without currency symbol, percent sign or group separators.
        ''' redondear rounds it to decimalPlaces; without conSigno a minus sign is dropped.
        ''' </summary>
        Public Function toDecimal(ByVal texto As Object, Optional ByVal redondear As Boolean = True, Optional ByVal conSigno As Boolean = True) As Decimal
            Dim formato As NumberFormatInfo = CultureInfo.CurrentCulture.NumberFormat
            Dim limpio As String = Regex.Replace(Convert.ToString(texto), "[^0-9\-" & Regex.Escape(formato.NumberDecimalSeparator) & "]", "")
            Dim valor As Decimal = 0
            Decimal.TryParse(limpio, NumberStyles.Number, formato, valor)
            If Not conSigno Then valor = Math.Abs(valor)
            Return If(redondear, Math.Round(valor, decimalPlaces), valor)
        End Function

        Public Function smoothDecimals(ByVal valor As Decimal) As String
            Return valor.ToString("0.##########")
        End Function

        Public Function readDate(ByVal fecha As Date) As String
            Return fecha.ToString(dateFormat)
        End Function

        Public Function shortFecha(ByVal fecha As Date) As String
            Return fecha.ToShortDateString
        End Function

        ''' <summary>The day a period that includes fecha starts counting from: the date without its time.</summary>
        Public Shared Function startDate(ByVal fecha As Date) As Date
            Return fecha.Date
        End Function

        ''' <summary>The due date cuotas periods of the frequency after fecha.</summary>
        Public Shared Function proximaFechaDePago(ByVal frecuencia As Integer, ByVal fecha As Date, ByVal redondearMesesA30Dias As Boolean, ByVal cuotas As Integer) As Date
            Return sumarPeriodos(CType(frecuencia, coreTypes.FrecuenciaDePagos), startDate(fecha), cuotas, redondearMesesA30Dias)
        End Function

        ''' <summary>
        ''' fecha moved on n periods of a payment frequency; with redondearMesesA30Dias a month counts
        ''' as 30 days. Fortnights fall on the 15th and the month's last day.
        ''' </summary>
        Public Shared Function sumarPeriodos(ByVal frecuencia As coreTypes.FrecuenciaDePagos, ByVal fecha As Date, ByVal n As Integer, ByVal redondearMesesA30Dias As Boolean) As Date
            Dim meses = Function(m As Integer) If(redondearMesesA30Dias, fecha.AddDays(30 * m * n), fecha.AddMonths(m * n))
            Select Case frecuencia
                Case coreTypes.FrecuenciaDePagos.Diariamente : Return fecha.AddDays(n)
                Case coreTypes.FrecuenciaDePagos.CadaDosDias, coreTypes.FrecuenciaDePagos.Interdiario : Return fecha.AddDays(2 * n)
                Case coreTypes.FrecuenciaDePagos.Semanalmente, coreTypes.FrecuenciaDePagos.semanal : Return fecha.AddDays(7 * n)
                Case coreTypes.FrecuenciaDePagos.Catorcenal : Return fecha.AddDays(14 * n)
                Case coreTypes.FrecuenciaDePagos.Decenal : Return fecha.AddDays(10 * n)
                Case coreTypes.FrecuenciaDePagos.Quincenal, coreTypes.FrecuenciaDePagos.Quincenas
                    For i As Integer = 1 To n
                        Dim ultimo As Integer = Date.DaysInMonth(fecha.Year, fecha.Month)
                        fecha = If(fecha.Day < 15, New Date(fecha.Year, fecha.Month, 15), If(fecha.Day < ultimo, New Date(fecha.Year, fecha.Month, ultimo), New Date(fecha.Year, fecha.Month, 15).AddMonths(1)))
                    Next
                    Return fecha
                Case coreTypes.FrecuenciaDePagos.Bimensual : Return meses(2)
                Case coreTypes.FrecuenciaDePagos.Trimestrales : Return meses(3)
                Case coreTypes.FrecuenciaDePagos.Semestrales : Return meses(6)
                Case coreTypes.FrecuenciaDePagos.Anual : Return meses(12)
                Case Else : Return meses(1)
            End Select
        End Function
    End Class
End Namespace
