Imports System.Net

Namespace Global.CoreBase
    ''' <summary>
    ''' Registers a licence key: an administrator confirms with user and password, and the key goes
    ''' to the maker's licence service (curConf.servidorDeServicios). Only a key the service accepts
    ''' is kept in curConf.PresTentReg.
    ''' </summary>
    Partial Public Class frmLincense
        Friend WithEvents txtLicencia As New TextBox
        Friend WithEvents txtUsuario As New TextBox
        Friend WithEvents txtClave As New TextBox
        Friend WithEvents cmdActivar As New Button
        ''' <summary>
        ''' Used to authenticate the administrator and to read the installation ID that is sent with
        ''' the key.
        ''' </summary>
        Private ReadOnly oDataBase As CoreDB.DataBase
        ''' <summary>
        ''' This credentials object receives the typed user and password before authentication, and
        ''' is modified in place.
        ''' </summary>
        Private ReadOnly nueva As coreTypes.credentias

        Public Sub New(ByVal oDataBase As CoreDB.DataBase, ByVal nueva As coreTypes.credentias, ByVal vieja As coreTypes.credentias)
            Me.oDataBase = oDataBase
            Me.nueva = nueva
            Text = "Licencia"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(360, 130)
            ' Fields and captions are paired by index. Row i gets its label at top 15+28i and its
            ' box at 12+28i; for Clave (i = 2) that is 71 and 68.
            Dim campos As TextBox() = {txtLicencia, txtUsuario, txtClave}
            Dim nombres As String() = {"Licencia:", "Administrador:", "Clave:"}
            For i As Integer = 0 To campos.Length - 1
                Controls.Add(New Label With {.Text = nombres(i), .Left = 12, .Top = 15 + i * 28, .Width = 90})
                campos(i).SetBounds(106, 12 + i * 28, 242, 22)
            Next
            txtClave.PasswordChar = "*"c
            ' The box is prefilled with the key stored so far, so activating again resends that
            ' key unless it is edited.
            txtLicencia.Text = Config.curConf.PresTentReg
            cmdActivar.SetBounds(273, 98, 75, 26)
            cmdActivar.Text = "Activar"
            Controls.AddRange(campos)
            Controls.Add(cmdActivar)
        End Sub

        Private Sub cmdActivar_Click(sender As Object, e As EventArgs) Handles cmdActivar.Click
            Try
                nueva.usuario = txtUsuario.Text
                nueva.clave = txtClave.Text
                ' Anyone whose role is not Administrador stops here, before anything is sent.
                If oDataBase.authenticateMember(nueva).mRecursoRol <> coreTypes.RecursoRol.Administrador Then
                    Debug.debugg.handleMessage("Sólo un administrador puede activar la licencia.")
                    Return
                End If
                ' The body is two lines, the licence and then the installation ID, separated by a
                ' line feed. UploadString throws a WebException on an error status, which skips
                ' storing the key below.
                Call New WebClient().UploadString(Config.curConf.servidorDeServicios & "licencias/activar", "Licencia: " & txtLicencia.Text & vbLf & "Instalación: " & oDataBase.oConfig.InstalacionID)
                ' Reached only after the upload returns, so the dialog closes only on success.
                Config.curConf.PresTentReg = txtLicencia.Text
                Debug.debugg.handleMessage("La licencia ha sido activada.")
                Close()
            Catch ex As WebException
                Debug.debugg.handleMessage("La licencia no fue aceptada.")
            End Try
        End Sub
    End Class
End Namespace
