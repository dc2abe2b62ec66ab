Imports System.Net

Namespace Global.CoreBase
    ''' <summary>
    ''' Technical support: the window where the user writes a support request (sent, with the
    ''' company and installation, to the maker's services at curConf.servidorDeServicios), and the
    ''' checks of the installation's support and data-hosting time left.
    ''' </summary>
    Partial Public Class frmAsistencia
        ''' <summary>Whether the installation has support time left (set by checkSupport).</summary>
        Public clienteAlDia As Boolean
        Friend WithEvents txtPeticion As New TextBox
        Friend WithEvents cmdEnviar As New Button
        Private ReadOnly oLoans As loanBase.loanManager
        Private ReadOnly nombreEmpresa As String

        Public Sub New(ByVal oLoans As loanBase.loanManager, ByVal nombreEmpresa As String, Optional ByVal registro As String = "")
            Me.oLoans = oLoans
            Me.nombreEmpresa = nombreEmpresa
            Text = "Asistencia - " & nombreEmpresa
            ClientSize = New Size(420, 260)
            Controls.Add(New Label With {.Text = "Describa lo que necesita:", .Left = 12, .Top = 12, .Width = 396})
            txtPeticion.Multiline = True
            txtPeticion.ScrollBars = ScrollBars.Vertical
            txtPeticion.SetBounds(12, 34, 396, 180)
            txtPeticion.Text = registro.Trim
            cmdEnviar.SetBounds(333, 224, 75, 26)
            cmdEnviar.Text = "Enviar"
            Controls.AddRange(New Control() {txtPeticion, cmdEnviar})
        End Sub

        Private Shared ReadOnly Property instalacion As String
            Get
                Return New Config.curConf().InstalacionID
            End Get
        End Property

        Private Shared Function servicio(ByVal ruta As String) As String
            Return New WebClient().DownloadString(Config.curConf.servidorDeServicios & ruta).Trim
        End Function

        ''' <summary>Asks how many days of support the installation has left.</summary>
        Public Sub checkSupport()
            clienteAlDia = CInt(servicio("soporte/" & instalacion)) > 0
        End Sub

        ''' <summary>
        ''' For hosted data, once the hosting time is over: the user may activate hosting again
        ''' (activarHospedaje), otherwise the program ends (terminate). Data on its own server has
        ''' no hosting to end.
        ''' </summary>
        Public Sub checkHosting()
            If Config.curConf.isCurDataBaseLocal Then Return
            If CInt(servicio("hospedaje/" & instalacion)) > 0 Then Return
            If MsgBox("El servicio de hospedaje de datos ha expirado.  ¿Desea activarlo ahora?", MsgBoxStyle.YesNo, "Hospedaje") = MsgBoxResult.Yes Then
                RaiseEvent activarHospedaje()
            Else
                RaiseEvent terminate()
            End If
        End Sub

        Private Sub cmdEnviar_Click(sender As Object, e As EventArgs) Handles cmdEnviar.Click
            Try
                Dim numero As String = New WebClient().UploadString(Config.curConf.servidorDeServicios & "soporte/peticiones",
                                                                    "Empresa: " & nombreEmpresa & vbLf & "Instalación: " & instalacion & vbLf & txtPeticion.Text)
                Debug.debugg.handleMessage("Su petición de soporte número " & numero & " ha sido enviada.")
                Close()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub
    End Class
End Namespace
