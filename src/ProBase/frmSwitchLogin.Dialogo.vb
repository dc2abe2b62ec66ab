Imports coreTypes

Namespace Global.ProBase
    ''' <summary>
    ''' Signs another user in on the open window. A user and password that do not match leave
    ''' empleadoCargo at Cargo 250, which the caller treats as no change.
    ''' </summary>
    Partial Public Class frmSwitchLogin
        ''' <summary>
        ''' Starts as True, so closing the window from its title bar counts as cancelled.
        ''' </summary>
        Public operacionCancelada As Boolean = True
        ''' <summary>
        ''' Stays at 250 unless the credentials match. EmpleadoID then keeps its previous value, 0
        ''' on a new form.
        ''' </summary>
        Public empleadoCargo As Integer = 250
        Public EmpleadoID As Integer
        Friend WithEvents txtClave As New TextBox
        Friend WithEvents cmdAceptar As New Button
        Friend WithEvents cmdCancelar As New Button
        Private ReadOnly datos As CoreDB.coreData

        Public Sub New(ByVal datos As CoreDB.coreData)
            Me.datos = datos
            Text = "Cambiar Sesión"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(300, 110)
            Controls.Add(New Label With {.Text = "Usuario:", .Left = 12, .Top = 15, .Width = 70})
            Controls.Add(New Label With {.Text = "Clave:", .Left = 12, .Top = 45, .Width = 70})
            ' txtUserName is declared in the other part of the class. It is positioned and added
            ' here.
            txtUserName.SetBounds(90, 12, 198, 22)
            txtClave.SetBounds(90, 42, 198, 22)
            txtClave.PasswordChar = "*"c
            cmdAceptar.SetBounds(132, 76, 75, 26)
            cmdAceptar.Text = "Aceptar"
            cmdCancelar.SetBounds(213, 76, 75, 26)
            cmdCancelar.Text = "Cancelar"
            Controls.AddRange(New Control() {txtUserName, txtClave, cmdAceptar, cmdCancelar})
            ' Enter runs Aceptar and Escape runs Cancelar.
            AcceptButton = cmdAceptar
            CancelButton = cmdCancelar
        End Sub

        Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
            Dim credencial As credentias = CoreDB.DataBase.credencialDe(txtUserName.Text, txtClave.Text)
            If credencial.mRecursoRol <> RecursoRol.fail Then
                empleadoCargo = credencial.mRecursoRol
                EmpleadoID = credencial.EmpleadoID
            End If
            ' Set even when the credentials failed. The caller tells a failure apart only by
            ' empleadoCargo still being 250.
            operacionCancelada = False
            Close()
        End Sub

        Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
            operacionCancelada = True
            Close()
        End Sub
    End Class
End Namespace
