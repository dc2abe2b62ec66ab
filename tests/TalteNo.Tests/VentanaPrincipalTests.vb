Imports coreTypes

''' <summary>After sign-in the main window carries the company and user, and enables by role.</summary>
<Collection("BaseDeDatos")>
Public Class VentanaPrincipalTests
    ''' <summary>
    ''' The shared "BaseDeDatos" fixture, injected by xUnit.
    ''' </summary>
    Private ReadOnly fixture As BaseDeDatosFixture

    Public Sub New(fixture As BaseDeDatosFixture)
        Me.fixture = fixture
    End Sub

    ''' <summary>Signs in as frmLogin.authenticate does and builds the main window.</summary>
    Private Function abrirVentana(login As frmLogin) As frmPresTent
        ' The same sign-in steps as frmLogin.authenticate; the window reads its company, user and
        ' role from this config.
        Dim credencial = login.oDataBase.authenticateMember(New credentias With {.usuario = "admin", .clave = "secreto"})
        login.oDataBase.oConfig.curUsuario = "admin"
        login.oDataBase.oConfig.curEmpleadoCargo = credencial.mRecursoRol
        login.oDataBase.oConfig.curEmpleadoID = credencial.EmpleadoID
        Return New frmPresTent(login.oDataBase.oConfig, login)
    End Function

    <Fact>
    Public Sub LaVentanaMuestraEmpresaYUsuarioYHabilitaSegunElRol()
        fixture.crearEmpresa("PRUEBA2")
        Dim login As New frmLogin
        Dim ventana As frmPresTent = abrirVentana(login)

        Assert.Contains("Empresa PRUEBA2", ventana.Text)
        Assert.Contains("admin", ventana.Text)
        ' Building the window does not apply the role yet, so the company item starts disabled.
        Assert.False(ventana.EmpresaDatosToolStripMenuItem.Enabled)
        ventana.ImplementarAutorizaciones()
        ' For admin, ImplementarAutorizaciones enables both the company data item and loan
        ' approval.
        Assert.True(ventana.EmpresaDatosToolStripMenuItem.Enabled)
        Assert.True(ventana.ManageLoan.AprobarToolStripMenuItem.Enabled)

        ' Changing the role and applying again disables both items, so the method sets each item
        ' both ways and does not only enable.
        ventana.oConfig.curEmpleadoCargo = RecursoRol.Oficinista
        ventana.ImplementarAutorizaciones()
        Assert.False(ventana.EmpresaDatosToolStripMenuItem.Enabled)
        Assert.False(ventana.ManageLoan.AprobarToolStripMenuItem.Enabled)
        ventana.Dispose()
        login.Dispose()
    End Sub
End Class
