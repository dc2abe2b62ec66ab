Imports System.Net

Namespace Global.CoreBase
    ''' <summary>
    ''' Activation dialog: the user gives the registration code (txtEndFolder) of the licence or
    ''' service bought for this installation. For a service the caller sends the code; for the
    ''' licence (Sistema › Activar Licencia) Activar first asks the maker's licence service, and
    ''' procesado keeps the service's answer code.
    ''' </summary>
    Partial Public Class frmActivar
        Public instalacionID As Integer
        ''' <summary>True once the user pressed Activar.</summary>
        Public procesoIniciado As Boolean
        ''' <summary>The licence service's answer code (HTTP status), 0 until it was asked.</summary>
        Public procesado As Integer
        Private ReadOnly esLicencia As Boolean
        Friend WithEvents lblInstalacion As New Label
        Friend WithEvents cmdActivar As New Button
        Friend WithEvents cmdCancelar As New Button

        ''' <summary>The licence activation.</summary>
        Public Sub New(ByVal datos As CoreDB.coreData)
            Me.New(True)
            esLicencia = True
            Text = "Activar Licencia"
        End Sub

        ''' <summary>The activation of a service.</summary>
        Public Sub New(ByVal servicio As Boolean)
            Text = "Activar Servicio"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(380, 110)
            lblInstalacion.SetBounds(12, 12, 356, 18)
            Controls.Add(New Label With {.Text = "Código de registración:", .Left = 12, .Top = 40, .Width = 140})
            txtEndFolder.SetBounds(156, 37, 212, 22)
            cmdActivar.SetBounds(212, 74, 75, 26)
            cmdActivar.Text = "Activar"
            cmdCancelar.SetBounds(293, 74, 75, 26)
            cmdCancelar.Text = "Cancelar"
            Controls.AddRange(New Control() {lblInstalacion, txtEndFolder, cmdActivar, cmdCancelar})
            AcceptButton = cmdActivar
            CancelButton = cmdCancelar
        End Sub

        Private Sub frmActivar_Shown(sender As Object, e As EventArgs) Handles Me.Shown
            lblInstalacion.Text = "Instalación: " & instalacionID
        End Sub

        Private Sub cmdActivar_Click(sender As Object, e As EventArgs) Handles cmdActivar.Click
            procesoIniciado = True
            If esLicencia Then
                Try
                    Using cliente As New WebClient With {.Encoding = System.Text.Encoding.UTF8}
                        cliente.UploadString(Config.curConf.servidorDeServicios & "licencias/activar", "Licencia: " & txtEndFolder.Text & vbLf & "Instalación: " & instalacionID)
                    End Using
                    procesado = HttpStatusCode.OK
                Catch ex As WebException When TypeOf ex.Response Is HttpWebResponse
                    procesado = DirectCast(ex.Response, HttpWebResponse).StatusCode
                    Debug.debugg.handleMessage("La licencia no fue aceptada.")
                Catch ex As Exception
                    Debug.debugg.debugLog(ex, True)
                End Try
            End If
            Close()
        End Sub

        Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
            Close()
        End Sub
    End Class
End Namespace
