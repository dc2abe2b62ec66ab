' Shows a credentials dialog that works in one of two modes, chosen by the constructor flag. In
' the first, it checks the typed password against the current user shown in the label. In the
' second, it authenticates a typed user name and password and writes the user, role and employee
' ID into the shared curConf object. Either success sets isCredentialsConfirmed before closing.
' Any other close asks whether to end the whole application.
Imports Config
Imports coreTypes
Imports Debug
Imports CoreDB
Imports System.Globalization

Public Class frmManejarCredentials

    Dim oDataBase As CoreDB.DataBase = Nothing
    Private isCredentialsConfirmed As Boolean = False
    Dim oConfig As curConf = Nothing
    ''' <summary>
    ''' True confirms the existing user in lblCurUser; False shows txtUsuario and loads whichever
    ''' user is entered there.
    ''' </summary>
    Dim trancarPresTent As Boolean = True

    Public Sub New(ByRef oConf As curConf, ByVal tPresTent As Boolean, ByRef oDB As DataBase)

        Try
            InitializeComponent()
            Me.Font = New Font(Me.Font.FontFamily, Config.curConf.presTentWindowsSize)

            oConfig = oConf
            oDataBase = oDB

            ' Sets the culture of the calling thread from the configured currency name, so later
            ' formatting on that thread follows it. An unrecognised name throws here, and the
            ' exception is logged and rethrown.
            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(oConfig.curMoneda)

            trancarPresTent = tPresTent

            If trancarPresTent Then
                lblCurUser.Text = oConf.curUsuario
                txtUsuario.Text = oConf.curUsuario
            Else
                lblCurUser.Visible = False
                txtUsuario.Visible = True
                txtUsuario.Focus()
            End If

        Catch ex As Exception
            debugg.debugLog(ex, Config.curConf.displayMessages, Nothing)
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Disposes the form; a failure is logged and not rethrown.
    ''' </summary>
    Public Sub destroy()
        Try
            Me.Dispose()
        Catch ex As Exception
            debugg.debugLog(ex, Config.curConf.displayMessages, Nothing)
        End Try
    End Sub


    Private Sub verificar()

        Try
            ' Uses the label's text as the user name, which is filled only when trancarPresTent is
            ' True.
            If oDataBase.confirmarCredenciales(Me.lblCurUser.Text, Me.txtCurClave.Text) Then
                ' Must be set before Close so FormClosing lets the form close without the exit
                ' prompt.
                isCredentialsConfirmed = True
                Me.Close()
            Else
                debugg.handleMessage("Las credenciales suministradas no permiten acceso.")
            End If

        Catch ex As Exception
            debugg.debugLog(ex, Config.curConf.displayMessages, Nothing)
            Throw ex
        End Try

    End Sub

    Public Event loadUser()

    Private Sub cargarUsuario()
        Dim oCredentials As credentias = Nothing
        Dim aCredentials As New credentias
        Try
            aCredentials.usuario = txtUsuario.Text
            aCredentials.clave = txtCurClave.Text

            oCredentials = oDataBase.authenticateMember(aCredentials)
            ' A suspended role leaves the form open with a status message and changes no
            ' configuration.
            If oCredentials.mRecursoRol = coreTypes.globalEnumerators.enumRecursoRoles.rEstadoSuspendido Then
                lblStatus.Text = "Credenciales inválida."
            Else
                ' habilitar creds
                oConfig.curUsuario = txtUsuario.Text
                ' Configuration is updated before loadUser is raised, so handlers read the new
                ' user, role and ID.
                oConfig.curEmpleadoCargo = oCredentials.mRecursoRol
                oConfig.curEmpleadoID = oCredentials.EmpleadoID

                RaiseEvent loadUser()
                isCredentialsConfirmed = True

                Me.Close()
            End If

        Catch ex As Exception
            debugg.debugLog(ex, Config.curConf.displayMessages, Nothing)
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Enter in the password box and this link both route by mode to the same two methods.
    ''' </summary>
    Private Sub lnkEntrar_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkEntrar.LinkClicked
        Try
            If trancarPresTent Then
                verificar()
            Else
                cargarUsuario()
            End If

        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
            Throw ex
        End Try
    End Sub


    Private Sub frmManejarCredentials_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Without confirmed credentials, Yes stops the whole process with End, and No cancels
            ' the close so the dialog stays up.
            If isCredentialsConfirmed = False Then
                If MsgBox("No se puede salir a menos que se cierre PresTent.  ¿Desea Continuar?", MsgBoxStyle.YesNo, "Cancelar") = MsgBoxResult.Yes Then
                    End
                Else
                    e.Cancel = True
                End If
            End If

        Catch ex As Exception
            debugg.debugLog(ex, Config.curConf.displayMessages, Nothing)
            Throw ex
        End Try
    End Sub

    Private Sub txtCurClave_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCurClave.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If trancarPresTent Then
                    verificar()
                Else
                    cargarUsuario()
                End If
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
            Throw ex
        End Try
    End Sub

End Class
