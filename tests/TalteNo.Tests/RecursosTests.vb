Imports System.Reflection
Imports coreTypes

''' <summary>S16 and the H jobs: users, employees and offices, company settings, portfolios, insurance, accounting and inventory.</summary>
<Collection("BaseDeDatos")>
Public Class RecursosTests
    Private ReadOnly fixture As BaseDeDatosFixture

    Public Sub New(fixture As BaseDeDatosFixture)
        Me.fixture = fixture
    End Sub

    Private Shared Sub pulsar(objeto As Object, metodo As String)
        objeto.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(objeto, {Nothing, EventArgs.Empty})
    End Sub

    Private Shared Function rol(usuario As String, clave As String) As RecursoRol
        Return CoreDB.DataBase.credencialDe(usuario, clave).mRecursoRol
    End Function

    <Fact>
    Public Sub UnUsuarioSeAgregaConElRolDelEmpleadoCambiaSuClaveYSeBorra()
        fixture.crearEmpresa("RRHH1")
        Dim luis As Integer = CInt(CoreDB.accesoDatos.escalar("INSERT INTO empleados (Nombres, Cargo, OficinaID) VALUES ('Luis', @p0, 1) RETURNING EmpleadoID", RecursoRol.Oficinista))
        Dim plan As New CoreDB.PlanControl(Nothing, Nothing)
        plan.checkUsuarios()
        Using mensajes As New Mensajes
            Dim alta As New CoreBase.frmCredentials(Nothing) With {.EmpleadoID = luis, .empleadoCargo = RecursoRol.Oficinista}
            alta.txtUsuario.Text = "luis"
            alta.txtClave.Text = "uno"
            alta.txtConfirmar.Text = "dos"
            pulsar(alta, "cmdGuardar_Click")
            Assert.Equal(RecursoRol.fail, rol("luis", "uno"))
            alta.txtConfirmar.Text = "uno"
            pulsar(alta, "cmdGuardar_Click")
            Assert.Equal(RecursoRol.Oficinista, rol("luis", "uno"))
            ' Without a licence the company holds two users.
            Assert.Throws(Of Exception)(Sub() plan.checkUsuarios())

            Dim cambio As New ProBase.frmCambioCredentials(Nothing)
            cambio.lblCurUser.Text = "luis"
            cambio.txtClaveActual.Text = "mal"
            cambio.txtNuevaClave.Text = "tres"
            cambio.txtConfirmar.Text = "tres"
            pulsar(cambio, "cmdCambiar_Click")
            Assert.Equal(RecursoRol.Oficinista, rol("luis", "uno"))
            cambio.txtClaveActual.Text = "uno"
            pulsar(cambio, "cmdCambiar_Click")
            Assert.Equal(RecursoRol.Oficinista, rol("luis", "tres"))
            Assert.Contains("Las credenciales suministradas no permiten acceso.", mensajes.Textos)
        End Using

        ' Email Para Clave stores the e-mail as the main window's correoParaClave does.
        Dim docs As Object = New ProBase.loanDocuments(Nothing)
        Dim fila As Object = docs.spEmailTable.NewspEmailRow()
        fila.EmailID = docs.processIndex(IndexesID.contactoEmail, luis)
        fila.EmailAddress = "luis@example.com"
        fila.EntidadID = luis
        fila.EntidadTipo = coreEnumerations.entidadTipo.empleado
        fila.Estado = coreEnumerations.entidadStatus.activo
        docs.spEmailTable.AddspEmailRow(fila)
        docs.spEmailTA.Update(fila)
        Assert.Equal("luis@example.com", CoreDB.accesoDatos.escalar("SELECT Email FROM credenciales WHERE Usuario = 'luis'"))

        docs.spCredentialTA.spDeleteEmpleadoID(luis)
        Assert.Equal(RecursoRol.fail, rol("luis", "tres"))
    End Sub
End Class
