Imports System.Net.Mail

Namespace Global.CoreDB
    ''' <summary>Recovery of forgotten credentials: they go by e-mail through curConf.servidorSMTP.</summary>
    Partial Public Class DataBase
        Public Property presTentDBConnect As Data.SqlClient.SqlConnection

        ''' <summary>The maintenance database's connection string, in the form SqlConnection also reads.</summary>
        Public Function retrievePresTentConString() As String
            Return String.Format("Server={0};Database=postgres;User ID={1};Password={2}", servidorDe(oConfig), oConfig.usuarioDB, oConfig.claveDB)
        End Function

        ''' <summary>Sends a user's password to the e-mail recorded for that user.</summary>
        Public Sub recuperarClave(ByVal usuario As String)
            enviarCredenciales(accesoDatos.llenar(New DataTable, "SELECT Usuario, Clave, Email FROM credenciales WHERE Usuario = @p0 AND Email IS NOT NULL", usuario),
                               "No existe un usuario " & usuario & " con un correo para recuperar su clave.")
        End Sub

        ''' <summary>Sends every user and password recorded with an e-mail to that e-mail.</summary>
        Public Sub recuperarCredenciales(ByVal email As String)
            enviarCredenciales(accesoDatos.llenar(New DataTable, "SELECT Usuario, Clave, Email FROM credenciales WHERE lower(Email) = lower(@p0)", email),
                               "No existen credenciales registradas con el correo " & email & ".")
        End Sub

        Private Sub enviarCredenciales(ByVal credenciales As DataTable, ByVal sinCredenciales As String)
            If credenciales.Rows.Count = 0 Then Throw New Exception(sinCredenciales)
            Using cliente As New SmtpClient(Config.curConf.servidorSMTP, Config.curConf.puertoSMTP)
                For Each fila As DataRow In credenciales.Rows
                    cliente.Send(New MailMessage(Config.curConf.remitenteSMTP, CStr(fila("Email")), Application.ProductName & ": recuperación de credenciales",
                                                 "Usuario: " & CStr(fila("Usuario")) & vbCrLf & "Clave: " & CStr(fila("Clave"))))
                Next
            End Using
            Debug.debugg.handleMessage("Las credenciales han sido enviadas a su correo.")
        End Sub
    End Class
End Namespace
