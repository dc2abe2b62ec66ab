Imports System.Reflection
Imports CoreDB
Imports coreTypes
Imports TalteNo

''' <summary>The Clientes and Inicio tabs and the client dialogs, through the main window.</summary>
<Collection("BaseDeDatos")>
Public Class ClientesTests
    Private ReadOnly fixture As BaseDeDatosFixture

    Public Sub New(fixture As BaseDeDatosFixture)
        Me.fixture = fixture
    End Sub

    ''' <summary>Creates the company, signs in as its administrator and builds the main window with its permissions.</summary>
    Private Function abrirVentana(codigo As String) As frmPresTent
        fixture.crearEmpresa(codigo)
        Dim login As New frmLogin
        Dim credencial = login.oDataBase.authenticateMember(New credentias With {.usuario = "admin", .clave = "secreto"})
        ' Sets the current user, role and employee ID by hand from the credential, as a completed
        ' sign-in would. ImplementarAutorizaciones then enables the tabs for the administrator's
        ' role.
        login.oDataBase.oConfig.curUsuario = "admin"
        login.oDataBase.oConfig.curEmpleadoCargo = credencial.mRecursoRol
        login.oDataBase.oConfig.curEmpleadoID = credencial.EmpleadoID
        Dim ventana As New frmPresTent(login.oDataBase.oConfig, login)
        ventana.ImplementarAutorizaciones()
        Return ventana
    End Function

    ''' <summary>
    ''' Clears the client form, fills it with a fixed surname of "Pérez", and returns what
    ''' guardarCliente returns, so False means the client was rejected.
    ''' </summary>
    Private Shared Function nuevoCliente(ventana As frmPresTent, nombres As String, identificacion As String) As Boolean
        With ventana.oClientes
            .nuevoCliente()
            .txtNombres.Text = nombres
            .txtApellidos.Text = "Pérez"
            .txtIdentificacion.Text = identificacion
            Return .guardarCliente()
        End With
    End Function

    Private Shared Sub pulsar(control As Control)
        ' Calls Control's protected OnClick through reflection. This raises Click and runs the
        ' button's handler without a visible window or a mouse.
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub ElClienteSeCreaSeBuscaYSeEditaConSusReglas()
        Dim ventana As frmPresTent = abrirVentana("CLI1")
        Using mensajes As New Mensajes
            ventana.switchToNuevoCliente(False)
            ' Index 1 of tabFrame is the Clientes tab.
            Assert.Equal(1, ventana.tabFrame.SelectedIndex)
            Assert.True(ventana.oClientes.Enabled)
            Assert.True(nuevoCliente(ventana, "Ana María", "001-1234567-8"))
            ' "00112345678" has the same digits as Ana María's identification without the dashes.
            ' It is rejected as hers, so identifications are compared without their dashes.
            Assert.False(nuevoCliente(ventana, "Otra", "00112345678"))
            Assert.Contains("ya pertenece a Ana María Pérez", mensajes.Textos.Last)
            ' A blank name is rejected, but an empty identification is accepted. That leaves
            ' exactly two clients.
            Assert.False(nuevoCliente(ventana, " ", ""))
            Assert.True(nuevoCliente(ventana, "Luis", ""))
            Assert.Equal(2, ventana.oLoans.spClientesTA.spClientesCount)

            ' Searching by part of the identification finds one client and loads that client into
            ' the form. The following guardarCliente therefore updates Ana María rather than
            ' creating a new client.
            Dim encontrados = ventana.oClientes.buscarClientes("1234567")
            Assert.Equal(1, encontrados.Count)
            Assert.Equal("Ana María", ventana.oClientes.txtNombres.Text)
            ventana.oClientes.txtTelefono.Text = "809-555-1212"
            Assert.True(ventana.oClientes.guardarCliente())
            Dim id As Integer = CInt(encontrados(0).ClienteID)
            Assert.Equal("809-555-1212", ventana.oLoans.retrieveCliente(id).Telefono)
            ' The lowercase "pérez" matches both clients. With more than one result the list tab
            ' is the one selected.
            Assert.Equal(2, ventana.oClientes.buscarClientes("pérez").Count)
            Assert.Same(ventana.oClientes.TabListaClientes, ventana.oClientes.TabClientes.SelectedTab)
            Assert.Equal(0, ventana.oClientes.buscarClientes("nadie").Count)
            Assert.Equal("No se encontró el parámetro que busca.", mensajes.Textos.Last)

            ' Clearing the form first shows that switchToManejarCliente reloads the client by ID.
            ventana.oClientes.nuevoCliente()
            ventana.switchToManejarCliente(id)
            Assert.Equal("Ana María", ventana.oClientes.txtNombres.Text)
            Assert.Equal("Ana María Pérez", ventana.oLoans.spClientesTA.spClienteRetrieveNombre(id))

            ' A loan row inserted straight into the table for this client is enough for
            ' borrarCliente to refuse the deletion and name the client.
            accesoDatos.ejecutar("INSERT INTO prestamos (PrestamoID, ClienteID) VALUES ('P-1', @p0)", id)
            ventana.oClientes.borrarCliente()
            Assert.Equal("Ana María Pérez tiene préstamos y no puede ser borrado.", mensajes.Textos.Last)

            ' Filtering the item list with the lowercase "luis" leaves Luis Pérez. elegir takes
            ' that row and does not mark the choice as cancelled.
            Dim lista As New CoreBase.frmItemList(ventana.oLoans.coreDataCopy, ventana.oConfig, loadingOption.Individuales)
            lista.Show()
            lista.txtFiltro.Text = "luis"
            lista.elegir()
            Assert.Equal("Luis Pérez", lista.individualName)
            Assert.False(lista.operacionCancelada)
        End Using
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub CadaBotonDeInicioLlevaASuPestanaYLaFlechaSenalaPorDondeEmpezar()
        Dim ventana As frmPresTent = abrirVentana("CLI2")
        Dim inicio = ventana.oInicioControl
        Using mensajes As New Mensajes
            ' With no clients yet, the start page's arrow points at Nuevo Cliente.
            inicio.senalar()
            Assert.Same(inicio.btnNuevoCliente, inicio.botonSenalado)
            ' Each start button is paired with the tabFrame index it must open. SwithToInicio runs
            ' before each click so every button starts from the start page.
            For Each caso In {(inicio.btnNuevoCliente, 1), (inicio.btnRecursosHumanos, 2), (inicio.btnSeguros, 3), (inicio.btnContabilidad, 4), (inicio.btnInventario, 5)}
                ventana.SwithToInicio()
                pulsar(caso.Item1)
                Assert.Equal(caso.Item2, ventana.tabFrame.SelectedIndex)
            Next
            Assert.True(nuevoCliente(ventana, "Ana", ""))
            ' Once a client exists, the arrow moves to Gestionar Préstamo. That button opens tab 0
            ' and the inner TabLoanTech tab 1.
            inicio.senalar()
            Assert.Same(inicio.bntGestionarPrestamo, inicio.botonSenalado)
            ventana.SwithToInicio()
            pulsar(inicio.bntGestionarPrestamo)
            Assert.Equal(0, ventana.tabFrame.SelectedIndex)
            Assert.Equal(1, ventana.ManageLoan.TabLoanTech.SelectedIndex)
        End Using
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub LosDatosDeContactoSeGuardanYSeVenEnLaFichaDelCliente()
        Dim ventana As frmPresTent = abrirVentana("CLI3")
        Using mensajes As New Mensajes
            Assert.True(nuevoCliente(ventana, "Ana", ""))
            Dim id As Integer = CInt(ventana.oClientes.curClienteRow.ClienteID)
            Dim direccion As New CoreBase.frmAddAddress(ventana.oConfig, id, Entidades.Clientes, ventana.oLoans.spDireccionesTable.NewspDireccionesRow, False, ventana.oLoans.oLoans, False)
            ' Saving an address with empty boxes fails and shows "Debe entrar dirección.". It
            ' succeeds once Direccion and Ciudad are filled.
            Assert.False(direccion.entrada.guardar())
            Assert.Equal("Debe entrar dirección.", mensajes.Textos.Last)
            direccion.entrada.cajas("Direccion").Text = "Calle 5"
            direccion.entrada.cajas("Ciudad").Text = "Santiago"
            Assert.True(direccion.entrada.guardar())
            Dim referencia As New CoreBase.frmReferencias(ventana.oConfig, id, Entidades.Clientes, ventana.oLoans.spReferenciaTable.NewspReferenciasRow, False, ventana.oLoans.oLoans)
            referencia.entrada.cajas("Nombre").Text = "Rosa"
            Assert.True(referencia.entrada.guardar())

            ventana.switchToManejarCliente(id)
            ' Each row of lstDatos becomes "label: value" from its text and first sub-item. The
            ' address appears as "Calle 5, Santiago".
            Dim datos = ventana.oClientes.lstDatos.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & ": " & i.SubItems(1).Text).ToList
            Assert.Contains("Dirección: Calle 5, Santiago", datos)
            Assert.Contains("Referencia: Rosa", datos)
        End Using
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub LaCopiaDeUnDocumentoSeGuardaYSeDescargaEnLaCarpetaDelCliente()
        Dim ventana As frmPresTent = abrirVentana("CLI4")
        Using mensajes As New Mensajes
            Dim archivo As String = IO.Path.Combine(IO.Path.GetTempPath(), "cedula-cli4.txt")
            IO.File.WriteAllText(archivo, "copia de cédula")
            ' Stores the temporary file as a document copy under ID 7, of type otros, for a
            ' client.
            ventana.oLoans.guardarCopia(7, DigitalFilesTypes.otros, Entidades.Clientes, 1, archivo)
            ' The download writes exactly one file, with the stored content, into a path that
            ' contains the client's name.
            Dim escritos = ventana.oLoans.descargarDigitalCopia(7, "Ana Pérez", Entidades.Clientes, DigitalFilesTypes.otros, Long.MinValue)
            Assert.Equal("copia de cédula", IO.File.ReadAllText(Assert.Single(escritos)))
            Assert.Contains("Ana Pérez", escritos(0))
            ' Asking for a POA copy of the same ID finds nothing. It returns an empty list and
            ' shows the "no copies" message.
            Assert.Empty(ventana.oLoans.descargarDigitalCopia(7, "Ana Pérez", Entidades.Clientes, DigitalFilesTypes.POA, Long.MinValue))
            Assert.Equal("No hay copias de documentos guardadas.", mensajes.Textos.Last)
        End Using
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub LasGarantiasSonDelClienteODelCoDeudorDelPrestamo()
        Dim ventana As frmPresTent = abrirVentana("CLI5")
        Using mensajes As New Mensajes
            accesoDatos.ejecutar("INSERT INTO prestamos (PrestamoID, ClienteID) VALUES ('P-1', 3)")
            ' The loan is read back through the typed table so the dialog receives a real
            ' spPrestamosRow.
            Dim prestamo = accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos")(0)
            Dim dialogo As New ProBase.frmGarantiaPro(prestamo, ventana, tipoDePerfil.Cliente)
            ' A guarantee with no article is rejected, and so is a non-numeric value such as
            ' "diez". Only "45000" is accepted, and the guarantee takes client 3, the loan's
            ' client.
            Assert.False(dialogo.garantias.agregar())
            dialogo.garantias.cajas("Articulo").Text = "Motocicleta"
            dialogo.garantias.cajas("ValorUnidad").Text = "diez"
            Assert.False(dialogo.garantias.agregar())
            dialogo.garantias.cajas("ValorUnidad").Text = "45000"
            Assert.True(dialogo.garantias.agregar())
            Assert.Equal(3, dialogo.garantias.clienteID)
            Assert.Equal(1, dialogo.curGarantiasTable.Count)
            ' Opening the guarantee dialog of the Garante profile for this loan throws.
            Assert.Throws(Of Exception)(Function() New CoreBase.frmGarantia(prestamo, ventana, tipoDePerfil.Garante))
        End Using
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub UnFormatoDeIDNuevoApareceEnLaFichaDelCliente()
        Dim ventana As frmPresTent = abrirVentana("CLI6")
        Using mensajes As New Mensajes
            ' The ID boxes are loaded before the new format exists, which is why reloadIDTypeBox
            ' must run later.
            ventana.oClientes.loadIDBoxes()
            Dim formatos As New CoreBase.frmIDFormat(ventana.oLoans.coreDataCopy, 1)
            formatos.txtNombre.Text = "cédula"
            ' "cédula" is rejected because it differs from the existing "Cédula" only in case.
            ' "Pasaporte" is accepted, and after the reload the box lists both names.
            Assert.False(formatos.guardarFormato(0))
            formatos.txtNombre.Text = "Pasaporte"
            Assert.True(formatos.guardarFormato(0))
            ventana.oClientes.reloadIDTypeBox()
            Assert.Equal({"Cédula", "Pasaporte"}, ventana.oClientes.cbxTipoID.Items.Cast(Of String).ToArray)
        End Using
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub ElFormularioDeSolicitudLlevaElNombreDeLaEmpresa()
        Dim ventana As frmPresTent = abrirVentana("CLI7")
        ' formularioDeSolicitud returns the path of the file it writes. The file carries "Empresa
        ' CLI7", the name the fixture gave the company created with code CLI7.
        Dim texto As String = IO.File.ReadAllText(ventana.oLoans.formularioDeSolicitud())
        Assert.Contains("Empresa CLI7", texto)
        Assert.Contains("Formulario de Solicitud de Préstamo", texto)
        ventana.Dispose()
    End Sub
End Class
