Namespace Global.ProBase
    ''' <summary>
    ''' Changes the signed-in user's name and password: the current password confirms it. The new
    ''' user name is left in lblCurUser, which the main window reads back after the dialog.
    ''' </summary>
    Partial Public Class frmCambioCredentials
        Private ReadOnly oDataBase As CoreDB.DataBase
        Friend WithEvents txtClaveActual As New TextBox With {.PasswordChar = "*"c}
        Friend WithEvents txtNuevoUsuario As New TextBox
        Friend WithEvents txtNuevaClave As New TextBox With {.PasswordChar = "*"c}
        Friend WithEvents txtConfirmar As New TextBox With {.PasswordChar = "*"c}
        Friend WithEvents cmdCambiar As New Button With {.Text = "Cambiar"}
        Friend WithEvents cmdCancelar As New Button With {.Text = "Cancelar"}

        ''' <summary>
        ''' Lays out six label and control rows 30 pixels apart, so row 5 starts at 12 + 5 * 30 =
        ''' 162; the two name labels belong to the other part of the class and their text is not set
        ''' here.
        ''' </summary>
        Public Sub New(ByVal oDataBase As CoreDB.DataBase)
            Me.oDataBase = oDataBase
            Text = "Cambiar Credenciales"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(380, 250)
            Dim fila As Integer = 0
            For Each par In {Tuple.Create("Nombre:", CType(lblNombre, Control)), Tuple.Create("Usuario:", CType(lblCurUser, Control)),
                             Tuple.Create("Clave actual:", CType(txtClaveActual, Control)), Tuple.Create("Nuevo usuario:", CType(txtNuevoUsuario, Control)),
                             Tuple.Create("Nueva clave:", CType(txtNuevaClave, Control)), Tuple.Create("Confirmar clave:", CType(txtConfirmar, Control))}
                Controls.Add(New Label With {.Text = par.Item1, .Left = 12, .Top = 15 + fila * 30, .Width = 110})
                par.Item2.SetBounds(125, 12 + fila * 30, 240, 22)
                Controls.Add(par.Item2)
                fila += 1
            Next
            cmdCambiar.SetBounds(209, 214, 75, 26)
            cmdCancelar.SetBounds(290, 214, 75, 26)
            Controls.AddRange(New Control() {cmdCambiar, cmdCancelar})
            AcceptButton = cmdCambiar
            CancelButton = cmdCancelar
        End Sub

        ''' <summary>
        ''' Runs on Shown, so it copies whatever lblCurUser holds when the dialog first appears;
        ''' leaving that value unchanged keeps the user name.
        ''' </summary>
        Private Sub frmCambioCredentials_Shown(sender As Object, e As EventArgs) Handles Me.Shown
            If txtNuevoUsuario.Text = "" Then txtNuevoUsuario.Text = lblCurUser.Text
        End Sub

        Private Sub cmdCambiar_Click(sender As Object, e As EventArgs) Handles cmdCambiar.Click
            Try
                ' A blank or whitespace-only entry keeps the current user name.
                Dim nuevoUsuario As String = If(txtNuevoUsuario.Text.Trim = "", lblCurUser.Text, txtNuevoUsuario.Text.Trim)
                ' An empty new password is rejected the same way as a mismatch; the current
                ' password is not checked here but by the stored procedure.
                If txtNuevaClave.Text = "" OrElse txtNuevaClave.Text <> txtConfirmar.Text Then
                    Debug.debugg.handleMessage("La nueva clave y su confirmación no son iguales.")
                ElseIf New CoreDB.RecursosHDSTableAdapters.spCredentialTableAdapter().spCambiarCredenciales(lblCurUser.Text, txtClaveActual.Text, nuevoUsuario, txtNuevaClave.Text) = 0 Then
                    Debug.debugg.handleMessage("Las credenciales suministradas no permiten acceso.")
                Else
                    ' Written back before closing so the caller can read the new user name from
                    ' lblCurUser.
                    lblCurUser.Text = nuevoUsuario
                    Debug.debugg.handleMessage("Las credenciales han sido cambiadas satisfactoriamente.")
                    Close()
                End If
            Catch ex As Exception
                ' Any failure is logged and the dialog stays open.
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
            Close()
        End Sub

        ''' <summary>
        ''' Public wrapper so callers can release the form and its controls.
        ''' </summary>
        Public Sub destroy()
            Dispose()
        End Sub
    End Class
End Namespace
