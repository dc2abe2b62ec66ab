Namespace Global.CoreBase
    ''' <summary>The data server's address, port, user and password of the company configuration.</summary>
    Partial Public Class frmCompDBCred
        Friend WithEvents txtServidor As New TextBox
        Friend WithEvents txtPuerto As New TextBox
        Friend WithEvents txtUsuario As New TextBox
        Friend WithEvents txtClave As New TextBox
        Friend WithEvents cmdAceptar As New Button
        ''' <summary>
        ''' Kept from the caller, and accepting writes the edited values back into its oConfig.
        ''' </summary>
        Private ReadOnly oDataBase As CoreDB.DataBase

        Public Sub New(ByVal oDataBase As CoreDB.DataBase)
            Me.oDataBase = oDataBase
            Text = "Credenciales de la base de datos"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(320, 160)
            ' The two arrays are read in parallel: row i pairs nombres(i) with campos(i), 28
            ' pixels apart, so the Clave box sits at top 12 + 3 × 28 = 96, with its label 3 pixels
            ' lower at 99.
            Dim campos As TextBox() = {txtServidor, txtPuerto, txtUsuario, txtClave}
            Dim nombres As String() = {"Servidor:", "Puerto:", "Usuario:", "Clave:"}
            For i As Integer = 0 To campos.Length - 1
                Controls.Add(New Label With {.Text = nombres(i), .Left = 12, .Top = 15 + i * 28, .Width = 80})
                campos(i).SetBounds(96, 12 + i * 28, 212, 22)
            Next
            txtClave.PasswordChar = "*"c
            txtServidor.Text = oDataBase.oConfig.hostingServer
            txtPuerto.Text = oDataBase.oConfig.puertoDB.ToString
            txtUsuario.Text = oDataBase.oConfig.usuarioDB
            txtClave.Text = oDataBase.oConfig.claveDB
            cmdAceptar.SetBounds(233, 126, 75, 26)
            cmdAceptar.Text = "Aceptar"
            Controls.AddRange(campos)
            Controls.Add(cmdAceptar)
            ' Pressing Enter in any box runs cmdAceptar_Click.
            AcceptButton = cmdAceptar
        End Sub

        Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
            Dim puerto As Integer
            ' A port that is not a whole number, such as "54a", shows a message and leaves the
            ' dialog open with oConfig unchanged.
            If Not Integer.TryParse(txtPuerto.Text, puerto) Then
                Debug.debugg.handleMessage("El puerto debe ser un número.")
                Return
            End If
            ' Server and user are trimmed, but the password is stored exactly as typed, spaces
            ' included.
            oDataBase.oConfig.hostingServer = txtServidor.Text.Trim
            oDataBase.oConfig.puertoDB = puerto
            oDataBase.oConfig.usuarioDB = txtUsuario.Text.Trim
            oDataBase.oConfig.claveDB = txtClave.Text
            ' Runs only after all four settings are in oConfig; it replaces the connection string
            ' that accesoDatos uses with oDataBase.curConection.
            CoreDB.accesoDatos.cadenaDeConexion = oDataBase.curConection
            Close()
        End Sub
    End Class
End Namespace
