Imports System.Reflection

''' <summary>The login's company manager, database credentials and size dialogs keep what the user chose.</summary>
<Collection("BaseDeDatos")>
Public Class DialogosDelLoginTests
    ''' <summary>
    ''' Shared database fixture for the "BaseDeDatos" collection.
    ''' </summary>
    Private ReadOnly fixture As BaseDeDatosFixture

    Public Sub New(fixture As BaseDeDatosFixture)
        Me.fixture = fixture
    End Sub

    ''' <summary>
    ''' Simulates a click by invoking the handler named boton &amp; "_Click" with a Nothing sender
    ''' and empty EventArgs, without showing the form.
    ''' </summary>
    Private Shared Sub pulsar(ventana As Form, boton As String)
        ventana.GetType().GetMethod(boton & "_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ventana, {Nothing, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub LosDialogosGuardanLaEleccion()
        Dim db As CoreDB.DataBase = fixture.crearEmpresa("PRUEBA10")
        ' A GUID suffix keeps the folder name unique between runs.
        Dim sucursal As String = "Sucursal" & Guid.NewGuid.ToString("N")
        Try
            Config.curConf.softwareRegRoot = sucursal
            Config.curConf.firstLoad = False
        Finally
            ' The Finally resets the root even if a setter throws. The manager below must still
            ' list the folder named by sucursal.
            Config.curConf.softwareRegRoot = ""
        End Try
        Dim empresas As New CoreBase.frmEmpresasManager(db, db.oConfig)
        ' Registry folder names come back in the case the registry keeps them (Mono: lower case).
        Dim listada As String = empresas.lstEmpresas.Items.Cast(Of String).Single(Function(n) String.Equals(n, sucursal, StringComparison.OrdinalIgnoreCase))
        empresas.lstEmpresas.SelectedItem = listada
        pulsar(empresas, "cmdAceptar")
        Assert.Equal(listada, empresas.lastCorpSelected)

        Dim credenciales As New CoreBase.frmCompDBCred(db)
        Using mensajes As New Mensajes
            ' A non-numeric port must be rejected with the message, and puertoDB must keep the
            ' fixture's port.
            credenciales.txtPuerto.Text = "cinco"
            pulsar(credenciales, "cmdAceptar")
            Assert.Contains("El puerto debe ser un número.", mensajes.Textos)
        End Using
        Assert.Equal(BaseDeDatosFixture.Puerto, db.oConfig.puertoDB)
        ' With a valid port, accepting must leave the database usable, so admin still
        ' authenticates.
        credenciales.txtPuerto.Text = BaseDeDatosFixture.Puerto.ToString
        pulsar(credenciales, "cmdAceptar")
        Assert.True(db.authenticateMember(New coreTypes.credentias With {.usuario = "admin", .clave = "secreto"}).EmpleadoID > 0)

        Dim tamano As New CoreBase.frmSize(New Drawing.Font(Drawing.FontFamily.GenericSansSerif, 9))
        Dim aplicado As Integer = 0
        ' Records the size sent through cambiarFont. Changing nudTamano must raise it at once,
        ' before accept.
        AddHandler tamano.cambiarFont, Sub(t) aplicado = t
        tamano.nudTamano.Value = 12
        Assert.Equal(12, aplicado)
        ' Accept must persist 12 as presTentWindowsSize.
        pulsar(tamano, "cmdAceptar")
        Assert.Equal(12.0F, Config.curConf.presTentWindowsSize)
    End Sub
End Class
