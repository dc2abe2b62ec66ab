Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>
    ''' Adds a user for an employee (EmpleadoID): user name, password twice and an optional e-mail
    ''' for recovering the password. The user takes the employee's role (empleadoCargo).
    ''' </summary>
    Partial Public Class frmCredentials
        ''' <summary>
        ''' The caller sets this before showing the form, and it is stored with the new credential;
        ''' it is 0 if never set.
        ''' </summary>
        Public EmpleadoID As Integer
        ''' <summary>
        ''' Stored as the new user's role in the same insert.
        ''' </summary>
        Public empleadoCargo As RecursoRol
        Private ReadOnly oDataBase As CoreDB.DataBase
        Friend WithEvents txtUsuario As New TextBox
        Friend WithEvents txtClave As New TextBox With {.PasswordChar = "*"c}
        Friend WithEvents txtConfirmar As New TextBox With {.PasswordChar = "*"c}
        Friend WithEvents txtEmail As New TextBox
        Friend WithEvents cmdGuardar As New Button With {.Text = "Guardar"}
        Friend WithEvents cmdCancelar As New Button With {.Text = "Cancelar"}

        Public Sub New(ByVal oDataBase As CoreDB.DataBase)
            Me.oDataBase = oDataBase
            Text = "Agregar Usuario"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(380, 200)
            addUserBox.Text = "Usuario para "
            addUserBox.SetBounds(10, 8, 360, 150)
            Dim fila As Integer = 0
            ' Each pair places a label and its box on one row of the group box, 30 pixels apart;
            ' row 2 ("Confirmar clave:") has its label at top 86 and its box at 83.
            For Each par In {Tuple.Create("Usuario:", txtUsuario), Tuple.Create("Clave:", txtClave), Tuple.Create("Confirmar clave:", txtConfirmar), Tuple.Create("Correo (opcional):", txtEmail)}
                addUserBox.Controls.Add(New Label With {.Text = par.Item1, .Left = 10, .Top = 26 + fila * 30, .Width = 120})
                par.Item2.SetBounds(135, 23 + fila * 30, 210, 22)
                ' The boxes belong to addUserBox, so their coordinates are relative to the group
                ' box, not the form.
                addUserBox.Controls.Add(par.Item2)
                fila += 1
            Next
            cmdGuardar.SetBounds(214, 166, 75, 26)
            cmdCancelar.SetBounds(295, 166, 75, 26)
            ' The buttons sit at top 166, just below the group box's bottom edge at 8 + 150 = 158.
            Controls.AddRange(New Control() {addUserBox, cmdGuardar, cmdCancelar})
            AcceptButton = cmdGuardar
            CancelButton = cmdCancelar
        End Sub

        Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
            Try
                ' The checks run in order and stop at the first failure, each showing a message
                ' and leaving the form open: an empty trimmed name or an empty password, then a
                ' mismatch, then an existing name.
                If txtUsuario.Text.Trim = "" OrElse txtClave.Text = "" Then
                    Debug.debugg.handleMessage("Escriba el usuario y la clave.")
                ElseIf txtClave.Text <> txtConfirmar.Text Then
                    Debug.debugg.handleMessage("La clave y su confirmación no son iguales.")
                ElseIf CLng(CoreDB.accesoDatos.escalar("SELECT count(*) FROM credenciales WHERE Usuario = @p0", txtUsuario.Text.Trim)) > 0 Then
                    Debug.debugg.handleMessage("Ya existe el usuario " & txtUsuario.Text.Trim & ".")
                Else
                    ' Stores the trimmed name and e-mail, the password as typed, EmpleadoID and
                    ' empleadoCargo; an empty e-mail goes in as an empty string.
                    Call New CoreDB.RecursosHDSTableAdapters.spCredentialTableAdapter().Insert(txtUsuario.Text.Trim, txtClave.Text, EmpleadoID, empleadoCargo, txtEmail.Text.Trim)
                    Debug.debugg.handleMessage("El usuario " & txtUsuario.Text.Trim & " ha sido agregado.")
                    ' The form closes only after Insert returns; if it throws, the Catch logs the
                    ' error and the form stays open.
                    Close()
                End If
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
            Close()
        End Sub
    End Class
End Namespace
