Imports System.Reflection
Imports coreTypes
Imports CoreDB

''' <summary>The actions of the loan list's context menu on a loan.</summary>
<Collection("BaseDeDatos")>
Public Class AccionesTests
    ''' <summary>
    ''' Supplied by xUnit through the "BaseDeDatos" collection, so every test in the class shares
    ''' one fixture and they do not run in parallel with each other.
    ''' </summary>
    Private ReadOnly fixture As BaseDeDatosFixture

    Public Sub New(fixture As BaseDeDatosFixture)
        Me.fixture = fixture
    End Sub

    ''' <summary>
    ''' A company with loan P-1 of Ana Gómez (co-debtor Luis Mota, second co-debtor Eva Ruiz): 3
    ''' monthly installments of 110, the first paid, the second overdue; and P-3, a loan of Eva's.
    ''' P-1 is the focused loan of the list.
    ''' </summary>
    Private Function ventanaConPrestamo(codigo As String) As frmPresTent
        ' Each test passes its own company code, so the data it inserts does not meet that of
        ' another test.
        fixture.crearEmpresa(codigo)
        ' Taken once, so that every date below is measured from the same day even if the clock
        ' passes midnight.
        Dim hoy As Date = Date.Today
        ' The loan rows below refer to these clients as 1, 2 and 3, so they rely on the inserts
        ' getting those IDs in this order.
        accesoDatos.ejecutar("INSERT INTO clientes (Nombres, Apellidos) VALUES ('Ana', 'Gómez'), ('Luis', 'Mota'), ('Eva', 'Ruiz')")
        ' P-1 is Ana's (1) with Luis (2) as GaranteID and Eva (3) as PrestamoGID: 300 lent two
        ' months ago in 3 monthly payments of 110. P-3 is Eva's own: 100 in one payment of 110,
        ' with no co-debtors and no installment rows.
        accesoDatos.ejecutar("INSERT INTO prestamos (PrestamoID, ClienteID, GaranteID, PrestamoGID, EmpleadoID, OficinaID, Etapa, Estado, Fecha, MontoPrestamo, MontoAprobado, CantidadDeCuotas, MontoPorPagos, FrecuenciaDePagos, Incurrimiento, Interes) VALUES " &
                             "('P-1', 1, 2, 3, 1, 1, @p0, @p1, @p2, 300, 300, 3, 110, @p3, 0, 1), ('P-3', 3, NULL, NULL, 1, 1, @p0, @p1, @p2, 100, 100, 1, 110, @p3, 0, 1)",
                             etapaDePrestamo.Activo, estadoDePrestamo.Cumpliendo, hoy.AddMonths(-2), FrecuenciaDePagos.mensual)
        ' Installment n falls due n−2 months from today less one day: 1 about a month ago and
        ' paid, 2 yesterday and so overdue, 3 in about a month. Each is 110, of which 100 is
        ' capital and 10 interest.
        For numero As Integer = 1 To 3
            accesoDatos.ejecutar("INSERT INTO cuotas (PrestamoID, Numero, Fecha, Monto, Principal, Estado) VALUES ('P-1', @p0, @p1, 110, 100, @p2)",
                                 numero, hoy.AddMonths(numero - 2).AddDays(-1), If(numero = 1, estados.Cancelado, estados.Adelantada))
        Next
        Dim login As New frmLogin
        ' Signs in as the administrator and puts its role and EmpleadoID into the configuration
        ' that the loan window is built from.
        Dim credencial = login.oDataBase.authenticateMember(New credentias With {.usuario = "admin", .clave = "secreto"})
        login.oDataBase.oConfig.curEmpleadoCargo = credencial.mRecursoRol
        login.oDataBase.oConfig.curEmpleadoID = credencial.EmpleadoID
        Dim ventana As New frmPresTent(login.oDataBase.oConfig, login)
        ' The window is never shown, so the control's non-public Load handler is called by
        ' reflection, with no sender and empty arguments.
        ventana.ManageLoan.GetType().GetMethod("LoanControl_Load", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ventana.ManageLoan, {Nothing, EventArgs.Empty})
        ' Lists only P-1 in the loan list, with Todas as the filter.
        ventana.ManageLoan.downloadPrestamos("P-1", apartaciones.Todas, 0, True)
        enfocar(ventana.ManageLoan, "P-1")
        Return ventana
    End Function

    Private Shared Sub enfocar(pantalla As LoanControl, prestamoID As String)
        ' Reading Handle creates the native list view when it does not exist yet, so that the
        ' selection and focus set below act on a real control; the assertion also checks that it
        ' was created.
        Assert.NotEqual(IntPtr.Zero, pantalla.ListPrestamos.Handle)
        ' First throws when no item shows this loan ID, which stops the test right here.
        Dim item As ListViewItem = pantalla.ListPrestamos.Items.Cast(Of ListViewItem).First(Function(i) i.Text = prestamoID)
        item.Selected = True
        item.Focused = True
    End Sub

    ''' <summary>
    ''' Raises a non-public event handler by name with no sender and empty arguments, just as a
    ''' click on the control would reach it.
    ''' </summary>
    Private Shared Sub clic(objeto As Object, metodo As String)
        Dim tipo As Type = objeto.GetType()
        ' DeclaredOnly limits each lookup to one type, so the loop climbs BaseType until it
        ' reaches the type that declares the handler. When no type in the chain declares it, tipo
        ' becomes Nothing and the lookup throws.
        While tipo.GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly) Is Nothing
            tipo = tipo.BaseType
        End While
        tipo.GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly).Invoke(objeto, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Clicks an item of the loan menu as the program joins it, while a user answers what it opens:
    ''' Yes to its questions (their texts are returned) and, once each, its other dialogs through responder
    ''' (after the tick, so that a box the answer opens is answered in turn).
    ''' </summary>
    Private Shared Function menu(item As ToolStripMenuItem, responder As Action(Of Form)) As List(Of String)
        ' textos keeps each question's text in the order it appeared; respondidos makes sure each
        ' other dialog is passed to responder only once, however many ticks see it.
        Dim textos As New List(Of String), respondidos As New HashSet(Of Form)
        ' A WinForms timer ticks on the UI thread, and so it also ticks inside the modal loop that
        ' PerformClick enters when a dialog opens. Using disposes it once the click returns, so no
        ' tick runs after menu ends.
        Using reloj As New Timer With {.Interval = 100}
            AddHandler reloj.Tick, Sub()
                                       ' ToList takes a snapshot of the open forms, because the
                                       ' clicks and closes done in the loop change
                                       ' Application.OpenForms while it is being walked.
                                       For Each ventana As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible AndAlso f.Modal).ToList
                                           If ventana.GetType().Name = "MessageBoxForm" Then
                                               ' The message box keeps its text in a non-public
                                               ' field, which is read by reflection before the box
                                               ' is answered.
                                               textos.Add(CStr(ventana.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(ventana)))
                                               Dim si As Button = ventana.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.DialogResult = DialogResult.Yes OrElse b.Text.Replace("&", "") = "Yes")
                                               ' A box with no Yes button, such as one that only
                                               ' informs, is closed instead; its text has already
                                               ' been kept.
                                               If si Is Nothing Then ventana.Close() Else si.PerformClick()
                                           ElseIf respondidos.Add(ventana) Then
                                               ' BeginInvoke posts responder to run after this tick
                                               ' returns, so that any box its answer opens is seen
                                               ' and answered by a later tick.
                                               ventana.BeginInvoke(responder, ventana)
                                           End If
                                       Next
                                   End Sub
            reloj.Start()
            ' PerformClick raises Click only on an enabled and available item, so both are set
            ' first, whatever state the menu left them in.
            item.Enabled = True : item.Available = True
            item.PerformClick()
        End Using
        Return textos
    End Function

    Private Shared Function prestamo(columna As String, Optional id As String = "P-1") As Object
        ' A column name cannot be a parameter, so it is joined into the SQL text; only the loan ID
        ' is bound, as @p0. The default reads P-1.
        Return accesoDatos.escalar("SELECT " & columna & " FROM prestamos WHERE PrestamoID = @p0", id)
    End Function

    Private Shared Function documento(nombre As String) As String
        ' Written documents are expected as "<name>.html" in the Documentos folder, named by loan
        ' ID and title, for example "P-1 Carta de Saldo y Paz".
        Return IO.File.ReadAllText(IO.Path.Combine(ProBase.loanDocuments.carpetaDeDocumentos("Documentos"), nombre & ".html"))
    End Function

    <Fact>
    Public Sub LosContratosYDocumentosSalenDeSusModelosConElTituloDeLaEmpresa()
        Dim ventana As frmPresTent = ventanaConPrestamo("ACCIONES1")
        ' The names given to custom contract 1 and custom document 2 become the titles that their
        ' files and headings are checked against below.
        ventana.oLoans.changeParametro(Parametros.ContratoPersonalizado1, "Contrato de Arrendamiento")
        ventana.oLoans.changeParametro(Parametros.DocumentoPersonalizado2, "Carta de Cobro Amistosa")
        ' The shipped contract model, edited in Empresa › Documentos, is the one the contract is written from.
        Dim editor As New Documentos.frmDocuments(Nothing, Nothing, DocumentMode.Reserved, "Contrato")
        ' txtContenido is non-public, so it is reached by reflection as a property and then cast
        ' to the TextBox it holds.
        Dim contenido = DirectCast(editor.GetType().GetProperty("txtContenido", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(editor), TextBox)
        contenido.Text = contenido.Text.Replace("EL ACREEDOR", "LA PRESTAMISTA")
        Using mensajes As New Mensajes
            clic(editor, "cmdGuardar_Click")
        End Using
        Using mensajes As New Mensajes
            clic(ventana.ManageLoan, "ContratoPersonalizadoUnoToolStripMenuItem44_Click")
            clic(ventana.ManageLoan, "DocumentoPersonalizadoDosToolStripMenuItem44_Click")
            ' The payoff letter is asked for directly with P-1's row, not through a menu item.
            ventana.oLoans.CertificacionDeSaldo(ventana.ManageLoan.curPrestamosTable.FindByPrestamoID("P-1"), ventana)
            Assert.Empty(mensajes.Textos)
        End Using
        Assert.Contains("Ana Gómez", documento("P-1 Contrato de Arrendamiento"))
        Assert.Contains("Luis Mota", documento("P-1 Contrato de Arrendamiento"))
        Assert.Contains("LA PRESTAMISTA", documento("P-1 Contrato de Arrendamiento"))
        Assert.Contains("<h1>Carta de Cobro Amistosa</h1>", documento("P-1 Carta de Cobro Amistosa"))
        ' The balance in the letter is 220: installments 2 and 3 of 110 each are still owed, and
        ' installment 1 is paid.
        Assert.Contains(FormatCurrency(220, 2), documento("P-1 Carta de Saldo y Paz"))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub ElModeloDelActoEditadoDesdeElPrestamoEsElDeSuContrato()
        Dim ventana As frmPresTent = ventanaConPrestamo("ACCIONES29")
        ' The loan screen's Actos link opens the act as its box names it; what is saved there writes that act's next contract.
        Dim editor As New Documentos.frmDocuments(Nothing, Nothing, DocumentMode.app, "Pagaré Simple")
        Dim contenido = DirectCast(editor.GetType().GetProperty("txtContenido", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(editor), TextBox)
        contenido.Text = contenido.Text.Replace("EL ACREEDOR", "LA PRESTAMISTA")
        Using mensajes As New Mensajes
            clic(editor, "cmdGuardar_Click")
            ' The act's menu item is clicked right after the save, inside the same message scope,
            ' so the document it writes must already carry the edited text.
            clic(ventana.ManageLoan, "PagaréSimpleToolStripMenuItem_Click")
        End Using
        Assert.Contains("LA PRESTAMISTA", documento("P-1 Pagaré Simple"))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub UnaNotificacionPoneElPrestamoEnCursoYSeConfirmaOSeAnula()
        Dim ventana As frmPresTent = ventanaConPrestamo("ACCIONES2")
        clic(ventana.ManageLoan, "NotificacionDeCobroToolStripMenuItem_Click")
        ' Issuing a notice changes the loan's Estado in the database to NotificaciónenCurso, and
        ' the window is not left creating a report.
        Assert.Equal(CInt(estadoDePrestamo.NotificaciónenCurso), CInt(prestamo("Estado")))
        Assert.False(ventana.creatingInforme)
        ' The notice shows 110, the single overdue installment 2.
        Assert.Contains(FormatCurrency(110, 2), documento("P-1 Notificación de Cobro"))

        ' Confirming takes the loan row, a date and a cost. The 500 is expected as a legal cost
        ' row of P-1, and the state moves on to Notificado.
        ventana.oLoans.oNotificaciones.confirmarNotificacion(ventana.ManageLoan.curPrestamosTable.FindByPrestamoID("P-1"), Date.Today, 500D)
        Assert.Equal(CInt(estadoDePrestamo.Notificado), CInt(prestamo("Estado")))
        Assert.Equal(500D, CDec(accesoDatos.escalar("SELECT Costo FROM costos_legales WHERE PrestamoID = 'P-1'")))
        ' Nothing is in course any more: there is nothing to void.
        Assert.Throws(Of Exception)(Sub() ventana.oLoans.oNotificaciones.anularNotificacion("P-1"))

        ' The legal warning puts a new notice in course, so this time anularNotificacion has
        ' something to void and leaves AdvertenciaAnulada.
        clic(ventana.ManageLoan, "AdvertenciaLegalToolStripMenuItem_Click")
        ventana.oLoans.oNotificaciones.anularNotificacion("P-1")
        Assert.Equal(CInt(estadoDePrestamo.AdvertenciaAnulada), CInt(prestamo("Estado")))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub UnActoLegalLlevaLosDatosDeSuDialogoOSeCancela()
        Dim ventana As frmPresTent = ventanaConPrestamo("ACCIONES3")
        ' Here the seizure dialog is built directly for P-1, and the description typed into it is
        ' what the seizure act must carry.
        Dim embargo As New CoreBase.frmEmbargo(ventana, "P-1")
        embargo.txtDescripcion.Text = "Motocicleta roja placa N123456"
        clic(embargo, "cmdAceptar_Click")
        ' Points the screen at P-1's row before the act is drawn up through selectDoc.
        ventana.ManageLoan.curPrestamoRow = ventana.ManageLoan.curPrestamosTable.FindByPrestamoID("P-1")
        ventana.oLoans.selectDoc(tipoDeDocumento.EmbargoEjecutivo, Nothing, 0D)
        Assert.Contains("Motocicleta roja placa N123456", documento("P-1 Embargo Ejecutivo"))
        Assert.Equal(CInt(estadoDePrestamo.EmbargoEnCurso), CInt(prestamo("Estado")))

        ' A dialog closed without Aceptar leaves no act to draw up.
        Dim subasta As New CoreBase.frmSubasta(ventana, "P-1")
        clic(subasta, "cmdCancelar_Click")
        Using mensajes As New Mensajes
            ' After the cancelled auction dialog, selectDoc returns Nothing and shows exactly one
            ' message; the seizure state set before stays.
            Assert.Null(ventana.oLoans.selectDoc(tipoDeDocumento.subasta, Nothing, 0D))
            Assert.Equal({"La operación ha sido cancelada."}, mensajes.Textos)
        End Using
        Assert.Equal(CInt(estadoDePrestamo.EmbargoEnCurso), CInt(prestamo("Estado")))

        ' With no loan in the list, each act's menu item tells of the error and the program goes on.
        ventana.ManageLoan.ListPrestamos.Items.Clear()
        Using mensajes As New Mensajes
            For Each acto In {"EmbargoEjecutivoToolStripMenuItem_Click", "FijaciónDeEdictoToolStripMenuItem_Click", "VentaPorSubastaToolStripMenuItem_Click", "SolicitudDeFurezaPúblicaToolStripMenuItem_Click"}
                clic(ventana.ManageLoan, acto)
            Next
            ' Four items, four messages: each handler reports its error once and the loop goes on
            ' to the next.
            Assert.Equal(4, mensajes.Textos.Count)
        End Using
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub CambiarElEstadoDesactivaLoPendienteYQuedaEnLasAnotaciones()
        Dim ventana As frmPresTent = ventanaConPrestamo("ACCIONES4")
        Dim fila = ventana.ManageLoan.curPrestamosTable.FindByPrestamoID("P-1")
        ' The pending charges are disabled first, and only then is the state changed to closed by
        ' payment in kind.
        ventana.oLoans.desactivarPendientes("P-1")
        ventana.oLoans.modificarEstado(fila, estadoDePrestamo.Cerrado_por_dación_en_pago, etapaDePrestamo.Cerrado)
        Assert.Equal(CInt(etapaDePrestamo.Cerrado), CInt(prestamo("Etapa")))
        Assert.Equal(CInt(estadoDePrestamo.Cerrado_por_dación_en_pago), CInt(prestamo("Estado")))
        Assert.Equal("El estado del Préstamo P-1 es ahora Cerrado por dación en pago.", ventana.statusText.Text)
        ' Two rows: installments 2 and 3 become Inhabilitado, while the paid installment 1 keeps
        ' its own state.
        Assert.Equal(2L, CLng(accesoDatos.escalar("SELECT count(*) FROM cuotas WHERE PrestamoID = 'P-1' AND Estado = @p0", estados.Inhabilitado)))
        ' Disabled charges are no longer owed, as the payment form leaves them out.
        Assert.Equal(0D, ventana.oLoans.calcularSaldo(fila, Date.Today, False, True, New loanBase.Saldos, False))
        ' A Notificado loan settled administratively is expected to map to NotificadoSaldado.
        Assert.Equal(estadoDePrestamo.NotificadoSaldado, ventana.oLoans.saldarPrestamoEstado(estadoDePrestamo.Notificado, enumCCD.saldadoAdministrativo))

        ' This first note is written straight through guardarAnotaciones, the second one through
        ' the notes window below.
        ventana.oLoans.guardarAnotaciones("Cerrado por dación", "P-1", 1, 1, Now, False, tipoDeSeguimientos.Ninguno, False, Date.MinValue, Nothing, True)
        Dim notas As New CoreBase.frmAnotaciones
        notas.notasMode("P-1", 1, 1, tipoDeSeguimientos.Ninguno, ventana)
        notas.txtNotas.Text = "Entregó el vehículo"
        clic(notas, "cmdGuardar_Click")
        ' A fresh window is built, so that the list below comes from what was saved and not from
        ' the window that typed it.
        notas = New CoreBase.frmAnotaciones
        notas.notasMode("P-1", 1, 1, tipoDeSeguimientos.Ninguno, ventana)
        Assert.True(notas.loadNotes)
        ' The note saved last is listed first, and the note's text sits in the third column
        ' (SubItems(2)).
        Assert.Equal({"Entregó el vehículo", "Cerrado por dación"}, notas.lstNotas.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub LosPrestamosPasanAOtroEmpleadoYAColeccion()
        Dim ventana As frmPresTent = ventanaConPrestamo("ACCIONES5")
        ' The administrator is EmpleadoID 1, so Rosa, the notary inserted here, is expected to get
        ' 2, as checked below.
        accesoDatos.ejecutar("INSERT INTO empleados (Nombres, Apellidos, Cargo, OficinaID) VALUES ('Rosa', 'Díaz', @p0, 1)", RecursoRol.Notario)
        Dim notario As New CoreBase.frmGetRecurso(ventana, RecursoRol.Notario)
        ' Accepting picks the notary the dialog offers, and estaElRecursoElegido confirms that a
        ' choice was made.
        clic(notario, "cmdAceptar_Click")
        Assert.True(notario.estaElRecursoElegido)
        Dim fila = ventana.ManageLoan.curPrestamosTable.FindByPrestamoID("P-1")
        fila.NotarioID = notario.oRecursoRow.EmpleadoID
        ventana.oLoans.actualizarPrestamo(fila)
        Assert.Equal(2, CInt(prestamo("NotarioID")))

        Dim asignar As New ProBase.frmAssign(ventana, False)
        Dim personas = asignar.cbxDe.Items.Cast(Of coreTech.Empleado).ToList
        Using mensajes As New Mensajes
            ' Both P-1 and P-3 were under employee 1, so moving them all to Rosa returns 2 and
            ' shows one message.
            Assert.Equal(2, asignar.transferir(personas.First(Function(p) p.EmpleadoID = 1), personas.First(Function(p) p.EmpleadoID = 2)))
            Assert.Equal({"2 Préstamos han sido trasferidos satisfactoriamente a cargo de Rosa Díaz como representante."}, mensajes.Textos)
        End Using
        Assert.Equal(2, CInt(prestamo("EmpleadoID", "P-3")))

        ' Recursos Humanos › Reasignar Cobrador gives the selected loan back to the administrator.
        Dim cobradores As ComboBox = ventana.ManageLoan.ReasignarToolStrip.ComboBox
        cobradores.SelectedItem = cobradores.Items.Cast(Of coreTech.Empleado).First(Function(p) p.EmpleadoID = 1)
        ' The click opens the reassign drop-down with the administrator selected; the transfer
        ' runs when it closes.
        clic(ventana.ManageLoan, "ReasignarToolStrip_Click")
        Using mensajes As New Mensajes
            clic(ventana.ManageLoan, "ReasignarToolStrip_DropDownClosed")
            Assert.Equal(1, mensajes.Textos.Count)
            ' Only the selected P-1 goes back, so the count is 1 and P-1's EmpleadoID is 1 again.
            Assert.StartsWith("1 Préstamos han sido trasferidos satisfactoriamente", mensajes.Textos(0))
        End Using
        Assert.Equal(1, CInt(prestamo("EmpleadoID")))

        ' Sending P-1 to collection under the notary returns the message as a string and moves the
        ' loan's stage to Legal.
        Assert.Equal("1 Préstamos han sido puestos en colección a cargo de Rosa Díaz.", ventana.oLoans.ponerEnColeccion({"P-1"}, notario.oRecursoRow))
        Assert.Equal(CInt(etapaDePrestamo.Legal), CInt(prestamo("Etapa")))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub LasCarterasGuardanSusPrestamos()
        Dim ventana As frmPresTent = ventanaConPrestamo("ACCIONES6")
        accesoDatos.ejecutar("INSERT INTO carteras (Nombre) VALUES ('Ruta Norte')")
        Dim resultado As Short
        ' Both loans are new to the portfolio, so resultado comes back as 2; adding P-1 again
        ' below gives 0, since nothing new was added.
        ventana.ManageLoan.oCartera.addToCartera(1, 1, {"P-1", "P-3"}, "Ruta Norte", resultado)
        Assert.Equal(2S, resultado)
        ventana.ManageLoan.oCartera.addToCartera(1, 1, {"P-1"}, "Ruta Norte", resultado)
        Assert.Equal(0S, resultado)
        ventana.ManageLoan.oCartera.removeFromCartera(1, 1, {"P-3"})
        ' Evaluated anew on each call, this lists the IDs that refilter returns for group 1 under
        ' the Grupos filter.
        Dim codigos = Function() String.Join(",", ventana.oLoans.refilter(New prestamosDS.spPrestamosDataTable, 1, apartaciones.Grupos).Select(Function(f) CStr(f.PrestamoID)))
        Assert.Equal("P-1", codigos())
        ventana.ManageLoan.oCartera.removeFromCarteras(1, {"P-1"})
        ' With P-1 removed from every portfolio, the list comes back empty.
        Assert.Equal("", codigos())
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub SeVenLosDeudoresSusPrestamosYLasCopiasDelPrestamo()
        Dim ventana As frmPresTent = ventanaConPrestamo("ACCIONES7")
        Dim deudores As New CoreBase.frmCoDeudores(ventana.oLoans.coreDataCopy, "P-1", False, ventana)
        ' The debtors come in this order: the client, the first co-debtor (GaranteID), then the
        ' second one (PrestamoGID).
        Assert.Equal({"Ana Gómez", "Luis Mota", "Eva Ruiz"}, deudores.lstDeudores.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))

        Dim archivo As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(archivo, "carta")
        ' Stores a copy of the temporary file as P-1's approval letter; it is read back below from
        ' the client and loan folder.
        ventana.oLoans.guardarCopia("P-1", DigitalFilesTypes.CartaAprobacion, Entidades.Prestamos, 1, archivo)
        ' With P-1 and P-3 listed, the copies are those of the selected P-1 while the focus rests on P-3.
        ventana.ManageLoan.downloadPrestamos(Nothing, apartaciones.Todas, 0, True)
        enfocar(ventana.ManageLoan, "P-1")
        ' Focus moves to P-3 while P-1 stays selected, so the copies shown must follow the
        ' selection and not the focus.
        ventana.ManageLoan.ListPrestamos.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "P-3").Focused = True
        Using mensajes As New Mensajes
            clic(ventana.ManageLoan, "VerCopiasDeDocumentosToolStripMenuItem1_Click")
            Assert.Empty(mensajes.Textos)
        End Using
        ' The copy keeps the temporary file's name under "Ana Gómez/P-1" and the same content.
        Assert.Equal("carta", IO.File.ReadAllText(IO.Path.Combine(ProBase.loanDocuments.carpetaDeDocumentos("Ana Gómez/P-1"), IO.Path.GetFileName(archivo))))
        enfocar(ventana.ManageLoan, "P-1")

        ' Segundo Co-Deudor › Mostrar Préstamo lists the second co-debtor's own loans.
        Using mensajes As New Mensajes
            clic(ventana.ManageLoan, "MostrarPréstamosToolStripMenuItem_Click")
            Assert.Empty(mensajes.Textos)
        End Using
        ' Only P-3 is left listed: the loan of Eva, P-1's second co-debtor.
        Assert.Equal({"P-3"}, ventana.ManageLoan.ListPrestamos.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub LasFechasDeLasCuotasSeMuevenYLosMontosSeRecalculan()
        Dim ventana As frmPresTent = ventanaConPrestamo("ACCIONES8")
        Dim fila = ventana.ManageLoan.curPrestamosTable.FindByPrestamoID("P-1")
        ' Re-queried on each call, so every comparison below sees the dates as they are in the
        ' database at that moment.
        Dim fechas = Function() accesoDatos.llenar(New DataTable, "SELECT Fecha FROM cuotas WHERE PrestamoID = 'P-1' ORDER BY Numero").Rows.Cast(Of DataRow).Select(Function(r) CDate(r(0))).ToArray
        ' The monthly installments 2 and 3 fall due on 20 January and 20 February next year.
        Dim enero As New Date(Date.Today.Year + 1, 1, 20)
        ' Installment 2 goes to 20 January next year and installment 3 one month later;
        ' installment 1 keeps its date.
        accesoDatos.ejecutar("UPDATE cuotas SET Fecha = @p0 + (Numero - 2) * interval '1 month' WHERE PrestamoID = 'P-1' AND Numero > 1", enero)
        Dim antes As Date() = fechas()
        ' Installments 2 and 3 carry insurance, due with them.
        accesoDatos.ejecutar("INSERT INTO seguros_pagos (PrestamoID, Numero, Fecha, Monto) SELECT PrestamoID, Numero, Fecha, 5 FROM cuotas WHERE PrestamoID = 'P-1' AND Numero > 1")
        ' The first pending installment now falls on 20 February and the next keeps the monthly 20th; the paid one stays.
        Assert.True(ventana.oLoans.refecharCuotas(fila, enero.AddMonths(1), False, True, True, 0, Nothing, False, Nothing))
        Assert.Equal({antes(0), enero.AddMonths(1), enero.AddMonths(2)}, fechas())
        ' Skipping installment 2's date moves it to installment 3's, and 3 one month on.
        Assert.Equal(1, ventana.oLoans.saltarFecha({"P-1"}, ventana.ManageLoan.curPrestamosTable, enero.AddMonths(1)))
        Assert.Equal({antes(0), enero.AddMonths(2), enero.AddMonths(3)}, fechas())
        Assert.Equal({enero.AddMonths(2), enero.AddMonths(3)}, accesoDatos.llenar(New DataTable, "SELECT Fecha FROM seguros_pagos WHERE PrestamoID = 'P-1' ORDER BY Numero").Rows.Cast(Of DataRow).Select(Function(r) CDate(r(0))))

        ventana.oLoans.calcularInteres(fila, Date.Today, True, 0, False, True)
        ' 330 is the three installments of 110; 10 is the interest in paid installment 1 (110 −
        ' 100); 200 is the capital of installments 2 and 3.
        Assert.Equal(330D, CDec(prestamo("MontoEstimadoAlTermino")))
        Assert.Equal(10D, CDec(prestamo("GananciaCobrada")))
        Assert.Equal(200D, CDec(prestamo("BalanceCorriente")))
        ' Modificar Término: what is pending is paid in one installment from the first pending date; the
        ' insurance of installment 3, now past the last one, is listed on the last one's row.
        Dim termino As New CoreBase.frmModificarTermino(ventana, fila)
        ' Asks for all that is pending to be paid in one installment.
        termino.nudCuotas.Value = 1
        Using mensajes As New Mensajes
            clic(termino, "cmdAceptar_Click")
            Assert.Empty(mensajes.Textos)
        End Using
        ' The second row of the list now carries installment 3's insurance of 5.
        Assert.Equal(FormatCurrency(5, 2), ventana.ManageLoan.ListCuotas.Items(1).SubItems(ventana.ManageLoan.listCuotaSeguro.Index).Text)
        ' 220 is the two pending installments of 110, joined into one.
        Assert.Equal("El término del Préstamo P-1 ha sido cambiado a 1 cuotas pendientes de " & FormatCurrency(220, 2) & ".", ventana.statusText.Text)
        ' Only the paid installment and the single new one remain, the new one due on installment
        ' 2's date.
        Assert.Equal({antes(0), enero.AddMonths(2)}, fechas())
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub ElDeudorRecibeElAvisoPorWhatsAppYLaNotificacionPorCorreo()
        Dim ventana As frmPresTent = ventanaConPrestamo("ACCIONES9")
        ' The WhatsApp number 829-555-1234 is the one read back below, with its digits only, from
        ' the stub service.
        accesoDatos.ejecutar("INSERT INTO telefonia (EntidadID, EntidadTipo, Numero, Tipo) VALUES (1, @p0, '809-555-0000', 'Casa'), (1, @p0, '829-555-1234', 'WhatsApp')", Entidades.Clientes)
        accesoDatos.ejecutar("INSERT INTO email (EntidadID, EntidadTipo, EmailAddress) VALUES (1, @p0, 'ana@correo.com')", Entidades.Clientes)
        Dim datos As String = IO.Path.Combine(IO.Path.GetTempPath, "acciones-servicios-" & Guid.NewGuid.ToString("N"))
        Dim script As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/servicios.py"))
        ' Launches the stub services script on port 18808, keeping what it records in a fresh
        ' temporary folder.
        Dim servicios As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", """" & script & """ --puerto 18808 --datos " & datos) With {.UseShellExecute = False})
        ' aiosmtpd listens on 18825 and prints each message it receives to standard output, which
        ' is redirected so the recipient can be checked.
        Dim correo As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m aiosmtpd -n -l 127.0.0.1:18825") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            ' Waits until both ports accept connections, so the messages are not sent before the
            ' servers are ready.
            BaseDeDatosFixture.esperarPuerto(18808, 18825)
            ' These shared settings point WhatsApp and mail at the local stubs.
            Config.curConf.servidorDeServicios = "http://127.0.0.1:18808/"
            Config.curConf.servidorSMTP = "127.0.0.1"
            Config.curConf.puertoSMTP = 18825
            ' With P-1 and P-3 listed, the reminder goes to the selected P-1 while the focus rests on P-3.
            ventana.ManageLoan.downloadPrestamos(Nothing, apartaciones.Todas, 0, True)
            enfocar(ventana.ManageLoan, "P-1")
            ventana.ManageLoan.ListPrestamos.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "P-3").Focused = True
            Using mensajes As New Mensajes
                clic(ventana.ManageLoan, "PagoAtrasadoToolStripMenuItem_Click")
                enfocar(ventana.ManageLoan, "P-1")
                clic(ventana.ManageLoan, "mnuNotificacionPorEmail_Click")
                ' The mail goes to Ana's only address, and that confirmation is the one message
                ' shown.
                Assert.Equal({"La Notificación de Cobro ha sido enviada a ana@correo.com."}, mensajes.Textos)
            End Using
            Dim enviados As String = New Net.WebClient With {.Encoding = Text.Encoding.UTF8}.DownloadString("http://127.0.0.1:18808/whatsapp/8295551234")
            ' The reminder reports 110 overdue in 1 installment: only installment 2, due
            ' yesterday, is past due.
            Assert.Contains("tiene " & 110D.ToString("N2") & " en pagos atrasados (1 cuotas)", enviados)
        Finally
            ' Gives the servers half a second before they are killed; Kill runs in Finally, even
            ' when an assertion fails.
            Threading.Thread.Sleep(500)
            servicios.Kill()
            correo.Kill()
        End Try
        ' After the kill, ReadToEnd returns what the mail server printed, including the recipient
        ' header.
        Assert.Contains("To: ana@correo.com", correo.StandardOutput.ReadToEnd)
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub RenegociarReparteLoPendienteEnNuevasCuotas()
        Dim ventana As frmPresTent = ventanaConPrestamo("ACCIONES10")
        Dim fila = ventana.ManageLoan.curPrestamosTable.FindByPrestamoID("P-1")
        ' 30 paid on account of installment 2 (its 10 of interest, 20 of capital) is not spread again and stays collected with it.
        Call New loanBase.Cobros(ventana.oLoans.oLoans).aplicarPago(fila, 30, Date.Today, "R1", 1)
        Dim dialogo As New CoreBase.frmRefinanciar(ventana, fila, tipoDeRestructuracion.Refinanciación, ventana.ManageLoan.oCoreCredit())
        ' The dialog offers 2 installments, the number still pending.
        Assert.Equal(2D, dialogo.nudCuotas.Value)
        ' 190 is 220 less the 30 paid; 180 is the 200 of capital less the 20 paid.
        Assert.Equal("Pendiente: " & FormatCurrency(190, 2) & "   Capital pendiente: " & FormatCurrency(180, 2), dialogo.lblDeuda.Text)
        dialogo.nudCuotas.Value = 4
        dialogo.dtpPrimera.Value = Date.Today.AddDays(30)
        Using mensajes As New Mensajes
            clic(dialogo, "cmdAceptar_Click")
            ' 190 spread over 4 installments gives 47.5 each, the first due 30 days from today.
            Assert.Equal({"El Préstamo P-1 ha sido renegociado en 4 cuotas de " & FormatCurrency(47.5, 2) & " a partir del " & Date.Today.AddDays(30).ToLongDateString & "."}, mensajes.Textos)
        End Using
        Dim cuotas As DataTable = accesoDatos.llenar(New DataTable, "SELECT Numero, Fecha, Monto, Principal, Estado FROM cuotas WHERE PrestamoID = 'P-1' ORDER BY Numero")
        ' Installment 1 stays paid, installment 2 stays closed at its 30, and the four new
        ' installments are numbered 3 to 6.
        Assert.Equal({1, 2, 3, 4, 5, 6}, cuotas.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("Numero"))))
        Assert.Equal({30D, 20D, CInt(estados.Cancelado)}, {CDec(cuotas.Rows(1)("Monto")), CDec(cuotas.Rows(1)("Principal")), CInt(cuotas.Rows(1)("Estado"))})
        ' Installment 6, the fourth new one, falls three months after the first new date.
        Assert.Equal(Date.Today.AddDays(30).AddMonths(3), CDate(cuotas.Rows(5)("Fecha")))
        ' Each new installment carries 180 / 4 = 45 of capital.
        Assert.Equal({47.5D, 45D}, {CDec(cuotas.Rows(5)("Monto")), CDec(cuotas.Rows(5)("Principal"))})
        Assert.Equal(CInt(estadoDePrestamo.Renegociado), CInt(prestamo("Estado")))
        ' Capital still owed is 180; collected so far is 110 for installment 1 plus the 30.
        Assert.Equal({180D, 140D}, {CDec(prestamo("BalanceCorriente")), CDec(prestamo("MontoCobrado"))})
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub ReacreditarSumaLoPrestadoYAnularElAbonoLoVuelveADeber()
        Dim ventana As frmPresTent = ventanaConPrestamo("ACCIONES10B")
        Dim fila = ventana.ManageLoan.curPrestamosTable.FindByPrestamoID("P-1")
        Dim cobros As New loanBase.Cobros(ventana.oLoans.oLoans)
        ' R1 pays a fee whose id is installment 2's in full, then 30 on account of installment 2.
        accesoDatos.ejecutar("INSERT INTO moras (MoraID, PrestamoID, Numero, Fecha, Monto) VALUES (2, 'P-1', 2, @p0, 5)", Date.Today.AddDays(-40))
        ' 35 covers the fee of 5 in full and puts 30 on account of installment 2.
        cobros.aplicarPago(fila, 35, Date.Today, "R1", 1)
        Dim dialogo As New CoreBase.frmRefinanciar(ventana, fila, tipoDeRestructuracion.Revolver, ventana.ManageLoan.oCoreCredit())
        ' Revolver lends 100 more on top of the loan.
        dialogo.txtAdicional.Text = "100"
        Using mensajes As New Mensajes
            clic(dialogo, "cmdAceptar_Click")
            ' Installment 2, closed at the 30 paid on account, shows R1 as its receipt, and a fee on it lands on its row.
            accesoDatos.ejecutar("INSERT INTO moras (PrestamoID, Numero, Fecha, Monto) VALUES ('P-1', 2, @p0, 5)", Date.Today)
            ' Redrawing the installment list runs after the new fee is inserted, so it must place
            ' that fee on installment 2's row; one message is expected in all.
            ventana.ManageLoan.distributeCuotas(fila)
            Assert.Single(mensajes.Textos)
        End Using
        Assert.Equal({"1", "2", "3", "4"}, ventana.ManageLoan.ListCuotas.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(4).Text))
        Assert.Equal("R1", ventana.ManageLoan.ListCuotas.Items(1).SubItems(ventana.ManageLoan.listRecibo.Index).Text)
        ' What was lent again is lent and approved.
        Assert.Equal({400D, 400D}, {CDec(prestamo("MontoPrestamo")), CDec(prestamo("MontoAprobado"))})
        ' Voiding R1 makes the 30 owed again (20 of it capital) and leaves only installment 1 collected.
        cobros.anularRecibo("R1")
        ventana.oLoans.actualizarCuota(fila, Date.Today)
        Assert.Equal({320D, 300D}, ventana.oLoans.deudaPendiente("P-1"))
        ' With R1 void, only installment 1's 110 is still collected.
        Assert.Equal(110D, CDec(prestamo("MontoCobrado")))
        ' Reacreditar Cuota restores R1: installment 2 is closed again at the 30 with R1 and its date, and the fee is paid again.
        Dim mensaje As String = Nothing
        Dim cuota2 As Long = CLng(accesoDatos.escalar("SELECT CuotaID FROM cuotas WHERE PrestamoID = 'P-1' AND Numero = 2"))
        ventana.oLoans.reacreditarCuota(cuota2, fila, 1, mensaje)
        Dim cuota As DataRow = accesoDatos.llenar(New DataTable, "SELECT Estado, Recibo, FechaSaldada FROM cuotas WHERE PrestamoID = 'P-1' AND Numero = 2").Rows(0)
        ' Restoring R1 closes installment 2 again with R1 as its receipt and today as the day it
        ' was settled.
        Assert.Equal(New Object() {CInt(estados.Cancelado), "R1", Date.Today}, {CInt(cuota("Estado")), cuota("Recibo"), CDate(cuota("FechaSaldada"))})
        ' 140 is 110 again plus the 30 of R1.
        Assert.Equal(140D, CDec(prestamo("MontoCobrado")))
        Assert.Equal(CInt(estados.Cancelado), CInt(accesoDatos.escalar("SELECT Estado FROM moras WHERE MoraID = 2")))
        ' R2 pays 5 on account of a fee of 10 of installment 2; R2 is voided, the fee removed (Eliminar Mora) and R2 restored:
        ' the fee stays removed and its 5 stays collected.
        accesoDatos.ejecutar("INSERT INTO moras (MoraID, PrestamoID, CuotaID, Numero, Fecha, Monto) VALUES (3, 'P-1', @p0, 3, @p1, 10)", cuota2, Date.Today)
        ' R2 pays 5 as a fee payment aimed at fee 3.
        cobros.aplicarPago(fila, 5, Date.Today, "R2", 1, 0, TipoDeCobro.PagoAMora, 3)
        ' Each call computes the balance anew and returns the total collected, so the values
        ' before and after can be compared.
        Dim cobrado = Function()
                          Dim saldos As New loanBase.Saldos
                          ventana.oLoans.calcularSaldo(fila, Date.Today, False, True, saldos, False)
                          Return saldos.rTotalCobrado
                      End Function
        Dim antes As Decimal = cobrado()
        cobros.anularRecibo("R2")
        ventana.oLoans.anularMora(cuota2, "P-1")
        ' The fee is removed while R2 is void, so restoring R2 must keep it removed, with its 5
        ' still counted as collected.
        ventana.oLoans.oLoans.restablecerPago("R2", estados.Cancelado)
        Assert.Equal(CInt(estados.Anulado), CInt(accesoDatos.escalar("SELECT Estado FROM moras WHERE MoraID = 3")))
        Assert.Equal(antes, cobrado())
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub RefinanciarYModificarPagosRehacenLasCuotasPendientes()
        Dim ventana As frmPresTent = ventanaConPrestamo("ACCIONES11")
        Dim cuotas = Function() accesoDatos.llenar(New DataTable, "SELECT Monto FROM cuotas WHERE PrestamoID = 'P-1' ORDER BY Numero").Rows.Cast(Of DataRow).Select(Function(r) CDec(r(0))).ToArray
        ' Modificar Pagos: every pending installment takes the amount given; the paid one stays.
        Assert.Empty(menu(ventana.ManageLoan.ModificarPagosToolStripMenuItem, Sub(dialogo)
                                                                                 CType(dialogo, CoreBase.frmInput).txtMonto.Text = "150"
                                                                                 CType(dialogo, CoreBase.frmInput).cmdAceptar.PerformClick()
                                                                             End Sub))
        Assert.Equal({110D, 150D, 150D}, cuotas())
        Assert.Equal(250D, CDec(prestamo("BalanceCorriente")))
        ' 410 is the paid 110 plus the two new installments of 150.
        Assert.Equal(410D, CDec(prestamo("MontoEstimadoAlTermino")))
        Assert.Equal(150D, CDec(prestamo("MontoPorPagos")))
        ' The last row of the list shows the new amount in its sixth column (SubItems(5)).
        Assert.Equal(FormatCurrency(150, 2), ventana.ManageLoan.ListCuotas.Items.Cast(Of ListViewItem).Last.SubItems(5).Text)

        ' Refinanciar Préstamo: the debt is spread over new installments and the loan is refinanced.
        Dim textos = menu(ventana.ManageLoan.RefinanciarToolStripMenuItem, Sub(dialogo)
                                                                              ' The dialog is accepted through its handler, after
                                                                              ' the installment count is set to 4.
                                                                              CType(dialogo, CoreBase.frmRefinanciar).nudCuotas.Value = 4
                                                                              clic(dialogo, "cmdAceptar_Click")
                                                                          End Sub)
        Assert.Equal(1, textos.Count)
        ' 300 pending (two installments of 150) over 4 installments gives 75 each.
        Assert.StartsWith("El Préstamo P-1 ha sido refinanciado en 4 cuotas de " & FormatCurrency(75, 2), textos(0))
        Assert.Equal({110D, 75D, 75D, 75D, 75D}, cuotas())
        Assert.Equal(CInt(estadoDePrestamo.Refinanciado), CInt(prestamo("Estado")))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub AgregarCuotasYSeguroAlarganLasCuotasDelPrestamo()
        Dim ventana As frmPresTent = ventanaConPrestamo("ACCIONES12")
        ' The new installments are expected one and two months after this date.
        Dim ultima As Date = CDate(accesoDatos.escalar("SELECT Fecha FROM cuotas WHERE PrestamoID = 'P-1' AND Numero = 3"))
        Assert.Empty(menu(ventana.ManageLoan.AgregarCuotasToolStripMenuItem, Sub(dialogo)
                                                                                CType(dialogo, CoreBase.frmInput).txtMonto.Text = "2"
                                                                                CType(dialogo, CoreBase.frmInput).cmdAceptar.PerformClick()
                                                                            End Sub))
        Dim cuotas As DataTable = accesoDatos.llenar(New DataTable, "SELECT Numero, Fecha, Monto FROM cuotas WHERE PrestamoID = 'P-1' AND Numero > 3 ORDER BY Numero")
        Assert.Equal({ultima.AddMonths(1), ultima.AddMonths(2)}, cuotas.Rows.Cast(Of DataRow).Select(Function(r) CDate(r("Fecha"))))
        Assert.Equal({110D, 110D}, cuotas.Rows.Cast(Of DataRow).Select(Function(r) CDec(r("Monto"))))
        ' The loan now counts 3 + 2 installments, and the list shows all five.
        Assert.Equal(5, CInt(prestamo("CantidadDeCuotas")))
        Assert.Equal(5, ventana.ManageLoan.ListCuotas.Items.Count)

        ' Agregar Seguro: its cost is spread over the pending installments 2 to 5, the last one taking the rounding.
        Assert.Empty(menu(ventana.ManageLoan.AgregarSeguroToolStripMenuItem, Sub(dialogo)
                                                                                ' Unlike frmInput's, this dialog's amount box is a
                                                                                ' non-public field, so it is read by reflection.
                                                                                Dim monto As TextBox = CType(dialogo.GetType().GetField("txtMonto", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dialogo), TextBox)
                                                                                monto.Text = "80.10"
                                                                                clic(dialogo, "cmdGuardar_Click")
                                                                            End Sub))
        Assert.Equal(80.1D, CDec(accesoDatos.escalar("SELECT MontoCosto FROM seguros WHERE PrestamoID = 'P-1'")))
        Dim seguros As DataTable = accesoDatos.llenar(New DataTable, "SELECT Numero, Monto FROM seguros_pagos WHERE PrestamoID = 'P-1' ORDER BY Numero")
        Assert.Equal({2, 3, 4, 5}, seguros.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("Numero"))))
        ' 80.10 over the four pending installments is 20.025, cut to 20.02; three of those make
        ' 60.06, and the last takes 80.10 − 60.06 = 20.04.
        Assert.Equal({20.02D, 20.02D, 20.02D, 20.04D}, seguros.Rows.Cast(Of DataRow).Select(Function(r) CDec(r("Monto"))))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub ModificarMorasAbreLasMorasDelPrestamo()
        Dim ventana As frmPresTent = ventanaConPrestamo("ACCIONES13")
        ' The empty responder answers nothing, so the breakdown window is found still open once
        ' the menu returns.
        menu(ventana.ManageLoan.ModificarMorasToolStripMenuItem, Sub(dialogo)
                                                                 End Sub)
        Dim moras As Form = Application.OpenForms.OfType(Of CoreBase.frmDesgloseMoratorio).Single
        ' The breakdown window must be owned by the loan window.
        Assert.Same(ventana, moras.Owner)
        moras.Close()
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub ConfirmarUnaNotificacionEnCursoPideSuCostoYAnularlaAbreSuNota()
        Dim ventana As frmPresTent = ventanaConPrestamo("ACCIONES14")
        ' A notice must be in course before it can be confirmed.
        clic(ventana.ManageLoan, "NotificacionDeCobroToolStripMenuItem_Click")
        menu(ventana.ManageLoan.ConfirmarNotificaciónToolStripMenuItem, Sub(dialogo)
                                                                           ' Confirming first asks for a date, accepted as
                                                                           ' offered, then for the cost, given as 750.
                                                                           If TypeOf dialogo Is CoreBase.frmCalendar Then
                                                                               CType(dialogo, CoreBase.frmCalendar).cmdAceptar.PerformClick()
                                                                           Else
                                                                               CType(dialogo, CoreBase.frmInput).txtMonto.Text = "750"
                                                                               CType(dialogo, CoreBase.frmInput).cmdAceptar.PerformClick()
                                                                           End If
                                                                       End Sub)
        Assert.Equal(CInt(estadoDePrestamo.Notificado), CInt(prestamo("Estado")))
        Assert.Equal(750D, CDec(accesoDatos.escalar("SELECT Costo FROM costos_legales WHERE PrestamoID = 'P-1'")))

        clic(ventana.ManageLoan, "AdvertenciaLegalToolStripMenuItem_Click")
        ' Voiding asks exactly one yes/no question, with this text, and menu answers it with Yes.
        Assert.Equal({"Desea continuar con la anulación de la notificación"}, menu(ventana.ManageLoan.AnularNotificaciónToolStripMenuItem, Sub(dialogo)
                                                                                                                                           End Sub))
        Assert.Equal(CInt(estadoDePrestamo.AdvertenciaAnulada), CInt(prestamo("Estado")))
        ' Voiding leaves the notes window of P-1 open, and Single checks that only one is open.
        Dim nota As CoreBase.frmAnotaciones = Application.OpenForms.OfType(Of CoreBase.frmAnotaciones).Single
        Assert.Equal("Anotaciones del Préstamo P-1", nota.Text)
        nota.Close()
        ventana.Dispose()
    End Sub
End Class
