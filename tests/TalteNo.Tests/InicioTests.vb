Imports System.Reflection
Imports TalteNo

''' <summary>The program starts through My.Application, which shows the splash and then the login window.</summary>
Public Class InicioTests
    Private Shared Function llamar(app As Object, metodo As String) As Object
        ' Runs the protected override by reflection, as the application framework does at
        ' start-up; Run is never called, so no splash thread or message loop starts.
        app.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(app, Nothing)
        Return Nothing
    End Function

    Private Shared Function propiedad(app As Object, nombre As String) As Object
        ' The properties are looked up on WindowsFormsApplicationBase, where SplashScreen and
        ' MainForm are declared, rather than on the MyApplication type.
        Return GetType(Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase) _
            .GetProperty(nombre, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(app)
    End Function

    <Fact>
    Public Sub ElInicioMuestraElSplashYLuegoElLoginConUsuarioYClave()
        Dim app As New TalteNo.My.MyApplication
        llamar(app, "OnCreateSplashScreen")
        llamar(app, "OnCreateMainForm")

        Dim splash = Assert.IsType(Of SplashScreen)(propiedad(app, "SplashScreen"))
        Assert.Equal(100, splash.loadProgressBar.Maximum)
        Dim login = Assert.IsType(Of frmLogin)(propiedad(app, "MainForm"))
        Assert.Contains(login.txtUserName, login.credencialBox.Controls.Cast(Of Control))
        Assert.Contains(login.txtPassWord, login.credencialBox.Controls.Cast(Of Control))
        Assert.Equal("*"c, login.txtPassWord.PasswordChar)
        Assert.NotNull(login.oDataBase)
        login.Dispose()
    End Sub
End Class
