Imports System.Reflection
Imports coreTypes

''' <summary>The lock screen takes the user's password, and switching user reloads the window.</summary>
<Collection("BaseDeDatos")>
Public Class CredencialesTests
    ''' <summary>
    ''' Shared database fixture injected by xUnit for the "BaseDeDatos" collection; each test
    ''' creates its own company through it.
    ''' </summary>
    Private ReadOnly fixture As BaseDeDatosFixture

    Public Sub New(fixture As BaseDeDatosFixture)
        Me.fixture = fixture
    End Sub

    ''' <summary>
    ''' Calls a non-public instance method with no arguments by reflection. If the name is not
    ''' found, GetMethod returns Nothing and the call throws.
    ''' </summary>
    Private Shared Sub llamar(objeto As Object, metodo As String)
        objeto.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(objeto, Nothing)
    End Sub

    ''' <summary>
    ''' Reads a non-public instance field by reflection, so the test can check state the form does
    ''' not expose.
    ''' </summary>
    Private Shared Function campo(objeto As Object, nombre As String) As Object
        Return objeto.GetType().GetField(nombre, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(objeto)
    End Function

    <Fact>
    Public Sub ElBloqueoAceptaLaClaveYCambiarUsuarioRecargaLaVentana()
        Dim mensajes As New Mensajes
        fixture.crearEmpresa("PRUEBA4")
        CoreDB.accesoDatos.ejecutar("INSERT INTO empleados (Nombres, Cargo, OficinaID) VALUES ('Luis', @p0, 1)", RecursoRol.Oficinista)
        ' EmpleadoID 2 is written as a literal, so the test relies on Luis being the second
        ' employee row in the new company.
        CoreDB.accesoDatos.ejecutar("INSERT INTO credenciales (Usuario, Clave, EmpleadoID, Rol) VALUES ('luis', 'otra', 2, @p0)", RecursoRol.Oficinista)
        Dim login As New frmLogin
        ' Authenticates as admin and copies the user, role and employee ID into the config, so the
        ' window starts as admin.
        Dim credencial = login.oDataBase.authenticateMember(New credentias With {.usuario = "admin", .clave = "secreto"})
        login.oDataBase.oConfig.curUsuario = "admin"
        login.oDataBase.oConfig.curEmpleadoCargo = credencial.mRecursoRol
        login.oDataBase.oConfig.curEmpleadoID = credencial.EmpleadoID
        Dim ventana As New frmPresTent(login.oDataBase.oConfig, login)

        Dim bloqueo As New frmManejarCredentials(ventana.oConfig, True, login.oDataBase)
        ' The form built with True acts as the lock screen. Entering admin's real password must
        ' set isCredentialsConfirmed.
        bloqueo.txtCurClave.Text = "secreto"
        llamar(bloqueo, "verificar")
        Assert.True(CBool(campo(bloqueo, "isCredentialsConfirmed")))

        Dim cambio As New frmManejarCredentials(ventana.oConfig, False, login.oDataBase)
        ' Attaches the change form to the window through its non-public property, because the
        ' checks below read the window's config and title after cargarUsuario.
        GetType(frmPresTent).GetProperty("oManejarCredenciales", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(ventana, cambio)
        cambio.txtUsuario.Text = "luis"
        ' A wrong password must show the error and leave admin's employee ID in place.
        cambio.txtCurClave.Text = "mala"
        llamar(cambio, "cargarUsuario")
        Assert.Equal("Credenciales inválida.", cambio.lblStatus.Text)
        Assert.Equal(credencial.EmpleadoID, ventana.oConfig.curEmpleadoID)
        ' The right password must switch the config to Luis's ID 2 and Oficinista role, and put
        ' "luis" in the window title.
        cambio.txtCurClave.Text = "otra"
        llamar(cambio, "cargarUsuario")
        Assert.Equal(2, ventana.oConfig.curEmpleadoID)
        Assert.Equal(RecursoRol.Oficinista, ventana.oConfig.curEmpleadoCargo)
        Assert.Contains("luis", ventana.Text)
        mensajes.Dispose()
        ventana.Dispose()
        login.Dispose()
    End Sub
End Class
