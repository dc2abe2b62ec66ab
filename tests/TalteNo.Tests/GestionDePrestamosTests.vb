Imports System.Reflection
Imports coreTypes
Imports CoreDB

''' <summary>A loan is started for a client, its terms calculated, recorded with its installments and approved.</summary>
<Collection("BaseDeDatos")>
Public Class GestionDePrestamosTests
    Private ReadOnly fixture As BaseDeDatosFixture
    ''' <summary>
    ''' Public is included too, so llamar, asignar and control find a member by name whatever its
    ''' access.
    ''' </summary>
    Private Const privado As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Public Sub New(fixture As BaseDeDatosFixture)
        Me.fixture = fixture
    End Sub

    ''' <summary>The main window of a company with one client, its loan screen loaded.</summary>
    Private Function ventanaConCliente(codigo As String) As frmPresTent
        fixture.crearEmpresa(codigo)
        ' This is the only client in the new company's database; the tests fetch it as ClienteID
        ' 1.
        accesoDatos.ejecutar("INSERT INTO clientes (Nombres, Apellidos, Identificacion) VALUES ('Ana', 'Gómez', '001-0000001-1')")
        Dim login As New frmLogin
        Dim credencial = login.oDataBase.authenticateMember(New credentias With {.usuario = "admin", .clave = "secreto"})
        ' Copies the authenticated role and employee into the configuration the window receives,
        ' so it acts as the signed-in administrator.
        login.oDataBase.oConfig.curEmpleadoCargo = credencial.mRecursoRol
        login.oDataBase.oConfig.curEmpleadoID = credencial.EmpleadoID
        Dim ventana As New frmPresTent(login.oDataBase.oConfig, login)
        ' The window is never shown, so Load never fires; the loan screen's load handler is called
        ' by hand.
        llamar(ventana.ManageLoan, "LoanControl_Load", Nothing, EventArgs.Empty)
        Return ventana
    End Function

    Private Shared Function llamar(objeto As Object, metodo As String, ParamArray argumentos() As Object) As Object
        ' GetMethod returns Nothing for an unknown name, so a misspelt handler ends in a
        ' NullReferenceException.
        Return objeto.GetType().GetMethod(metodo, privado).Invoke(objeto, argumentos)
    End Function

    ''' <summary>Starts a loan for the client with the formula and frequency given, fills the terms and saves it.</summary>
    Private Function guardarPrestamo(ventana As frmPresTent, formula As Incurrimiento, frecuencia As FrecuenciaDePagos, monto As String, interes As String, cuotas As String) As String
        Dim pantalla As LoanControl = ventana.ManageLoan
        ' Client 1 is the one ventanaConCliente inserted.
        Dim cliente = ventana.oLoans.spClientesTA.spClienteID(1).FindByClienteID(1)
        pantalla.nuevoPrestamo(cliente)
        llamar(pantalla, "adjustFormulaMenu", formula, False)
        pantalla.marcarFormasDePagos(frecuencia, False)
        pantalla.txtMontoAprobado.Text = monto
        pantalla.txtIntereses.Text = interes
        pantalla.txtCuotas.Text = cuotas
        llamar(pantalla, "SaveToolStripButton_Click", Nothing, EventArgs.Empty)
        ' Treats the highest PrestamoID as the loan just saved.
        Return CStr(accesoDatos.escalar("SELECT max(PrestamoID) FROM prestamos"))
    End Function

    ''' <summary>The installments calculateTerms gives a loan of 1,200 at 2% a month, by formula (monthly) or by frequency.</summary>
    Private Shared Function cuotasCalculadas(formula As Incurrimiento, frecuencia As FrecuenciaDePagos, cuotas As Integer, interes As String) As prestamosDS.spCuotasDataTable
        ' Works on coreCredits alone, without a window or database. The fixed date of 10 Jan 2027
        ' keeps the expected due dates fixed.
        Dim calculo As New CoreBase.coreCredits With {.formaDePagos = frecuencia}
        calculo.curContract.PrestamoRow.Incurrimiento = formula
        calculo.curContract.PrestamoRow.Fecha = New Date(2027, 1, 10)
        Dim texto As String = ""
        ' texto is passed for every other text argument as scratch space; only the installments
        ' read afterwards matter.
        calculo.calculateTerms(New loanBase.loanManager, "1200", "0", interes, True, texto, cuotas.ToString, texto, texto, texto, texto, texto, texto, "10%", texto)
        Return CoreBase.coreCredits.cuotasDe(calculo.curContract.PrestamoRow)
    End Function

    ''' <summary>
    ''' Worked cases for 1,200 at 2% a month. AMORTIZADO and FRANCESA: 1200 × 0.02 / (1 − 1.02^−4) ≈
    ''' 315.15 each month. SOLOINTERES: interest of 24, then 1200 + 24 at the end. LINEAL: 300 + 24
    ''' every time. INSOLUTOCAPIGINTDECR: 300 + 24 first, then 300 + 2% of the last 300 = 306.
    ''' </summary>
    <Theory>
    <InlineData(Incurrimiento.AMORTIZADO, 4, 315.15, 315.15, 1200)>
    <InlineData(Incurrimiento.FRANCESA, 4, 315.15, 315.15, 1200)>
    <InlineData(Incurrimiento.SOLOINTERES, 4, 24, 1224, 1200)>
    <InlineData(Incurrimiento.LINEAL, 4, 324, 324, 1200)>
    <InlineData(Incurrimiento.INSOLUTOCAPIGINTDECR, 4, 324, 306, 1200)>
    <InlineData(Incurrimiento.CAPITALSINTERMINO, 1, 24, 1200, 1200)>
    <InlineData(Incurrimiento.CAPITALPENDIENTE, 2, 24, 1224, 1200)>
    Public Sub CadaFormulaRepartePagoYCapital(formula As Incurrimiento, cuotas As Integer, primera As Decimal, ultima As Decimal, capital As Decimal)
        Dim calculadas = cuotasCalculadas(formula, FrecuenciaDePagos.Mensual, cuotas, "2%")
        Assert.Equal(primera, CDec(calculadas(0).Monto))
        Assert.Equal(ultima, CDec(calculadas(calculadas.Count - 1).Monto))
        ' With precision 0, both sides are rounded to whole units before comparing, so a few cents
        ' of rounding in the capital still pass.
        Assert.Equal(capital, calculadas.Sum(Function(f) CDec(f.Principal)), 0)
    End Sub

    ''' <summary>
    ''' The other capital test allows whole-unit slack; this one compares exactly, so any leftover
    ''' cents must be settled within the installments.
    ''' </summary>
    <Theory>
    <InlineData(Incurrimiento.AMORTIZADO)>
    <InlineData(Incurrimiento.LINEAL)>
    Public Sub ElCapitalSumaLoPrestado(formula As Incurrimiento)
        ' 1,200 at 5% in 7: the rounded capital of each installment would add up to 1,199.97 or 1,200.01.
        Assert.Equal(1200D, cuotasCalculadas(formula, FrecuenciaDePagos.Mensual, 7, "5%").Sum(Function(f) CDec(f.Principal)))
    End Sub

    <Theory>
    <InlineData("LinearToolStripMenuItem_Click")>
    Public Sub LaVistaPreviaEsLaFormulaElegidaYLoQueSeGuarda(menu As String)
        ' The company code includes the menu name's length, so each InlineData row creates its own
        ' company.
        Dim ventana As frmPresTent = ventanaConCliente("GESTION6" & menu.Length)
        Dim pantalla As LoanControl = ventana.ManageLoan
        Using New Mensajes
            pantalla.nuevoPrestamo(ventana.oLoans.spClientesTA.spClienteID(1).FindByClienteID(1))
            pantalla.marcarFormasDePagos(FrecuenciaDePagos.Mensual, False)
            pantalla.txtMontoAprobado.Text = "20000"
            pantalla.txtIntereses.Text = "3%"
            pantalla.txtCuotas.Text = "8"
            ' Starts on AMORTIZADO so that clicking the menu item has to switch the preview to the
            ' formula chosen.
            llamar(pantalla, "adjustFormulaMenu", Incurrimiento.AMORTIZADO, True)
            llamar(pantalla, menu, Nothing, EventArgs.Empty)
            ' Keeps, for each preview row, the installment amount, capital and interest columns.
            Dim vista = pantalla.listCuotasNuevas.Items.Cast(Of ListViewItem).Select(Function(i) {i.SubItems(1).Text, i.SubItems(3).Text, i.SubItems(4).Text}).ToArray
            ' 20,000 at 3% a month in 8, flat: 2,500 capital and 600 interest each month.
            Assert.Equal({FormatCurrency(3100, 2), FormatCurrency(2500, 2), FormatCurrency(600, 2)}, vista(0))
            llamar(pantalla, "SaveToolStripButton_Click", Nothing, EventArgs.Empty)
            Dim guardadas As DataTable = accesoDatos.llenar(New DataTable, "SELECT Monto, Principal FROM cuotas ORDER BY Numero")
            ' The saved rows are rebuilt as amount, capital and amount minus capital, and must
            ' equal the preview row for row. The query has no loan filter; the new company holds
            ' only this loan.
            Assert.Equal(vista, guardadas.Rows.Cast(Of DataRow).Select(Function(f) {FormatCurrency(f(0), 2), FormatCurrency(f(1), 2), FormatCurrency(CDec(f(0)) - CDec(f(1)), 2)}).ToArray)
        End Using
        ventana.Dispose()
    End Sub

    ''' <summary>Each of these formula items ticks itself alone, fixes its installments and previews what is stored (20,000 at 3% a month, 8 asked); Subscripción locks the rate at 0.</summary>
    <Theory>
    <InlineData("InsolutoCapitalIgualInterésDescendienteToolStripMenuItem", 8, 3100)>
    <InlineData("CapitalPendienteToolStripMenuItem", 2, 600)>
    <InlineData("CapitalSinTérminoToolStripMenuItem", 1, 600)>
    <InlineData("SubscripcionToolStripMenuItem", 8, 2500)>
    Public Sub CadaFormulaDelMenuSeMarcaYDaSusCuotas(item As String, cuotas As Integer, primera As Decimal)
        Dim ventana As frmPresTent = ventanaConCliente("GESTION10" & item.Length)
        ' Applies the signed-in role's authorizations before the formula menu is used.
        ventana.ImplementarAutorizaciones()
        Dim pantalla As LoanControl = ventana.ManageLoan
        Using New Mensajes
            pantalla.nuevoPrestamo(ventana.oLoans.spClientesTA.spClienteID(1).FindByClienteID(1))
            pantalla.marcarFormasDePagos(FrecuenciaDePagos.Mensual, False)
            pantalla.txtMontoAprobado.Text = "20000"
            pantalla.txtIntereses.Text = "3%"
            pantalla.txtCuotas.Text = "8"
            llamar(pantalla, item & "_Click", Nothing, EventArgs.Empty)
            ' Single fails unless exactly one formula item is checked, and it must be the one
            ' clicked.
            Assert.Equal(item, pantalla.FormulasContextMenu.Items.OfType(Of ToolStripMenuItem).Single(Function(i) i.Checked).Name)
            Assert.Equal(item <> "SubscripcionToolStripMenuItem", pantalla.txtIntereses.Enabled)
            Assert.Equal(cuotas.ToString, pantalla.txtCuotas.Text)
            Assert.Equal(FormatCurrency(primera, 2), pantalla.listCuotasNuevas.Items(0).SubItems(1).Text)
            Dim vista As Integer = pantalla.listCuotasNuevas.Items.Count
            llamar(pantalla, "SaveToolStripButton_Click", Nothing, EventArgs.Empty)
            ' Each installment shown in the preview is saved, no more and no fewer.
            Assert.Equal(CLng(vista), CLng(accesoDatos.escalar("SELECT count(*) FROM cuotas")))
            llamar(pantalla, "adjustFormulaMenu", Incurrimiento.AMORTIZADO, False)
        End Using
        ventana.Dispose()
    End Sub

    ''' <summary>Calcular with no amount says what is missing.</summary>
    <Fact>
    Public Sub CalcularSinMontoDiceLoQueFalta()
        Dim ventana As frmPresTent = ventanaConCliente("GESTION11")
        Dim pantalla As LoanControl = ventana.ManageLoan
        Using mensajes As New Mensajes
            pantalla.nuevoPrestamo(ventana.oLoans.spClientesTA.spClienteID(1).FindByClienteID(1))
            pantalla.txtMontoAprobado.Text = ""
            pantalla.txtCuotas.Text = "12"
            ' The link handler is called with no sender or arguments; the missing amount is
            ' reported through Mensajes instead of a message box.
            llamar(pantalla, "lnkCalcular_LinkClicked", Nothing, Nothing)
            Assert.Contains("Debe indicar el monto aprobado.", mensajes.Textos)
        End Using
        ventana.Dispose()
    End Sub

    ''' <summary>The loan's total at term is what its installments add up to (10,000 at 5% in 12: 11 of 1,128.25 and one of 1,128.33).</summary>
    <Fact>
    Public Sub ElTotalAlTerminoEsLaSumaDeLasCuotas()
        Dim ventana As frmPresTent = ventanaConCliente("GESTION12")
        Dim codigo As String
        Using New Mensajes
            codigo = guardarPrestamo(ventana, Incurrimiento.AMORTIZADO, FrecuenciaDePagos.Mensual, "10000", "5%", "12")
        End Using
        ' 10,000 × 0.05 / (1 − 1.05^−12) ≈ 1,128.25. Eleven of those make 12,410.75, and with the
        ' last one of 1,128.33 the total is 13,539.08. The stored estimate must be that same sum.
        Assert.Equal(13539.08D, CDec(accesoDatos.escalar("SELECT sum(Monto) FROM cuotas WHERE PrestamoID = @p0", codigo)))
        Assert.Equal(13539.08D, CDec(accesoDatos.escalar("SELECT MontoEstimadoAlTermino FROM prestamos WHERE PrestamoID = @p0", codigo)))
        ventana.Dispose()
    End Sub

    ''' <summary>
    ''' Counted from 10 Jan 2027: Quincenal falls on the 15th and the end of the month, while
    ''' Catorcenal adds 14 days each time.
    ''' </summary>
    <Theory>
    <InlineData(FrecuenciaDePagos.Diariamente, "2027-01-11", "2027-01-12")>
    <InlineData(FrecuenciaDePagos.Semanalmente, "2027-01-17", "2027-01-24")>
    <InlineData(FrecuenciaDePagos.Catorcenal, "2027-01-24", "2027-02-07")>
    <InlineData(FrecuenciaDePagos.Quincenal, "2027-01-15", "2027-01-31")>
    <InlineData(FrecuenciaDePagos.Mensual, "2027-02-10", "2027-03-10")>
    <InlineData(FrecuenciaDePagos.Trimestrales, "2027-04-10", "2027-07-10")>
    <InlineData(FrecuenciaDePagos.Anual, "2028-01-10", "2029-01-10")>
    Public Sub CadaFrecuenciaFijaLasFechasYLaTasaDelPeriodo(frecuencia As FrecuenciaDePagos, primera As String, segunda As String)
        Dim calculadas = cuotasCalculadas(Incurrimiento.INSOLUTOCAPIGINTDECR, frecuencia, 2, "3%")
        Assert.Equal({CDate(primera), CDate(segunda)}, calculadas.Select(Function(f) CDate(f.Fecha)))
        ' The first installment's interest is the monthly 3% over the periods of a month.
        Assert.Equal(Decimal.Round(1200D * 0.03D / CoreBase.coreCredits.periodosPorMes(frecuencia), 2), CDec(calculadas(0).Monto) - 600D)
    End Sub

    <Fact>
    Public Sub UnPrestamoNuevoSeGuardaConSusCuotas()
        Dim ventana As frmPresTent = ventanaConCliente("GESTION1")
        Dim textos As List(Of String)
        Dim codigo As String
        Using mensajes As New Mensajes
            ' 1,000 × 0.02 / (1 − 1.02^−12) ≈ 94.56 a month. Saving must raise exactly one message
            ' naming the new loan.
            codigo = guardarPrestamo(ventana, Incurrimiento.AMORTIZADO, FrecuenciaDePagos.Mensual, "1000", "2%", "12")
            textos = mensajes.Textos
        End Using
        Assert.Equal({"El Préstamo " & codigo & " ha sido registrado y sometido para su aprobación."}, textos)
        Dim cuotas As DataTable = accesoDatos.llenar(New DataTable, "SELECT Numero, Fecha, Monto, Principal FROM cuotas WHERE PrestamoID = @p0 ORDER BY Numero", codigo)
        Assert.Equal(12, cuotas.Rows.Count)
        Assert.Equal(ventana.ManageLoan.listCuotasNuevas.Items.Count, cuotas.Rows.Count)
        Assert.Equal(94.56D, CDec(cuotas.Rows(0)("Monto")))
        Assert.Equal(1000D, cuotas.AsEnumerable.Sum(Function(f) CDec(f("Principal"))), 0)
        ' Saved today, the first monthly installment falls due a month from today.
        Assert.Equal(Date.Today.AddMonths(1), CDate(cuotas.Rows(0)("Fecha")))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub UnPrestamoSeApruebaSeDesembolsaOSeDeclina()
        Dim ventana As frmPresTent = ventanaConCliente("GESTION2")
        Dim pantalla As LoanControl = ventana.ManageLoan
        ' Reloads the loan row from the database each time, so the asserts see the state after
        ' each handler.
        Dim estado = Function(id As String) accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos WHERE PrestamoID = @p0", id)(0)
        ' Disbursed on the day it is done (the default asks for the date in a calendar).
        ventana.oLoans.changeParametro(Parametros.FechaDeDesembolsos, fechaDeDesembolsos.FechaOperacion)
        Using New Mensajes
            Dim primero As String = guardarPrestamo(ventana, Incurrimiento.LINEAL, FrecuenciaDePagos.Semanalmente, "500", "4%", "4")
            Dim segundo As String = guardarPrestamo(ventana, Incurrimiento.LINEAL, FrecuenciaDePagos.Semanalmente, "800", "4%", "4")
            ' A saved loan starts in the Cálculo stage as a loan request.
            Assert.Equal(etapaDePrestamo.Cálculo, CType(CInt(estado(primero).Etapa), etapaDePrestamo))
            Assert.Equal(estadoDePrestamo.SolicitudDePrestamo, CType(CInt(estado(primero).Estado), estadoDePrestamo))

            ' The menu handlers act on the focused list item; the first saved loan is expected at
            ' index 0 and the second at index 1.
            pantalla.ListPrestamos.Items(0).Focused = True
            llamar(pantalla, "AprobarToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            Assert.Equal(estadoDePrestamo.PrestamoPorDesembolsar, CType(CInt(estado(primero).Estado), estadoDePrestamo))
            llamar(pantalla, "DesembolsarToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            Assert.Equal("El Préstamo " & primero & " ha sido desembolsado.", ventana.statusText.Text)
            Assert.Equal(estadoDePrestamo.Desembolsado, CType(CInt(estado(primero).Estado), estadoDePrestamo))
            Assert.Equal(etapaDePrestamo.Activo, CType(CInt(estado(primero).Etapa), etapaDePrestamo))
            ' The installments count again from the disbursement day: the first a week later.
            Assert.Equal(Date.Today.AddDays(7), CDate(accesoDatos.escalar("SELECT min(Fecha) FROM cuotas WHERE PrestamoID = @p0", primero)))
            ' The installment dates change on disbursement, but there are still four of them.
            Assert.Equal(4L, CLng(accesoDatos.escalar("SELECT count(*) FROM cuotas WHERE PrestamoID = @p0", primero)))

            pantalla.ListPrestamos.Items(1).Focused = True
            llamar(pantalla, "DeclinarToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            Assert.Equal(estadoDePrestamo.Declinado, CType(CInt(estado(segundo).Estado), estadoDePrestamo))
        End Using
        ventana.Dispose()
    End Sub

    ''' <summary>A request just saved is listed by Todos and En Gestión › Sometidos; once approved, by Aprobados and no longer by Sometidos.</summary>
    <Fact>
    Public Sub UnaSolicitudGuardadaSeListaEnGestionHastaAprobarse()
        Dim ventana As frmPresTent = ventanaConCliente("GESTION9")
        Dim pantalla As LoanControl = ventana.ManageLoan
        Dim lista = Function(item As String) As String()
                        ' Clicks the filter named and returns the PrestamoID text of each listed
                        ' loan.
                        llamar(pantalla, item & "_Click", Nothing, EventArgs.Empty)
                        Return pantalla.ListPrestamos.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray
                    End Function
        Using New Mensajes
            Dim codigo As String = guardarPrestamo(ventana, Incurrimiento.AMORTIZADO, FrecuenciaDePagos.Mensual, "1000", "2%", "12")
            Assert.Equal({codigo}, lista("SometidosToolStripMenuItem"))
            Assert.Equal({codigo}, lista("TodoConToolStripB"))
            pantalla.ListPrestamos.Items(0).Focused = True
            llamar(pantalla, "AprobarToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            Assert.Equal({codigo}, lista("AprobadosToolStripMenuItem"))
            ' Approval moves the loan out of Sometidos and into Aprobados.
            Assert.Empty(lista("SometidosToolStripMenuItem"))
        End Using
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub UnPrestamoSometidoSeRevisaConOtrosTerminos()
        Dim ventana As frmPresTent = ventanaConCliente("GESTION3")
        Dim pantalla As LoanControl = ventana.ManageLoan
        Using New Mensajes
            ' A loan with 18 % tax is revised first: the next one, with none, takes no tax of it.
            Dim conImpuesto As String = guardarPrestamo(ventana, Incurrimiento.AMORTIZADO, FrecuenciaDePagos.Mensual, "500", "2%", "3")
            ' The tax is written straight into impuestos_prestamos for the first loan only.
            accesoDatos.ejecutar("INSERT INTO impuestos_prestamos (PrestamoID, TipoDeImpuesto, ImpuestoPorcentaje) VALUES (@p0, 0, 0.18)", conImpuesto)
            Dim codigo As String = guardarPrestamo(ventana, Incurrimiento.AMORTIZADO, FrecuenciaDePagos.Mensual, "1000", "2%", "12")
            ' Opening the taxed loan first checks chkIVA. Opening the second one afterwards must
            ' clear it, and that second loan stays open for the revision below.
            For Each prestamoID In {conImpuesto, codigo}
                pantalla.ListPrestamos.Items.Cast(Of ListViewItem).First(Function(i) i.Text = prestamoID).Focused = True
                llamar(pantalla, "EditarToolStripMenuItem_Click", Nothing, EventArgs.Empty)
                Assert.Equal(prestamoID = conImpuesto, pantalla.chkIVA.Checked)
            Next
            Assert.Equal(1000D, ventana.oConfig.toDecimal(pantalla.txtMontoAprobado.Text))
            pantalla.txtCuotas.Text = "6"
            ' Saving an open loan revises it: its 12 installments become 6, and the loan row
            ' agrees.
            llamar(pantalla, "SaveToolStripButton_Click", Nothing, EventArgs.Empty)
            Assert.Equal("El Préstamo " & codigo & " ha sido revisado.", ventana.statusText.Text)
            Assert.Equal(6L, CLng(accesoDatos.escalar("SELECT count(*) FROM cuotas WHERE PrestamoID = @p0", codigo)))
            Assert.Equal(6, CInt(accesoDatos.escalar("SELECT CantidadDeCuotas FROM prestamos WHERE PrestamoID = @p0", codigo)))
        End Using
        ventana.Dispose()
    End Sub

    ''' <summary>A letter or custom document printed for a loan leaves it its act, with which the editor opens it.</summary>
    <Fact>
    Public Sub UnaCartaODocumentoImpresoNoCambiaElActoDelPrestamo()
        Dim ventana As frmPresTent = ventanaConCliente("GESTION13")
        Dim pantalla As LoanControl = ventana.ManageLoan
        Using New Mensajes
            pantalla.nuevoPrestamo(ventana.oLoans.spClientesTA.spClienteID(1).FindByClienteID(1))
            pantalla.cbxTipoActo.SelectedIndex = TipoDeActo.PagaréSimple
            ' Setting SelectedIndex in code does not raise DropDownClosed, so the handler is
            ' called as the user closing the list would.
            llamar(pantalla, "cbxTipoActo_DropDownClosed", Nothing, EventArgs.Empty)
            pantalla.txtMontoAprobado.Text = "1000"
            pantalla.txtIntereses.Text = "2%"
            pantalla.txtCuotas.Text = "3"
            llamar(pantalla, "SaveToolStripButton_Click", Nothing, EventArgs.Empty)
            pantalla.ListPrestamos.Items(0).Focused = True
            llamar(pantalla, "CartaDeRutaToolStripMenuItem44_Click", Nothing, EventArgs.Empty)
            llamar(pantalla, "DocumentoPersonalizadoToolStripMenuItem44_Click", Nothing, EventArgs.Empty)
            ' After a route letter and a custom document are printed, reopening the loan must
            ' still show PagaréSimple, both in the combo box and in the table.
            llamar(pantalla, "EditarToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal(CInt(TipoDeActo.PagaréSimple), pantalla.cbxTipoActo.SelectedIndex)
        Assert.Equal(CInt(TipoDeActo.PagaréSimple), CInt(accesoDatos.escalar("SELECT TipoDeActo FROM prestamos")))
        ventana.Dispose()
    End Sub

    Private Shared Sub asignar(objeto As Object, campo As String, valor As Object)
        ' GetField returns Nothing for an unknown name, so a wrong field name ends in a
        ' NullReferenceException.
        objeto.GetType().GetField(campo, privado).SetValue(objeto, valor)
    End Sub

    ''' <summary>A control of a dialog by its field name (WithEvents fields are properties).</summary>
    Private Shared Function control(Of T)(objeto As Object, nombre As String) As T
        ' A WithEvents member is reached as a property; other members fall back to the field.
        Dim propiedad = objeto.GetType().GetProperty(nombre, privado)
        Dim valor As Object = If(propiedad IsNot Nothing, propiedad.GetValue(objeto), objeto.GetType().GetField(nombre, privado).GetValue(objeto))
        ' Showing the form raises its Load on the first call, so the controls are filled before
        ' the test uses them.
        If TypeOf objeto Is Form Then DirectCast(objeto, Form).Show()
        Return DirectCast(valor, T)
    End Function

    <Fact>
    Public Sub UnaSolicitudSometidaSeEligeParaUnPrestamoNuevo()
        Dim ventana As frmPresTent = ventanaConCliente("GESTION4")
        Dim solicitud As New CoreBase.frmSolicitud(ventana)
        ' The dialog's client comes from a private field, set here to client 1.
        asignar(solicitud, "clienteID", 1)
        control(Of TextBox)(solicitud, "txtMonto").Text = "2500"
        llamar(solicitud, "cmdSometer_Click", Nothing, EventArgs.Empty)
        Assert.Equal(CInt(estadoDeSolicitud.pendiente), CInt(accesoDatos.escalar("SELECT Estatus FROM solicitudes WHERE clienteID = 1")))

        ' Gives the window an empty contract, which picking a request in frmSolicitudes fills; its
        ' SolicitudRow is checked afterwards.
        ventana.aContract = New loanBase.unContrato(Nothing)
        Dim solicitudes As New ProBase.frmSolicitudes(ventana, estadoDeSolicitud.pendiente, startSolicitudMode.newSOlicitudes)
        ' The only pending request is the 2,500 one just submitted.
        control(Of ListView)(solicitudes, "lista").Items(0).Selected = True
        llamar(solicitudes, "cmdElegir_Click", Nothing, EventArgs.Empty)
        Assert.True(solicitudes.succesfulSelection)
        Assert.Equal(2500D, CDec(ventana.aContract.SolicitudRow.Monto))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub SeEligenElTipoDePrestamoYLaFormaDeDesembolso()
        Dim ventana As frmPresTent = ventanaConCliente("GESTION5")
        Dim tipos As New CoreBase.frmTipoDePrestamos(ventana, ventana.oLoans.oLoans, True)
        Dim lista = control(Of ListBox)(tipos, "lista")
        ' Picks the last loan type. The chosen row must carry the same name as the list shows.
        lista.SelectedIndex = lista.Items.Count - 1
        llamar(tipos, "cmdElegir_Click", Nothing, EventArgs.Empty)
        Assert.True(tipos.TipoDePrestamoSeleccionado)
        Assert.Equal(lista.SelectedItem.ToString, CStr(ventana.oLoans.oLoans.spTiposDePrestamoRow("Nombre")))

        Dim cobros As New CoreBase.frmTipoDeCobros(ventana, ventana.oLoans, True)
        ' With the new company's data, the second payment type is Cheque, which records a
        ' transaction.
        control(Of ListView)(cobros, "lista").Items(1).Selected = True
        llamar(cobros, "cmdElegir_Click", Nothing, EventArgs.Empty)
        Assert.Equal("Cheque", CStr(ventana.oLoans.spTipoDeCobroRow.TipoDeCobro))
        Assert.True(CBool(ventana.oLoans.spTipoDeCobroRow.anotarTransaccion))
        ventana.Dispose()
    End Sub

    ''' <summary>A loan saved with its notary, witnesses, mode and disbursement type shows them again when reopened, and re-entering the tab keeps them.</summary>
    <Fact>
    Public Sub UnPrestamoReabiertoMuestraSuNotarioModoYDesembolso()
        Dim ventana As frmPresTent = ventanaConCliente("GESTION8")
        Dim pantalla As LoanControl = ventana.ManageLoan
        ' One notary and two witnesses, stored with the roles the act's combo boxes list.
        accesoDatos.ejecutar("INSERT INTO empleados (Nombres, Apellidos, Cargo, OficinaID) VALUES ('Nora', 'Notaria', @p0, 1), ('Tina', 'Testigo', @p1, 1), ('Tito', 'Testigo', @p1, 1)",
                             RecursoRol.Notario, RecursoRol.Testigo)
        Dim codigo As String
        Using New Mensajes
            pantalla.nuevoPrestamo(ventana.oLoans.spClientesTA.spClienteID(1).FindByClienteID(1))
            pantalla.cbxTipoActo.SelectedIndex = TipoDeActo.PagaréNotarial
            ' Choosing a notarial act through the handler loads the notary and witness lists; the
            ' second witness is then set to index 1.
            llamar(pantalla, "cbxTipoActo_DropDownClosed", Nothing, EventArgs.Empty)
            pantalla.cbxTestigoSegundo.SelectedIndex = 1
            pantalla.cbxModoDePrestamo.SelectedIndex = modoDePrestamo.Compra
            ' Disbursement type 2 is shown below as Transferencia.
            pantalla.curContract.curTipoDeDesembolsoID = 2
            pantalla.txtDesembolsoTrans.Text = "TR-77"
            ' The reference is taken only through the LostFocus handler, which is called here
            ' because no focus change happens.
            llamar(pantalla, "txtDesembolsoTrans_LostFocus", Nothing, EventArgs.Empty)
            pantalla.txtMontoAprobado.Text = "1000"
            pantalla.txtIntereses.Text = "2%"
            pantalla.txtCuotas.Text = "3"
            llamar(pantalla, "SaveToolStripButton_Click", Nothing, EventArgs.Empty)
            codigo = CStr(accesoDatos.escalar("SELECT max(PrestamoID) FROM prestamos"))
        End Using
        Using mensajes As New Mensajes
            pantalla.ListPrestamos.Items(0).Focused = True
            llamar(pantalla, "EditarToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            ' Re-entering the tab after editing must raise no message and must keep the values
            ' loaded.
            llamar(pantalla, "TabIssueLoan_Enter", Nothing, EventArgs.Empty)
            Assert.Empty(mensajes.Textos)
        End Using
        Assert.Equal("Nora Notaria", control(Of ComboBox)(pantalla, "cbxNotario").Text)
        Assert.Equal({"Tina Testigo", "Tito Testigo"}, {pantalla.cbxTestigoPrimero.Text, pantalla.cbxTestigoSegundo.Text})
        Assert.Equal(CInt(modoDePrestamo.Compra), pantalla.cbxModoDePrestamo.SelectedIndex)
        ' The terms box title joins the loan code and the mode name.
        Assert.Equal("Parámetros - " & codigo & " (Compra)", control(Of GroupBox)(pantalla, "TerminosBox").Text)
        Assert.Equal("Transferencia", pantalla.lnkFormaDesembolso.Text)
        Assert.Equal("TR-77", pantalla.txtDesembolsoTrans.Text)
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub LaFormaDePagoRecalculaYLaGestionSeSuspende()
        Dim ventana As frmPresTent = ventanaConCliente("GESTION6")
        Dim pantalla As LoanControl = ventana.ManageLoan
        ' A 900 asset for client 1, which nuevoPrestamo lists as a guarantee.
        accesoDatos.ejecutar("INSERT INTO garantias (ClienteID, Articulo, ValorUnidad) VALUES (1, 'Motor', 900)")
        Using New Mensajes
            pantalla.nuevoPrestamo(ventana.oLoans.spClientesTA.spClienteID(1).FindByClienteID(1))
            Assert.Equal(1, pantalla.garantiaList.Items.Count)
            pantalla.txtMontoAprobado.Text = "700"
            pantalla.txtIntereses.Text = "1%"
            pantalla.txtCuotas.Text = "2"
            ' The shared FormaDePago handler tells the frequency by its sender, so the weekly item
            ' is passed in as the sender.
            llamar(pantalla, "FormaDePago_Click", pantalla.SemanalToolStripMenuItem1, EventArgs.Empty)
            Assert.True(pantalla.SemanalToolStripMenuItem1.Checked)
            Assert.Equal(2, pantalla.listCuotasNuevas.Items.Count)
            ' Two weekly installments: the second falls 14 days from today, shown in the
            ' configured date format.
            Assert.Equal(Date.Today.AddDays(14).ToString(Config.curConf.dateFormat), pantalla.listCuotasNuevas.Items(1).SubItems(2).Text)

            ' An asset worn out (Acabada) no longer backs the loan.
            Dim tabla = pantalla.GetType().GetField("curClienteGarantiasTable", privado).GetValue(pantalla)
            ' The guarantee's ID is read from the list item's text.
            llamar(pantalla, "cambiarCondicion", GarantiaCondicion.Acabada, CLng(pantalla.garantiaList.Items(0).Text), tabla)
            ' Reloads the client's guarantees, so the worn-out asset disappears from the list.
            llamar(pantalla, "fillGarantia", 1, pantalla.garantiaList, False, True)
            Assert.Equal(0, pantalla.garantiaList.Items.Count)

            llamar(pantalla, "SuspenderToolStripButton_Click", Nothing, EventArgs.Empty)
            Assert.EndsWith("ha sido suspendido y este código de Préstamo va a estar disponible para ser gestionado luego.", ventana.statusText.Text)
        End Using
        ' A suspended loan leaves no row in prestamos.
        Assert.Equal(0L, CLng(accesoDatos.escalar("SELECT count(*) FROM prestamos")))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub ElSeguroDelPrestamoSeGuardaConEl()
        Dim ventana As frmPresTent = ventanaConCliente("GESTION7")
        Using New Mensajes
            ventana.ManageLoan.nuevoPrestamo(ventana.oLoans.spClientesTA.spClienteID(1).FindByClienteID(1))
            ' The insurance dialog works on the contract being built; the amount saved there is
            ' written with the loan when it is saved.
            Dim seguro As New CoreBase.frmSeguro(ventana.aContract)
            control(Of TextBox)(seguro, "txtMonto").Text = "120"
            llamar(seguro, "cmdGuardar_Click", Nothing, EventArgs.Empty)
            ventana.ManageLoan.txtMontoAprobado.Text = "1000"
            ventana.ManageLoan.txtIntereses.Text = "2%"
            ventana.ManageLoan.txtCuotas.Text = "3"
            llamar(ventana.ManageLoan, "SaveToolStripButton_Click", Nothing, EventArgs.Empty)
        End Using
        ' The newest loan's insurance row carries the 120 entered in the dialog.
        Assert.Equal(120D, CDec(accesoDatos.escalar("SELECT MontoCosto FROM seguros WHERE PrestamoID = (SELECT max(PrestamoID) FROM prestamos)")))
        ventana.Dispose()
    End Sub

End Class
