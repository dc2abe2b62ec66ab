Imports System.Reflection
Imports coreTypes

''' <summary>Users, employees and offices, company settings, portfolios, insurance, accounting and inventory.</summary>
<Collection("BaseDeDatos")>
Public Class RecursosTests
    ''' <summary>
    ''' Shared database fixture injected by the xUnit collection "BaseDeDatos"; every test first
    ''' calls crearEmpresa with its own code, so each test starts from its own company data.
    ''' </summary>
    Private ReadOnly fixture As BaseDeDatosFixture

    Public Sub New(fixture As BaseDeDatosFixture)
        Me.fixture = fixture
    End Sub

    ''' <summary>
    ''' Invokes a non-public instance handler by name, passing Nothing and EventArgs.Empty as a
    ''' click's sender and arguments. Only non-public methods are searched, so a public or misspelt
    ''' handler makes GetMethod return Nothing and Invoke fail. An exception thrown inside the
    ''' handler comes back wrapped in a TargetInvocationException.
    ''' </summary>
    Private Shared Sub pulsar(objeto As Object, metodo As String)
        objeto.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(objeto, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Looks up the role that a user and password log in with; the tests read RecursoRol.fail as a
    ''' rejected login.
    ''' </summary>
    Private Shared Function rol(usuario As String, clave As String) As RecursoRol
        Return CoreDB.DataBase.credencialDe(usuario, clave).mRecursoRol
    End Function

    <Fact>
    Public Sub UnUsuarioSeAgregaConElRolDelEmpleadoCambiaSuClaveYSeBorra()
        fixture.crearEmpresa("RRHH1")
        ' RETURNING hands back the new EmpleadoID, so no second query is needed; the employee goes
        ' to office 1 with the Oficinista post, bound through @p0.
        Dim luis As Integer = CInt(CoreDB.accesoDatos.escalar("INSERT INTO empleados (Nombres, Cargo, OficinaID) VALUES ('Luis', @p0, 1) RETURNING EmpleadoID", RecursoRol.Oficinista))
        Dim plan As New CoreDB.PlanControl(Nothing, Nothing)
        ' The check passes while the company has only its administrator; once the new login exists
        ' it throws.
        plan.checkUsuarios()
        Using mensajes As New Mensajes
            ' Password "uno" against confirmation "dos" must not create the login, so the role
            ' check below gives fail until the confirmation matches.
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

            ' A wrong current password leaves "uno" valid; only the correct one switches the login
            ' to "tres". The refusal message checked at the end of the block comes from the failed
            ' attempt.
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
        ' docs is typed Object, so the members of the row and the adapter are resolved at run
        ' time.
        Dim fila As Object = docs.spEmailTable.NewspEmailRow()
        ' processIndex supplies the next identifier for the contact-email sequence.
        fila.EmailID = docs.processIndex(IndexesID.contactoEmail, luis)
        fila.EmailAddress = "luis@example.com"
        fila.EntidadID = luis
        fila.EntidadTipo = coreEnumerations.entidadTipo.empleado
        fila.Estado = coreEnumerations.entidadStatus.activo
        docs.spEmailTable.AddspEmailRow(fila)
        docs.spEmailTA.Update(fila)
        ' Saving the e-mail row for the employee entity must copy the address into that user's
        ' credenciales row.
        Assert.Equal("luis@example.com", CoreDB.accesoDatos.escalar("SELECT Email FROM credenciales WHERE Usuario = 'luis'"))

        Dim recipiente As New CoreBase.frmEmailRecipient
        ' destroy must leave the form disposed.
        recipiente.destroy()
        Assert.True(recipiente.IsDisposed)

        ' Usuario › Borrar Usuario lists the users and deletes the chosen one's login.
        Dim login As New frmLogin
        ' Setting the administrator's post and ID on the configuration stands in for a login, so
        ' the main window opens with full rights.
        login.oDataBase.oConfig.curEmpleadoCargo = RecursoRol.Administrador
        login.oDataBase.oConfig.curEmpleadoID = 1
        Dim ventana As New frmPresTent(login.oDataBase.oConfig, login)
        ' Respuestas answers the user chooser with the employee's name while the menu handler
        ' runs.
        Using respuestas As New Respuestas With {.elegido = "Luis"}
            pulsar(ventana, "BorrarUsuarioToolStripMenuItem_Click")
        End Using
        ' The employee's login is gone, while the administrator's still works, so only the chosen
        ' user was deleted.
        Assert.Equal(RecursoRol.fail, rol("luis", "tres"))
        Assert.Equal(RecursoRol.Administrador, rol("admin", "secreto"))
        ventana.Dispose()
        login.Dispose()
    End Sub

    <Fact>
    Public Sub UnRecursoNuevoSeListaEnSuSucursalYSuCargoDecideSusAutorizaciones()
        fixture.crearEmpresa("RRHH2")
        Dim login As New frmLogin
        ' Same values a real login would store: the role and employee ID come from the
        ' authenticated credential.
        Dim credencial = login.oDataBase.authenticateMember(New credentias With {.usuario = "admin", .clave = "secreto"})
        login.oDataBase.oConfig.curUsuario = "admin"
        login.oDataBase.oConfig.curEmpleadoCargo = credencial.mRecursoRol
        login.oDataBase.oConfig.curEmpleadoID = credencial.EmpleadoID
        Dim ventana As New frmPresTent(login.oDataBase.oConfig, login)
        Using mensajes As New Mensajes
            ' Agregar Usuario answered No leads to the new-employee page.
            GetType(frmPresTent).GetMethod("AgregarUsuarioToolStripMenuItem_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ventana, {Nothing, EventArgs.Empty})
            ' The resources control belongs to the window, so its tabs and list show what the menu
            ' handler left.
            Dim recursos As ProBase.RecursosControl = ventana.oRecursosControl
            ' The window switched to its third tab, and the resources control to its first page,
            ' the new-employee form.
            Assert.Equal(2, ventana.tabFrame.SelectedIndex)
            Assert.Equal(0, recursos.TabRecursos.SelectedIndex)
            recursos.txtNombres.Text = "Marta"
            recursos.cbxCargo.SelectedItem = RecursoRol.Gestor
            pulsar(recursos, "cmdAgregar_Click")
            ' After adding, the control moves to the list page, where sub-item 1 holds the name
            ' and sub-item 2 the post.
            Assert.Equal(1, recursos.TabRecursos.SelectedIndex)
            Dim fila As ListViewItem = recursos.lstRecursos.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "Marta")
            Assert.Equal("Gestor", fila.SubItems(2).Text)

            Dim autorizacion As New CoreBase.frmAutorizacion(ventana)
            autorizacion.cbxCargo.SelectedItem = RecursoRol.Gestor
            ' The Gestor post starts without COBROS. Ticking only that function and saving grants
            ' it and nothing else, as the systemOptions check shows.
            Assert.False(ventana.oLoans.estaAutorizado(Funciones.COBROS, RecursoRol.Gestor))
            autorizacion.lstFunciones.SetItemChecked(autorizacion.lstFunciones.Items.IndexOf(Funciones.COBROS), True)
            pulsar(autorizacion, "cmdGuardar_Click")
            Assert.True(ventana.oLoans.estaAutorizado(Funciones.COBROS, RecursoRol.Gestor))
            Assert.False(ventana.oLoans.estaAutorizado(Funciones.systemOptions, RecursoRol.Gestor))

            ' Marta's team is headed by a manager of her office.
            Dim encargados As New ProBase.frmEncargados(ventana)
            ' The employee is picked by its displayed text, so the combo must hold Empleado
            ' objects whose ToString is the name.
            encargados.cbxEmpleado.SelectedItem = encargados.cbxEmpleado.Items.Cast(Of coreTech.Empleado).Single(Function(em) em.ToString = "Marta")
            ' The first listed manager is assigned; the list is reloaded so sub-item 5 shows the
            ' manager's name.
            encargados.cbxEncargado.SelectedIndex = 0
            pulsar(encargados, "cmdAsignar_Click")
            recursos.mostrarRecursos()
            Assert.Equal("Ana Pérez", recursos.lstRecursos.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "Marta").SubItems(5).Text)
        End Using
        ' After the company data changes, the title takes the new name.
        CoreDB.accesoDatos.ejecutar("UPDATE parametros SET Valor = 'Nueva Empresa' WHERE ParametroID = @p0", Parametros.NombreDeEmpresa)
        ' createInstances reads the parameters again, which is what puts the changed company name
        ' into the window title.
        ventana.oLoans.createInstances()
        Assert.Contains("Nueva Empresa", ventana.Text)
        ventana.Dispose()
        login.Dispose()
    End Sub

    <Fact>
    Public Sub UnaCarteraSeCreaRecibePrestamosSeRenombraYAlBorrarseLosSuelta()
        fixture.crearEmpresa("RRHH3")
        Dim cartera As New loanBase.Cartera(New loanBase.loanManager)
        ' A name of only a blank is refused with an exception before anything is stored.
        Assert.Throws(Of Exception)(Sub() cartera.crearCartera(" ", 1, tipoDeCarteras.Carteras))
        cartera.crearCartera("Ruta Norte", 1, tipoDeCarteras.Carteras)
        ' The loan screen lists the portfolios the Carteras menu creates.
        Dim creada As loanBase.carteraBox = cartera.retrieveCarteras(tipoDeCarteras.cartera).Single
        Dim agregados As Short
        ' agregados is filled by the call; adding a loan that is already in the portfolio reports
        ' 0 added, and the link count stays at one per loan.
        cartera.addToCartera(1, creada.carteraIndex, {"P-1", "P-2"}, creada.ToString, agregados)
        cartera.addToCartera(1, creada.carteraIndex, {"P-2"}, creada.ToString, agregados)
        Assert.Equal(0S, agregados)
        cartera.removeFromCartera(1, creada.carteraIndex, {"P-1"})
        ' P-1 was taken out, so only the P-2 link remains.
        Assert.Equal(1L, CLng(CoreDB.accesoDatos.escalar("SELECT count(*) FROM carteras_prestamos")))

        ' The portfolio's group row is edited and written through the table adapter; the listing
        ' then shows the new name.
        Dim fila As Object = creada.grupoRow
        fila.Grupo = "Ruta Sur"
        Call New CoreDB.prestamosDSTableAdapters.spGruposTableAdapter().Update(fila)
        Assert.Equal("Ruta Sur", cartera.retrieveCarteras(tipoDeCarteras.Carteras).Single.ToString)
        ' Removing the portfolio must also delete its loan links, bringing the count to zero.
        cartera.removeCartera(1, creada.carteraIndex)
        Assert.Empty(cartera.retrieveCarteras(tipoDeCarteras.Carteras))
        Assert.Equal(0L, CLng(CoreDB.accesoDatos.escalar("SELECT count(*) FROM carteras_prestamos")))
    End Sub

    <Fact>
    Public Sub UnCambioDeMonedaSeRegistraALaTasaDeLaMoneda()
        fixture.crearEmpresa("RRHH4")
        ' One currency with rate 64.25 is inserted; the combo later offers exactly that one.
        CoreDB.accesoDatos.ejecutar("INSERT INTO monedas (Nombre, Simbolo, Tasa) VALUES ('Dólar', 'US$', 64.25)")
        Dim cambios As New CoreBase.frmMonedaCambios(Nothing, 1, False, False, False, True, False, True)
        ' 250.50 × 64.25 = 16,094.625, which the database, sub-item 5 of the list and the label
        ' all show as 16,094.63.
        cambios.txtMonto.Text = "250.50"
        pulsar(cambios, "cmdCambiar_Click")
        ' 16,094.625 is shown, stored and listed rounded alike.
        Assert.Equal(16094.63D, CDec(CoreDB.accesoDatos.escalar("SELECT Equivalente FROM cambios_de_monedas")))
        Assert.Equal("16,094.63", cambios.lstCambios.Items(0).SubItems(5).Text)
        Assert.Contains("= 16,094.63 ", cambios.lblEquivalente.Text)
        Assert.Equal(1, cambios.cbxMoneda.Items.Count)
    End Sub

    <Fact>
    Public Sub ElDesembolsoAsientaUnaEntradaCuadradaYUnaDescuadradaSeRechaza()
        fixture.crearEmpresa("RRHH5")
        ' A loan approved for 25,000 is loaded into the typed loans table, whose type is found by
        ' name in the TalteNo assembly, and its disbursement entry is posted.
        CoreDB.accesoDatos.ejecutar("INSERT INTO prestamos (PrestamoID, MontoAprobado, Fecha, EmitidoPorEID) VALUES ('P-7', 25000, now(), 1)")
        Dim prestamos As DataTable = CType(Activator.CreateInstance(Type.GetType("CoreDB.prestamosDS+spPrestamosDataTable, TalteNo")), DataTable)
        CoreDB.accesoDatos.llenar(prestamos, "SELECT * FROM prestamos")
        Dim docs As Object = New ProBase.loanDocuments(Nothing)
        docs.RegistrarEntradaDeDiarioDeDesembolsoDePRestamo(prestamos.Rows(0), False)
        ' Debits of 10 against credits of 9 do not balance, so registrarEntrada must throw.
        Assert.Throws(Of Exception)(Sub() CoreDB.Contabilidad.registrarEntrada(Now, "descuadrada", Nothing, 1,
                                        New CoreDB.Contabilidad.lineaDeEntrada("1101", 10, 0), New CoreDB.Contabilidad.lineaDeEntrada("1201", 0, 9)))

        Dim contabilidad As New CoreBase.ContabilidadControl
        contabilidad.cargar()
        ' Maps each account code to its balance in sub-item 4: the disbursement left account 1201
        ' at +25,000 and 1101 at −25,000.
        Dim balances = contabilidad.lstCuentas.Items.Cast(Of ListViewItem).ToDictionary(Function(i) i.Text, Function(i) i.SubItems(4).Text)
        Assert.Equal("25,000.00", balances("1201"))
        Assert.Equal("-25,000.00", balances("1101"))
        Assert.Equal(2, contabilidad.lstEntradas.Items.Count)
    End Sub

    <Fact>
    Public Sub UnaFacturaSumaElImpuestoYDescuentaLaExistencia()
        fixture.crearEmpresa("RRHH6")
        ' Sets an 18% tax rate for the invoices below.
        CoreDB.accesoDatos.ejecutar("INSERT INTO parametros (ParametroID, Valor) VALUES (@p0, '18')", Parametros.PorcientoImpuesto_IVA_ITBIS)
        Using mensajes As New Mensajes
            ' Stores a product priced 100 with 10 units in stock.
            Dim producto As New ProBase.frmGarantiaPro(Nothing, tipoDePerfil.Producto)
            producto.txtProducto.Text = "Abanico"
            producto.txtProductoPrecio.Text = "100"
            producto.txtProductoExistencia.Text = "10"
            pulsar(producto, "cmdGuardarProducto_Click")
            ' Each document takes 2 units: 2 × 100 = 200, plus 18% = 36, gives 236.
            For Each tipo In {TipoDeLlamadoFacturas.Cotizacion, TipoDeLlamadoFacturas.Facturaciones}
                Dim factura As New CoreBase.frmFacturacion(Nothing, tipo)
                factura.cbxProducto.SelectedIndex = 0
                factura.txtCantidad.Text = "2"
                pulsar(factura, "cmdAgregarLinea_Click")
                Assert.Equal(236D, factura.total)
                pulsar(factura, "cmdGuardar_Click")
            Next
        End Using
        ' Stock goes from 10 to 8 although both documents held 2 units, so only one of the two
        ' saves took stock.
        Assert.Equal(8D, CDec(CoreDB.accesoDatos.escalar("SELECT Existencia FROM productos")))
        ' The Facturaciones breakdown lists exactly one document.
        Dim desglose As New CoreBase.frmDesgloseDeFacturas(Nothing, 1, TipoDeLlamadoFacturas.Facturaciones)
        Assert.Equal(1, desglose.lstFacturas.Items.Count)
    End Sub

    <Fact>
    Public Sub UnSeguroSeAgregaAUnPrestamoExistenteYSeElimina()
        fixture.crearEmpresa("RRHH7")
        ' Only P-9 exists, so the first attempt, for P-404, must be refused with its message.
        CoreDB.accesoDatos.ejecutar("INSERT INTO prestamos (PrestamoID) VALUES ('P-9')")
        Dim seguros As New CoreBase.segurosControl
        Using mensajes As New Mensajes
            seguros.txtPrestamo.Text = "P-404"
            seguros.txtCosto.Text = "1200"
            pulsar(seguros, "cmdAgregar_Click")
            Assert.Contains("No existe el préstamo P-404.", mensajes.Textos)
            seguros.txtPrestamo.Text = "P-9"
            seguros.txtCosto.Text = "1200"
            pulsar(seguros, "cmdAgregar_Click")
            ' Sub-item 7 of the first listed insurance shows its status.
            Assert.Equal("Activo", seguros.lstSeguros.Items(0).SubItems(7).Text)
            ' After the active insurance of P-9 is removed, reloading the control shows no rows.
            Call New ProBase.loanDocuments(Nothing).eliminarSegurosActivos("P-9")
        End Using
        seguros.cargar()
        Assert.Equal(0, seguros.lstSeguros.Items.Count)
    End Sub

    <Fact>
    Public Sub LasOpcionesGuardanSoloLoCambiadoYAbrenEnLaPaginaPedida()
        fixture.crearEmpresa("RRHH8")
        ' Page 7 is requested, and the dialog opens on the Moras tab.
        Dim opciones As New PresTion.frmPresTion(Nothing, 7, New Config.curConf)
        Assert.Equal("Moras", opciones.tabOpciones.SelectedTab.Text)
        ' The loan screen reads the column widths, so opening the options stores them.
        Assert.Equal("85", CoreDB.accesoDatos.escalar("SELECT Valor FROM parametros WHERE ParametroID = @p0", Parametros.ListCuotaACobrado))
        ' The private field cajas maps each parameter to its text box; it is read by reflection to
        ' edit one value.
        Dim cajas = CType(opciones.GetType().GetField("cajas", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(opciones), Dictionary(Of Parametros, TextBox))
        cajas(Parametros.decimales).Text = "0"
        ' Only the decimals value was changed, so only it is written, and an untouched parameter
        ' such as DocumentoPersonalizado1 stays absent.
        pulsar(opciones, "cmdGuardar_Click")
        Assert.Equal("0", CoreDB.accesoDatos.escalar("SELECT Valor FROM parametros WHERE ParametroID = @p0", Parametros.decimales))
        Assert.Null(CoreDB.accesoDatos.escalar("SELECT Valor FROM parametros WHERE ParametroID = @p0", Parametros.DocumentoPersonalizado1))
    End Sub

    <Fact>
    Public Sub SucursalesYFeriadosSeGuardan()
        fixture.crearEmpresa("RRHH9")
        Using mensajes As New Mensajes
            Dim oficinas As ProBase.frmOficinas = New ProBase.frmOficinas(Nothing)
            oficinas.Show()
            ' Selecting the first row loads office 1 into the editor boxes, so saving updates its
            ' city.
            oficinas.editor.lstFilas.Items(0).Selected = True
            oficinas.editor.cajas("Ciudad").Text = "Santiago"
            pulsar(oficinas.editor, "cmdGuardar_Click")
            ' Nuevo clears the editor, so the next save inserts a second office rather than
            ' overwriting the first.
            pulsar(oficinas.editor, "cmdNuevo_Click")
            oficinas.editor.cajas("Nombre").Text = "Sucursal Norte"
            pulsar(oficinas.editor, "cmdGuardar_Click")
            Assert.Equal(2L, CLng(CoreDB.accesoDatos.escalar("SELECT count(*) FROM oficinas")))
            Assert.Equal("Santiago", CoreDB.accesoDatos.escalar("SELECT Ciudad FROM oficinas WHERE OficinaID = 1"))
            oficinas.Close()

            Dim feriados As New CoreBase.frmDiasFeriados(Nothing)
            feriados.dtpFecha.Value = New Date(2026, 12, 25)
            feriados.txtDescripcion.Text = "Navidad"
            ' The added holiday must appear as the only entry in the list.
            pulsar(feriados, "cmdAgregar_Click")
            Assert.Equal(1, feriados.lstDias.Items.Count)
        End Using
    End Sub
End Class
