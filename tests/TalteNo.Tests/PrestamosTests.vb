Imports System.Reflection
Imports coreTypes
Imports CoreDB

''' <summary>The loan screen lists loans by kind of list, with their totals, installments and balances.</summary>
<Collection("BaseDeDatos")>
Public Class PrestamosTests
    Private ReadOnly fixture As BaseDeDatosFixture

    Public Sub New(fixture As BaseDeDatosFixture)
        Me.fixture = fixture
    End Sub

    ''' <summary>
    ''' A company with two monthly loans: P-1 (1,200 in 12 installments of 110, two paid, one a month
    ''' overdue) and P-2 (500 in 5 installments of 120, all still to come, with a co-debtor).
    ''' </summary>
    Private Function ventanaConPrestamos(codigo As String) As frmPresTent
        fixture.crearEmpresa(codigo)
        Dim hoy As Date = Date.Today
        ' In a fresh company Ana gets ClienteID 1 and Luis 2; P-2 names Ana as GaranteID.
        accesoDatos.ejecutar("INSERT INTO clientes (Nombres, Apellidos) VALUES ('Ana', 'Gómez'), ('Luis', 'Mota')")
        ' P-1 is dated three months back with the monthly frequency; P-2 is dated today with the
        ' weekly one, though its installments fall a month apart. Both use interest 1.
        accesoDatos.ejecutar("INSERT INTO prestamos (PrestamoID, ClienteID, GaranteID, EmpleadoID, OficinaID, Etapa, Estado, Fecha, MontoPrestamo, MontoAprobado, CantidadDeCuotas, FrecuenciaDePagos, MontoPorPagos, Incurrimiento, Interes) VALUES " &
                             "('P-1', 1, NULL, 1, 1, @p0, @p1, @p2, 1200, 1200, 12, @p4, 110, 0, 1), ('P-2', 2, 1, 1, 1, @p0, @p1, @p3, 500, 500, 5, @p5, 120, 0, 1)",
                             etapaDePrestamo.Activo, estadoDePrestamo.Cumpliendo, hoy.AddMonths(-3), hoy, FrecuenciaDePagos.mensual, FrecuenciaDePagos.semanal)
        ' P-1 installment n falls due n − 4 months from today: 1 and 2 (three and two months back)
        ' are paid, 3 (a month back) is the overdue one, 4 falls due today and 5 to 12 lie ahead.
        For numero As Integer = 1 To 12
            accesoDatos.ejecutar("INSERT INTO cuotas (PrestamoID, Numero, Fecha, Monto, Principal, Estado) VALUES ('P-1', @p0, @p1, 110, 100, @p2)",
                                 numero, hoy.AddMonths(numero - 4), If(numero <= 2, estados.Cancelado, estados.Adelantada))
        Next
        ' P-2 installments fall one to five months ahead, none due yet.
        For numero As Integer = 1 To 5
            accesoDatos.ejecutar("INSERT INTO cuotas (PrestamoID, Numero, Fecha, Monto, Principal) VALUES ('P-2', @p0, @p1, 120, 100)", numero, hoy.AddMonths(numero))
        Next
        Dim login As New frmLogin
        Dim credencial = login.oDataBase.authenticateMember(New credentias With {.usuario = "admin", .clave = "secreto"})
        login.oDataBase.oConfig.curEmpleadoCargo = credencial.mRecursoRol
        login.oDataBase.oConfig.curEmpleadoID = credencial.EmpleadoID
        Dim ventana As New frmPresTent(login.oDataBase.oConfig, login)
        ' LoanControl_Load is run by reflection because the control is never shown, so every test
        ' starts from a loaded screen.
        ventana.ManageLoan.GetType().GetMethod("LoanControl_Load", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ventana.ManageLoan, {Nothing, EventArgs.Empty})
        Return ventana
    End Function

    <Fact>
    Public Sub LaListaMuestraLosPrestamosConSusCuotasYSaldos()
        Dim ventana As frmPresTent = ventanaConPrestamos("PRESTAMOS1")
        Dim pantalla As LoanControl = ventana.ManageLoan
        Using mensajes As New Mensajes
            pantalla.readPrestamos()
            Assert.Empty(mensajes.Textos)
        End Using
        Assert.Equal({"P-1", "P-2"}, pantalla.ListPrestamos.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        ' P-1 shows in red for its overdue installment while P-2 is up to date, which the status
        ' line counts as one of each.
        Assert.Equal(Drawing.Color.Red, pantalla.ListPrestamos.Items(0).ForeColor)
        Assert.Contains("1 con el término vencido y 1 al día", ventana.statusText.Text)

        Using mensajes As New Mensajes
            pantalla.distributeCuotas(pantalla.curPrestamosTable.FindByPrestamoID("P-1"))
            Assert.Empty(mensajes.Textos)
        End Using
        Assert.Equal(12, pantalla.ListCuotas.Items.Count)
        ' Capital collected on P-1 is the principal of the two paid installments, 2 × 100 = 200;
        ' one installment of 110 is overdue, the one due a month back, while the one due today
        ' isn't counted.
        Assert.Equal(FormatCurrency(200, 2), pantalla.lblCapitalCobrado.Text)
        Assert.Equal(FormatCurrency(110, 2), pantalla.lblAtrassadoCuotas.Text)
        Assert.Equal("1", pantalla.lblAtrassadoCantidadCuotas.Text)

        ' Searching by loan code, then by a client's name, lists only their loans.
        Dim buscar = Sub(campo As String, texto As String)
                         ' Sets the search field, then the text, and runs the private search as
                         ' the toolbar would; the lower-case "ana" still finds Ana, so the name
                         ' search ignores case.
                         pantalla.busquedaComboBox.ComboBox.SelectedItem = campo
                         pantalla.txtBuscadoToolStrip.Text = texto
                         pantalla.GetType().GetMethod("buscarPrestamo", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(pantalla, Nothing)
                     End Sub
        Using mensajes As New Mensajes
            buscar("Préstamo", "P-2")
            Assert.Equal({"P-2"}, pantalla.ListPrestamos.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
            buscar("Nombres", "ana")
            Assert.Equal({"P-1"}, pantalla.ListPrestamos.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
            Assert.Empty(mensajes.Textos)
        End Using
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub UnaEmpresaNuevaMuestraLaLineaDeTotales()
        Dim ventana As frmPresTent = ventanaConPrestamos("PRESTAMOS9")
        Using New Mensajes
            ventana.ManageLoan.readPrestamos()
        End Using
        ' The line starts with the count of the two listed loans.
        Assert.StartsWith("2 Préstamo por un total de ", ventana.ManageLoan.lnkDetallesDeImportes.Text)
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub CadaTipoDeListaFiltraSusPrestamos()
        Dim ventana As frmPresTent = ventanaConPrestamos("PRESTAMOS2")
        Dim oLoans As ProBase.loanDocuments = ventana.oLoans
        Dim vacia As New prestamosDS.spPrestamosDataTable
        Dim codigos = Function(tabla As prestamosDS.spPrestamosDataTable) String.Join(",", tabla.Select(Function(f) CStr(f.PrestamoID)))
        ' Each call filters from an empty table by one criterion: monthly frequency matches only
        ' P-1; a guarantor only P-2; client 2 owns P-2; only P-2's 500 is under 1000; no loan is
        ' Saldado; P-1 is the one with two paid installments.
        Assert.Equal("P-1", codigos(oLoans.refilter(vacia, FrecuenciaDePagos.mensual, apartaciones.frecuencia)))
        Assert.Equal("P-2", codigos(oLoans.refilter(vacia, Nothing, apartaciones.conGarante)))
        Assert.Equal("P-2", codigos(oLoans.refilter(vacia, 2, apartaciones.centeredClientePrestamos)))
        Assert.Equal("P-2", codigos(oLoans.refilter(vacia, 1000, apartaciones.porIncobrables_menor)))
        Assert.Equal("", codigos(oLoans.refilter(vacia, estadoDePrestamo.Saldado, apartaciones.estado)))
        Assert.Equal("P-1", codigos(oLoans.refilter(vacia, 2, apartaciones.cuotasPagadas)))
        ' A portfolio holding only P-2 is created, and the ID the insert returns filters the
        ' group.
        Dim cartera As Integer = CInt(accesoDatos.escalar("INSERT INTO carteras (Nombre) VALUES ('Norte') RETURNING CarteraID"))
        accesoDatos.ejecutar("INSERT INTO carteras_prestamos (CarteraID, PrestamoID) VALUES (@p0, 'P-2')", cartera)
        Assert.Equal("P-2", codigos(oLoans.refilter(vacia, cartera, apartaciones.Grupos)))
        ' A month back only P-1 had an installment due; a month ahead P-2's first installment
        ' falls due too, so both are listed.
        Assert.Equal("P-1", codigos(oLoans.refilter(vacia, Date.Today.AddMonths(-1), apartaciones.mesVencido)))
        Assert.Equal("P-1,P-2", codigos(oLoans.refilter(vacia, Date.Today.AddMonths(1), apartaciones.mesVencido)))
        ' A representative sees only the loans they manage.
        ventana.oConfig.curEmpleadoCargo = RecursoRol.Oficinista
        ' Clerk role with an employee ID no loan has; the loans were inserted under employee 1, so
        ' none is listed.
        ventana.oConfig.curEmpleadoID = 99
        Assert.Equal("", codigos(oLoans.refilter(vacia, Nothing, apartaciones.activos)))
        ventana.Dispose()
    End Sub

    ''' <summary>Apartar Este › Año Gestionado lists the loans of the focused loan's year; Incumpliendo and Atrasado each list their state.</summary>
    <Fact>
    Public Sub ElAnoGestionadoYLosEstadosApartanSusPrestamos()
        Dim ventana As frmPresTent = ventanaConPrestamos("PRESTAMOS5")
        Dim pantalla As LoanControl = ventana.ManageLoan
        ' P-1 moves a year back and becomes Incumpliendo; P-2 stays dated today and becomes
        ' Atrasado.
        accesoDatos.ejecutar("UPDATE prestamos SET Fecha = @p0, Estado = @p1 WHERE PrestamoID = 'P-1'", Date.Today.AddYears(-1), estadoDePrestamo.Incumpliendo)
        accesoDatos.ejecutar("UPDATE prestamos SET Estado = @p0 WHERE PrestamoID = 'P-2'", estadoDePrestamo.Atrasado)
        Dim apartar = Function(item As String) As String()
                          pantalla.GetType().GetMethod(item & "_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(pantalla, {Nothing, EventArgs.Empty})
                          Return pantalla.ListPrestamos.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray
                      End Function
        Using mensajes As New Mensajes
            pantalla.readPrestamos()
            ' Item 1 is P-2 in the list's order, so the year used is the current one, which only
            ' P-2 falls in.
            pantalla.ListPrestamos.Items(1).Focused = True
            Assert.Equal({"P-2"}, apartar("AñoToolStripMenuItem1"))
            Assert.Equal({"P-1"}, apartar("IncumpliendoToolStripMenuItem"))
            Assert.Equal({"P-2"}, apartar("AtrasadoToolStripMenuItem"))
            Assert.Empty(mensajes.Textos)
        End Using
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub ElSaldoALaFechaCuentaLoVencidoYLoCobrado()
        Dim ventana As frmPresTent = ventanaConPrestamos("PRESTAMOS3")
        Dim prestamo = accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos WHERE PrestamoID = 'P-1'")(0)
        Dim saldos As New loanBase.Saldos
        ' Two months from now three more installments have fallen due: four overdue in all.
        Dim deuda As Decimal = ventana.oLoans.calcularSaldo(prestamo, Date.Today.AddMonths(2).AddDays(1), False, True, saldos, False)
        Assert.Equal(2, saldos.cuotasSaldadas)
        Assert.Equal(4, saldos.cuotasAtrasadas)
        ' Capital pending is 1,200 minus the 200 principal of the paid installments.
        Assert.Equal(1000D, saldos.rCapitalPendiente)
        ' The debt adds to that capital the interest part of the four overdue installments, 110 −
        ' 100 = 10 each.
        Assert.Equal(1000D + 4 * 10D, deuda)
        ' Owed at term is the ten unpaid installments at 110 each.
        Assert.Equal(10 * 110D, saldos.deudaAlTermino)
        ventana.Dispose()
    End Sub
End Class
