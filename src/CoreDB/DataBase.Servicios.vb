Imports System.Net

Namespace Global.CoreDB
    ''' <summary>
    ''' The installation before the maker's services (curConf.servidorDeServicios): registration of
    ''' the company, and the activation of the licence and of each paid service. An activation sends
    ''' the registration code the user gave and the installation; the service's answer comes back
    ''' through regMessage. The plan itself only arrives with the installation row (oConfig.loadItems),
    ''' so no answer accredits anything here.
    ''' </summary>
    Partial Public Class DataBase
        Private Function enviarAServicios(ByVal ruta As String, ByVal texto As String) As String
            Using cliente As New WebClient With {.Encoding = Text.Encoding.UTF8}
                Return cliente.UploadString(Config.curConf.servidorDeServicios & ruta, texto)
            End Using
        End Function

        ''' <summary>Sends an activation request; the service's answer, or its refusal, goes to regMessage.</summary>
        Private Sub activar(ByVal servicio As String, ByVal descripcion As String, ByVal codigo As String)
            Try
                Dim respuesta As String = enviarAServicios("licencias/" & servicio, "Licencia: " & codigo & vbLf & "Instalación: " & oConfig.InstalacionID & vbLf & "Servicio: " & descripcion)
                RaiseEvent regMessage(respuesta, False)
            Catch ex As WebException When TypeOf ex.Response Is HttpWebResponse
                RaiseEvent regMessage("La activación de " & descripcion & " no fue aceptada.", False)
            End Try
        End Sub

        Public Sub proActivation(ByVal clave As String, ByVal codigo As String)
            activar("activar", "la licencia", codigo)
        End Sub

        Public Sub proActivationSoporte(ByVal clave As String, ByVal codigo As String)
            activar("soporte", "soporte técnico", codigo)
        End Sub

        Public Sub proActivationHospedaje(ByVal clave As String, ByVal codigo As String)
            activar("hospedaje", "hospedaje de datos", codigo)
        End Sub

        Public Sub proActivationMovil(ByVal clave As String, ByVal codigo As String)
            activar("movil", "equipo remoto", codigo)
        End Sub

        Public Sub proActivationRespaldos(ByVal clave As String, ByVal codigo As String)
            activar("respaldos", "respaldos remotos", codigo)
        End Sub

        Public Sub activationAPI(ByVal clave As String, ByVal codigo As String)
            activar("api", "Web API", codigo)
        End Sub

        Public Sub activationExtensionCapacidad(ByVal clave As String, ByVal codigo As String)
            activar("capacidad", "extensión de capacidad", codigo)
        End Sub

        Public Sub activationSoporteEquipos(ByVal clave As String, ByVal codigo As String)
            activar("soporte-equipos", "soporte de equipos", codigo)
        End Sub

        Public Sub activationSoporteWebAPI(ByVal clave As String, ByVal codigo As String)
            activar("soporte-api", "soporte API", codigo)
        End Sub

        ''' <summary>Whether the company can be named to the maker's services: it has an installation ID.</summary>
        Public Function authenticatable() As Boolean
            Return Not String.IsNullOrEmpty(oConfig.InstalacionID)
        End Function

        ''' <summary>The installation ID recorded when the company was created.</summary>
        Public Function retrieveInstalacionID() As Integer
            Return CInt(accesoDatos.escalar("SELECT InstalacionID FROM instalacion ORDER BY Fecha LIMIT 1"))
        End Function

        ''' <summary>Points the data access at the company again (after oDataBase was taken from the login).</summary>
        Public Sub reconnectRemoteServer()
            conectar()
        End Sub

        ''' <summary>Registers the installation, its company and contact e-mail with the maker.</summary>
        Public Function registrarEmpresa(ByVal email As String) As Boolean
            enviarAServicios("registro", "Instalación: " & oConfig.InstalacionID & vbLf & "Empresa: " & CStr(downloadParametro(coreTypes.Parametros.NombreDeEmpresa, "")) & vbLf &
                             "País: " & CStr(downloadParametro(coreTypes.Parametros.Pais, "")) & vbLf & "Email: " & email & vbLf & "Producto: " & Config.curConf.curPresTentType.ToString)
            Return True
        End Function

        ''' <summary>Wraps a value for the settings so that it is not kept as plain text (Base64).</summary>
        Public Function envolver(ByVal valor As String) As String
            Return Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(valor))
        End Function
    End Class
End Namespace
