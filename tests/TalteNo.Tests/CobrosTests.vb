Imports System.Reflection
Imports coreTypes
Imports CoreDB

''' <summary>Payments over a loan's charges, receipts, annulling and late fees.</summary>
<Collection("BaseDeDatos")>
Public Class CobrosTests
    Private ReadOnly fixture As BaseDeDatosFixture

    Public Sub New(fixture As BaseDeDatosFixture)
        Me.fixture = fixture
    End Sub

    ''' <summary>
    ''' A company with loan C-1: three installments of 110 (100 capital, 10 interest) 60 days apart, the
    ''' first 40 days overdue, with a legal cost of 20 and a late fee of 5 on it; late fees 10% a
    ''' month after 5 days of grace.
    ''' </summary>
    Private Function ventanaConPrestamo(codigo As String) As frmPresTent
        fixture.crearEmpresa(codigo)
        Dim hoy As Date = Date.Today
        accesoDatos.ejecutar("INSERT INTO clientes (Nombres, Apellidos) VALUES ('Ana', 'Gómez')")
        accesoDatos.ejecutar("INSERT INTO prestamos (PrestamoID, ClienteID, EmpleadoID, OficinaID, Etapa, Estado, Fecha, MontoPrestamo, MontoAprobado, CantidadDeCuotas, FrecuenciaDePagos, MontoPorPagos, Incurrimiento, Interes, PorcentajeMoratorio, FrecuenciaMoratoria) " &
                             "VALUES ('C-1', 1, 1, 1, @p0, @p1, @p2, 300, 300, 3, @p3, 110, 0, 1, 10, 5)", etapaDePrestamo.Activo, estadoDePrestamo.Cumpliendo, hoy.AddDays(-70), FrecuenciaDePagos.mensual)
        For numero As Integer = 1 To 3
            accesoDatos.ejecutar("INSERT INTO cuotas (PrestamoID, Numero, Fecha, Monto, Principal) VALUES ('C-1', @p0, @p1, 110, 100)", numero, hoy.AddDays(60 * numero - 100))
        Next
        accesoDatos.ejecutar("INSERT INTO costos_legales (PrestamoID, Numero, Fecha, Costo) VALUES ('C-1', 1, @p0, 20)", hoy.AddDays(-40))
        accesoDatos.ejecutar("INSERT INTO moras (PrestamoID, CuotaID, Numero, Fecha, Monto) VALUES ('C-1', 1, 1, @p0, 5)", hoy.AddDays(-40))
        Dim login As New frmLogin
        Dim credencial = login.oDataBase.authenticateMember(New credentias With {.usuario = "admin", .clave = "secreto"})
        login.oDataBase.oConfig.curEmpleadoCargo = credencial.mRecursoRol
        login.oDataBase.oConfig.curEmpleadoID = credencial.EmpleadoID
        Dim ventana As New frmPresTent(login.oDataBase.oConfig, login)
        ventana.ManageLoan.GetType().GetMethod("LoanControl_Load", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ventana.ManageLoan, {Nothing, EventArgs.Empty})
        Return ventana
    End Function

    Private Function prestamo(ventana As frmPresTent) As prestamosDS.spPrestamosRow
        Return ventana.oLoans.retrievePrestamoRow("C-1")
    End Function

    Private Function cobrar(ventana As frmPresTent, monto As Decimal) As String
        Using mensajes As New Mensajes, forma As New CoreBase.frmCobros(ventana, prestamo(ventana), False)
            Dim recibo As String = forma.cobrar(monto, Date.Today)
            Assert.Empty(mensajes.Textos)
            Return recibo
        End Using
    End Function

    Private Function estado(tabla As String, clave As String, id As Integer) As Integer
        Return CInt(accesoDatos.escalar("SELECT Estado FROM " & tabla & " WHERE " & clave & " = @p0", id))
    End Function

    <Fact>
    Public Sub ElPagoSaldaCargosMoraYCuotaYAbonaLaSiguiente()
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS1")
        ' The receipt opens on the desktop: Explorer.exe (stubs/bin on PATH) hands it to xdg-open, here one that notes it.
        Dim escritorio As String = IO.Path.Combine(IO.Path.GetTempPath, "escritorio-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(escritorio)
        IO.File.WriteAllText(IO.Path.Combine(escritorio, "xdg-open"), "#!/bin/sh" & vbLf & "printf '%s' ""$1"" > """ & escritorio & "/abierto""" & vbLf)
        Process.Start("chmod", "+x " & escritorio & "/xdg-open").WaitForExit()
        Dim ruta As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/bin")) & ":" & escritorio & ":" & ruta)
        Dim recibo As String
        Try
            recibo = cobrar(ventana, 140)
        Finally
            Environment.SetEnvironmentVariable("PATH", ruta)
        End Try
        Dim limite As Date = Now.AddSeconds(10)
        While Not IO.File.Exists(IO.Path.Combine(escritorio, "abierto")) AndAlso Now < limite
            Threading.Thread.Sleep(100)
        End While
        Assert.Equal(IO.Path.Combine(ProBase.loanDocuments.carpetaDeDocumentos("Recibos"), "Recibo-" & recibo & ".html"), IO.File.ReadAllText(IO.Path.Combine(escritorio, "abierto")))
        Assert.Equal(estados.Cancelado, estado("costos_legales", "CostosLegalesID", 1))
        Assert.Equal(estados.Cancelado, estado("moras", "MoraID", 1))
        Assert.Equal(estados.Cancelado, estado("cuotas", "CuotaID", 1))
        Assert.Equal(estados.Adelantada, estado("cuotas", "CuotaID", 2))
        Assert.Equal(5D, ventana.oLoans.spAbonosTA.spAbonosCuotaIDMonto(2, estados.Adelantada, tipoDeCuotas.PagoACuota, 4, 16))
        ' The receipt's lines: 20 cost, 5 late fee, 110 installment of which 10 interest, 5 interest of the next.
        Dim lineas As DataTable = accesoDatos.llenar(New DataTable, "SELECT TipoDeCobro, Monto, Ingreso FROM recibos WHERE Recibo = @p0 ORDER BY Fecha, TipoDeCobro, CuotaID", recibo)
        Assert.Equal({"12:110:10", "12:5:5", "13:5:5", "8:20:20"},
                     lineas.Rows.Cast(Of DataRow).Select(Function(f) f(0) & ":" & CDec(f(1)).ToString("0") & ":" & CDec(f(2)).ToString("0")).OrderBy(Function(s) s, StringComparer.Ordinal).ToArray)
        Assert.True(IO.File.Exists(IO.Path.Combine(ProBase.loanDocuments.carpetaDeDocumentos("Recibos"), "Recibo-" & recibo & ".html")))
        Assert.Equal(115D, CDec(prestamo(ventana).MontoCobrado))
        ' The installment list is repainted: installment 1 shows its receipt.
        Assert.Contains(ventana.ManageLoan.ListCuotas.Items.Cast(Of ListViewItem), Function(i) i.Text = "1" AndAlso i.SubItems(3).Text = "4" AndAlso i.SubItems(9).Text = recibo)
        ' The next receipt takes the next number.
        Assert.Equal(CStr(CLng(recibo) + 1), cobrar(ventana, 50))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub AnularElPagoDejaLasCuotasPendientesYReacreditarLoVuelveAAplicar()
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS2")
        Dim recibo As String = cobrar(ventana, 140)
        ventana.oLoans.eliminarPago(1, 1)
        Assert.Equal(estados.Adelantada, estado("cuotas", "CuotaID", 1))
        Assert.Equal(estados.Adelantada, estado("moras", "MoraID", 1))
        Assert.Equal(0D, ventana.oLoans.spAbonosTA.spAbonosCuotaIDMonto(2, estados.Adelantada, tipoDeCuotas.PagoACuota, 4, 16))
        Assert.Equal(0D, CDec(prestamo(ventana).MontoCobrado))
        Dim mensaje As String = Nothing
        ventana.oLoans.reacreditarCuota(1, prestamo(ventana), 1, mensaje)
        Assert.Contains(recibo, mensaje)
        Assert.Equal(estados.Cancelado, estado("cuotas", "CuotaID", 1))
        Assert.Equal(5D, ventana.oLoans.spAbonosTA.spAbonosCuotaIDMonto(2, estados.Adelantada, tipoDeCuotas.PagoACuota, 4, 16))
        ' The login's re-processing of Recibos.lst applies a receipt again the same way, also while the sign-in's
        ' schema update holds pagos_view (replaced) and goes on to alter recibos.
        ventana.oLoans.eliminarPago(1, 1)
        Using cn As New Npgsql.NpgsqlConnection(accesoDatos.cadenaDeConexion)
            cn.Open()
            Dim esquema = cn.BeginTransaction()
            Call New Npgsql.NpgsqlCommand("LOCK TABLE pagos_view IN ACCESS EXCLUSIVE MODE", cn, esquema).ExecuteNonQuery()
            Dim restablecidos = Task.Run(Function() ventana.oLoans.oLoans.restablecerPago(recibo & " ", estados.Cancelado))
            While Not restablecidos.IsCompleted AndAlso CLng(accesoDatos.escalar("SELECT count(*) FROM pg_stat_activity WHERE datname = current_database() AND wait_event_type = 'Lock'")) = 0
                Threading.Thread.Sleep(50)
            End While
            Call New Npgsql.NpgsqlCommand("ALTER TABLE recibos ADD COLUMN IF NOT EXISTS Concepto text", cn, esquema).ExecuteNonQuery()
            esquema.Commit()
            Assert.Equal(4, restablecidos.Result)
        End Using
        Assert.Equal(estados.Cancelado, estado("cuotas", "CuotaID", 1))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub LosTotalesDelPrestamoCuentanElAbono()
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS10")
        ' 140 pays the cost, the late fee and installment 1, and 5 of installment 2's interest.
        cobrar(ventana, 140)
        Dim pantalla As LoanControl = ventana.ManageLoan
        Assert.Equal(FormatCurrency(140, 2), pantalla.lblTotalCobradoTop.Text)
        Assert.Equal(FormatCurrency(15, 2), pantalla.lblPagosAIntereses.Text)
        Assert.Equal(FormatCurrency(200, 2), pantalla.lblCapitalPendiente.Text)
        Assert.Equal(FormatCurrency(105 + 110, 2), pantalla.lblBalanceAlTermino.Text)
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub LasCifrasGuardadasDelPrestamoCuentanElAbono()
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS31")
        ' 80 pays the charge, the fee and 55 on account of installment 1 (its 10 of interest and 45 of capital):
        ' 255 of capital is owed, 55 of it overdue, and 55 collected on the installments, 45 of it capital.
        cobrar(ventana, 80)
        Dim fila As prestamosDS.spPrestamosRow = prestamo(ventana)
        Assert.Equal({255D, 55D, 55D, 45D}, {fila.BalanceCorriente, fila.MontoVencido, fila.MontoCobrado, fila.CapitalCobrado}.Select(Function(v) CDec(v)))
        ventana.Dispose()
    End Sub

    ''' <summary>The loan list's totals line and the window's title give Info Corriente's figures.</summary>
    <Fact>
    Public Sub LaLineaDeTotalesYElTituloCuentanElAbonoYLosCargos()
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS34A")
        ' 80 pays the charge (20), the fee (5) and 55 on account of installment 1: 275 is owed, 80 collected, 255 of capital left.
        cobrar(ventana, 80)
        Using New Mensajes
            ventana.ManageLoan.readPrestamos()
        End Using
        Assert.Equal("1 Préstamo por un total de " & FormatCurrency(300, 0) & " para cobrar un total de " & FormatCurrency(275, 0) & " de los cuales se ha cobrado " & FormatCurrency(80, 0), ventana.ManageLoan.lnkDetallesDeImportes.Text)
        Assert.EndsWith("Capital Pendiente " & FormatCurrency(255, 0), ventana.Text)
        ' Installment 1 100 days late: the brief style's ">90 días" is what is left of its capital.
        accesoDatos.ejecutar("UPDATE cuotas SET Fecha = Fecha - interval '60 days' WHERE Numero = 1")
        Using New Mensajes
            GetType(LoanControl).GetMethod("PrestadoVencidoCapital90Costos90Seguros90CobradoToolStripMenuItem_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ventana.ManageLoan, {Nothing, EventArgs.Empty})
        End Using
        Assert.Contains(" | Capital+Seguros+Gastos>90 días " & FormatCurrency(55, 0) & " | ", ventana.ManageLoan.lnkDetallesDeImportes.Text)
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub LaMoraCuentaLosDiasDeAtrasoPasadaLaGracia()
        Assert.Equal(0D, ProBase.loanDocuments.calcularMora(110, #1/10/2026#, #1/15/2026#, 10, 5))
        Assert.Equal(0.37D, ProBase.loanDocuments.calcularMora(110, #1/10/2026#, #1/16/2026#, 10, 5))
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS3")
        ' Installment 1 is 40 days late: 35 days past the grace, 110 x 10% x 35 / 30 = 12.83, which
        ' replaces its pending fee of 5; installments 2 and 3 are not due yet.
        Assert.Equal(1, ventana.oLoans.recalcularMora(prestamo(ventana)))
        Assert.Equal(1, ventana.oLoans.recalcularMora(prestamo(ventana)))
        Assert.Equal(12.83D, CDec(accesoDatos.escalar("SELECT SUM(Monto) FROM moras")))
        ' Recalcular Moras leaves the loan's stored figures at today's: 110 overdue, and 300 of capital, 10 of interest, 20 of charges and 12.83 of fees owed.
        ventana.oLoans.recalcularMoras()
        Assert.Equal({342.83D, 110D}, {CDec(prestamo(ventana).BalanceCorriente), CDec(prestamo(ventana).MontoVencido)})
        ' After the fee is voided the recalculation leaves the installment alone.
        Assert.Contains("anulada", ventana.oLoans.anularMora(1, "C-1"))
        Assert.Equal(0, ventana.oLoans.recalcularMora(prestamo(ventana)))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub LaGraciaPorCuotaDelEditorSonDiasDeLaMora()
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS9")
        Dim fila As prestamosDS.spPrestamosRow = prestamo(ventana)
        Dim calculo As New CoreBase.coreCredits
        calculo.curContract.PrestamoRow = fila
        Dim texto As String = ""
        ' The editor's boxes: 2 months of grace, 3 days of grace per installment, late fees 10%.
        calculo.calculateTerms(New loanBase.loanManager, "300", "0", "1%", True, texto, "3", "3", texto, texto, texto, "2", texto, "10%", texto)
        ' Installment 1 is 40 days late, 37 past the grace: 110 x 10% x 37 / 30 = 13.57.
        ventana.oLoans.recalcularMora(fila)
        Assert.Equal(13.57D, CDec(accesoDatos.escalar("SELECT SUM(Monto) FROM moras")))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub MontoPorCobrarSumaLoVencidoDeLosPrestamosDelCargo()
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS4")
        accesoDatos.ejecutar("UPDATE prestamos SET Moneda = @p0", ventana.oConfig.curMoneda)
        ventana.oConfig.curEmpleadoCargo = RecursoRol.JefeOperaciones
        ventana.montoTotalVencido()
        Assert.Equal("1 préstamos con pagos vencidos para un total por cobrar de " & FormatCurrency(110, ventana.oConfig.decimalPlaces), ventana.statusText.Text)
        ventana.montoTotalAtrasado()
        Assert.Equal("1 préstamos con pagos atrasados para un total por cobrar de " & FormatCurrency(110, ventana.oConfig.decimalPlaces), ventana.statusText.Text)
        ventana.oConfig.curEmpleadoCargo = RecursoRol.Oficinista
        ventana.balanceCorriente(False)
        Assert.Equal("El balance corriente en estos 1 es de " & FormatCurrency(335, ventana.oConfig.decimalPlaces), ventana.statusText.Text)
        ventana.Dispose()
    End Sub
    <Fact>
    Public Sub LosCargosYLosDescuentosDeMorasCambianLoQueSePaga()
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS5")
        Assert.Equal(2, ventana.oLoans.costosLegales("C-1", 30, Date.MinValue, criterioDeApartacion.CostosLegales))
        ventana.oLoans.desactivarCosto(1, 1)
        ' Of the late fee of 5 only 2 is to be received: 3 is discounted.
        Assert.Contains("quedan " & FormatCurrency(2, 2), ventana.oLoans.descontarMoras(prestamo(ventana), 2, Date.Today, RecursoRol.Oficinista, False))
        ' 30 of the new charge, 2 of the fee and the first installment; the disabled cost is not owed.
        Dim recibo As String = cobrar(ventana, 142)
        Assert.Equal(142D, CDec(accesoDatos.escalar("SELECT SUM(Monto) FROM recibos WHERE Recibo = @p0 AND TipoDeCobro IN (8, 12, 13)", recibo)))
        Assert.Equal(estados.Cancelado, estado("cuotas", "CuotaID", 1))
        Assert.Equal(estados.Inhabilitado, estado("costos_legales", "CostosLegalesID", 1))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub ElDesgloseListaLosRecibosYLosOtrosIngresos()
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS6")
        Dim recibo As String = cobrar(ventana, 135)
        Dim cobros As New loanBase.Cobros(ventana.oLoans.oLoans)
        cobros.registrarOtroIngreso("Venta de formularios", 50, Date.Today, ventana.oLoans.nuevoRecibo(1), 1, Nothing)
        cobros.anularRecibo(recibo)
        Using delPrestamo As New CoreBase.frmDesgloseRecibos(ventana, prestamo(ventana), True), otros As New CoreBase.frmDesgloseRecibos(ventana, "Otros Ingresos", True)
            Assert.Equal({recibo, "1, 1, 1", "Anulado"}, {0, 2, 4}.Select(Function(i) delPrestamo.lstRecibos.Items(0).SubItems(i).Text))
            Assert.Equal({"Venta de formularios", FormatCurrency(50, 2)}, {2, 3}.Select(Function(i) otros.lstRecibos.Items(0).SubItems(i).Text))
        End Using
        ventana.Dispose()
    End Sub
    <Fact>
    Public Sub LosTiposDeCargosLosAgreganLosAdministradores()
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS7")
        Dim control = Function(forma As Form, nombre As String) CType(forma.GetType().GetProperty(nombre, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(forma), Control)
        Using tipos As New CoreBase.frmTipoDeCostos(ventana, ventana.oLoans, False)
            control(tipos, "txtNombre").Text = "Tasación"
            tipos.GetType().GetMethod("btnAgregar_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(tipos, {Nothing, EventArgs.Empty})
            Assert.Equal(1, CType(control(tipos, "lstTipos"), ListView).Items.Count)
        End Using
        Assert.Equal("Tasación", ventana.oLoans.spTipoDeCostosTA.spRetrieveTipoDeCosto(1))
        ventana.oConfig.curEmpleadoCargo = RecursoRol.Oficinista
        Using tipos As New CoreBase.frmTipoDeComprobantes(ventana)
            Assert.False(control(tipos, "btnAgregar").Enabled)
        End Using
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub UnaCuotaPendienteCambiaDeMontoYRecibeMoras()
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS8")
        ventana.oLoans.agregarMora("C-1", 2, 7)
        Assert.Equal(7D, CDec(accesoDatos.escalar("SELECT Monto FROM moras WHERE CuotaID = 2")))
        Assert.Contains("90", ventana.oLoans.modificarMontoCuota(3, 90, prestamo(ventana)))
        cobrar(ventana, 135)
        Assert.Contains("saldada", ventana.oLoans.modificarMontoCuota(1, 90, prestamo(ventana)))
        Assert.Equal({110D, 110D, 90D}, accesoDatos.llenar(New DataTable, "SELECT Monto FROM cuotas ORDER BY Numero").Rows.Cast(Of DataRow).Select(Function(f) CDec(f(0))))
        ventana.Dispose()
    End Sub

    ''' <summary>The installment list's row of installment n (column 3 marks installments, column 4 holds the number).</summary>
    Private Function filaDeCuota(ventana As frmPresTent, numero As Integer) As ListViewItem
        Return ventana.ManageLoan.ListCuotas.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(3).Text = CStr(FTipoDeCuotas.PagoACuotaIDs) AndAlso i.SubItems(4).Text = CStr(numero))
    End Function

    <Fact>
    Public Sub LaMoraQuedaEnSuCuotaYLoPerdonadoNoSeCobra()
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS21A")
        ' The fee of 5 shows on installment 1, not on the charge GC-1 of the same number.
        ventana.ManageLoan.distributeCuotas(prestamo(ventana))
        Assert.Equal(FormatCurrency(5, ventana.oConfig.decimalPlaces), filaDeCuota(ventana, 1).SubItems(8).Text)
        ' The fee is forgiven and 130 pays the charge and the installment: 110 was received on it.
        ventana.oLoans.descontarMoras(prestamo(ventana), 0, Date.Today, RecursoRol.Oficinista, False)
        cobrar(ventana, 130)
        Assert.Equal(FormatCurrency(110, ventana.oConfig.decimalPlaces), filaDeCuota(ventana, 1).SubItems(10).Text)
        ' The charge's row shows its 20 under Cobrado too.
        Assert.Equal(FormatCurrency(20, ventana.oConfig.decimalPlaces), ventana.ManageLoan.ListCuotas.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(4).Text = "GC-1").SubItems(10).Text)
        ' A fee numbered 9999 lands on the last installment; a tax of 16 stays on installment 2, and the taxes of the
        ' late-fee kind (on 1) and insurance kind (on 3) are added to the rows of installment 1's fee and 3's insurance.
        accesoDatos.ejecutar("INSERT INTO moras (PrestamoID, CuotaID, Numero, Fecha, Monto) VALUES ('C-1', 3, 9999, @p0, 7)", Date.Today)
        accesoDatos.ejecutar("INSERT INTO seguros_pagos (PrestamoID, Numero, Fecha, Monto) VALUES ('C-1', 3, @p0, 5)", Date.Today)
        accesoDatos.ejecutar("INSERT INTO impuestos (PrestamoID, Numero, Tipo, Fecha, Monto) VALUES ('C-1', 1, @p2, @p0, 4), ('C-1', 2, @p1, @p0, 16), ('C-1', 3, @p3, @p0, 2)",
                             Date.Today, tipoDeImpuesto.Porcentual, tipoDeImpuesto.tipoDeMora, tipoDeImpuesto.tipoDeSeguro)
        Using mensajes As New Mensajes
            ventana.ManageLoan.distributeCuotas(prestamo(ventana))
            Assert.Empty(mensajes.Textos)
        End Using
        Assert.Equal({126D, 112D, 7D}, {ventana.oConfig.toDecimal(filaDeCuota(ventana, 2).SubItems(5).Text, False, False),
                                        ventana.oConfig.toDecimal(filaDeCuota(ventana, 3).SubItems(5).Text, False, False),
                                        ventana.oConfig.toDecimal(filaDeCuota(ventana, 3).SubItems(8).Text, False, False)})
        Assert.Equal({FormatCurrency(4, ventana.oConfig.decimalPlaces), FormatCurrency(2, ventana.oConfig.decimalPlaces)}, {filaDeCuota(ventana, 1).SubItems(16).Text, filaDeCuota(ventana, 3).SubItems(16).Text})
        Assert.Contains("Moras= " & FormatCurrency(7, ventana.oConfig.decimalPlaces), ventana.ManageLoan.cuotasBox.Text)
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub UnaMoraAnuladaNoSeDebe()
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS28B")
        ventana.oLoans.anularMora(1, "C-1")
        ventana.ManageLoan.distributeCuotas(prestamo(ventana))
        ' The voided fee of 5 is neither on installment 1, nor in the summary's Moras, nor overdue.
        Assert.Equal(0D, ventana.oConfig.toDecimal(filaDeCuota(ventana, 1).SubItems(8).Text, False, False))
        Assert.Contains("Moras= " & FormatCurrency(0, ventana.oConfig.decimalPlaces), ventana.ManageLoan.cuotasBox.Text)
        Assert.Equal(FormatCurrency(0, 2), ventana.ManageLoan.lblAtrassadoMoras.Text)
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub DeUnaMoraPagadaSeCobraLoQueNoSePerdono()
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS28C")
        ' Of the fee of 5, 3 is forgiven; 132 pays the charge (20), the 2 left of the fee and installment 1 (110).
        ventana.oLoans.descontarMoras(prestamo(ventana), 2, Date.Today, RecursoRol.Oficinista, False)
        cobrar(ventana, 132)
        Assert.Equal(FormatCurrency(2, 2), ventana.ManageLoan.lblMorasCobradas.Text)
        Assert.Equal(FormatCurrency(132, 2), ventana.ManageLoan.lblTotalCobradoTop.Text)
        Assert.Contains("Pagado = " & FormatCurrency(132, 2) & " ", ventana.ManageLoan.cuotasBox.Text)
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub ElAbonoAUnaMoraSeVeEnElCobradoDeSuCuota()
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS28D")
        ' 22 pays the charge (20) and 2 on account of installment 1's fee of 5.
        cobrar(ventana, 22)
        ventana.ManageLoan.distributeCuotas(prestamo(ventana))
        Assert.Equal(FormatCurrency(2, ventana.oConfig.decimalPlaces), filaDeCuota(ventana, 1).SubItems(10).Text)
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub ManejarMorasCuentaLoQueQuedaDeUnaMoraAbonada()
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS31")
        ' 22 pays the charge (20) and 2 on account of the fee of 5: 3 of it is left.
        cobrar(ventana, 22)
        Using moras As New CoreBase.frmDesgloseMoratorio(ventana, True, prestamo(ventana), ventana.oConfig.curEmpleadoID)
            Assert.Equal("Moras pendientes: " & FormatCurrency(3, ventana.oConfig.decimalPlaces), moras.lblTotal.Text)
        End Using
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub ElMenuDeLaCuotaAbreSusMorasYLaCopiaDelRecibo()
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS21B")
        Dim recibo As String = cobrar(ventana, 135)
        accesoDatos.ejecutar("UPDATE prestamos SET Moneda = @p0", ventana.oConfig.curMoneda)
        ventana.ManageLoan.downloadPrestamos("C-1", apartaciones.Todas, 0, True)
        filaDeCuota(ventana, 1).Focused = True
        Dim clic = Sub(metodo As String) GetType(LoanControl).GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ventana.ManageLoan, {Nothing, EventArgs.Empty})
        Using mensajes As New Mensajes
            clic("DesgloseMoratorioToolStripMenuItem_Click")
            Using moras As CoreBase.frmDesgloseMoratorio = Application.OpenForms.OfType(Of CoreBase.frmDesgloseMoratorio).Single
                Assert.Equal({"1", "Saldada", recibo}, {0, 4, 5}.Select(Function(i) moras.lstMoras.Items(0).SubItems(i).Text))
            End Using
            clic("VerCopiaDeReciboToolStripMenuItem_Click")
            Assert.Empty(mensajes.Textos)
        End Using
        Assert.True(IO.File.Exists(IO.Path.Combine(ProBase.loanDocuments.carpetaDeDocumentos(ventana.oLoans.spClientesTA.spClienteRetrieveNombre(1)), "Recibo-" & recibo & ".html")))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub AgregarMorasProponeLaMoraDeLoQueSeDebeYNoLaYaCargada()
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS21C")
        ' Installment 1 is 35 days past the grace: 110 x 10% x 35 / 30 = 12.83, of which 5 is charged.
        Using mora As New CoreBase.frmAgregarMoras(ventana, prestamo(ventana))
            Assert.Equal(7.83D, CDec(mora.txtMonto.Text))
        End Using
        ' 80 pays the charge, the fee and 55 of the installment: 55 x 10% x 35 / 30 = 6.42, less the 5 charged.
        cobrar(ventana, 80)
        Using mora As New CoreBase.frmAgregarMoras(ventana, prestamo(ventana))
            Assert.Equal(1.42D, CDec(mora.txtMonto.Text))
        End Using
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub LaFilaDeUnCargoMuestraSuCostoYSeDesactiva()
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS26A")
        ventana.oLoans.costosLegales("C-1", 30, Date.MinValue, criterioDeApartacion.CostosLegales)
        accesoDatos.ejecutar("UPDATE prestamos SET Moneda = @p0", ventana.oConfig.curMoneda)
        ventana.ManageLoan.downloadPrestamos("C-1", apartaciones.Todas, 0, True)
        Dim cargo As ListViewItem = ventana.ManageLoan.ListCuotas.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(4).Text = "GC-2")
        ' The list gets its window, as on screen, so that it keeps a selection.
        ventana.ManageLoan.ListCuotas.Handle.ToString()
        cargo.Selected = True
        cargo.Focused = True
        ' Hovering the charge's row titles the tooltip with its cost; Desactivar Gasto, answered Yes, disables it.
        GetType(LoanControl).GetMethod("ListCuotas_ItemMouseHover", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ventana.ManageLoan, {ventana.ManageLoan.ListCuotas, New ListViewItemMouseHoverEventArgs(cargo)})
        Assert.Equal("Costos para el préstamo C-1", ventana.descriptionTip.ToolTipTitle)
        Using respuestas As New Respuestas
            GetType(LoanControl).GetMethod("DesactivarGastoToolStripMenuItem_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ventana.ManageLoan, {Nothing, EventArgs.Empty})
        End Using
        Assert.Equal(estados.Inhabilitado, estado("costos_legales", "CostosLegalesID", 2))
        ' The summary counts only GC-1's 20, not the disabled 30: under Gastos, and in Pendiente with the installments (330) and the fee (5).
        Assert.Contains("Gastos= " & FormatCurrency(20, ventana.oConfig.decimalPlaces) & ",", ventana.ManageLoan.cuotasBox.Text)
        Assert.Contains("Pendiente = " & FormatCurrency(355, ventana.oConfig.decimalPlaces) & " ", ventana.ManageLoan.cuotasBox.Text)
        ' GC-1 was stored without a kind of cost: its tooltip shows it all the same.
        Dim sinTipo As ListViewItem = ventana.ManageLoan.ListCuotas.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(4).Text = "GC-1")
        sinTipo.Selected = True
        sinTipo.Focused = True
        ventana.descriptionTip.ToolTipTitle = ""
        Using mensajes As New Mensajes
            GetType(LoanControl).GetMethod("ListCuotas_ItemMouseHover", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ventana.ManageLoan, {ventana.ManageLoan.ListCuotas, New ListViewItemMouseHoverEventArgs(sinTipo)})
            Assert.Empty(mensajes.Textos)
        End Using
        Assert.Equal("Costos para el préstamo C-1", ventana.descriptionTip.ToolTipTitle)
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub ConUnSeguroNumeroCeroCadaMoraQuedaEnSuCuota()
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS26B")
        ' The loan editor's insurance of 30 (10 on each installment), a premium numbered 0 and a fee of 7 on installment 2.
        accesoDatos.ejecutar("INSERT INTO seguros (PrestamoID, MontoCosto) VALUES ('C-1', 30)")
        ventana.oLoans.ProcesarCuotasDeSeguros(ventana.oLoans.spSegurosTA.spSegurosPrestamoID("C-1")(0), Date.Today, True, 1, False)
        accesoDatos.ejecutar("INSERT INTO seguros_pagos (PrestamoID, Numero, Fecha, Monto) VALUES ('C-1', 0, @p0, 15)", Date.Today.AddDays(-70))
        ventana.oLoans.agregarMora("C-1", 2, 7)
        Using mensajes As New Mensajes
            ventana.ManageLoan.distributeCuotas(prestamo(ventana))
            Assert.Empty(mensajes.Textos)
        End Using
        Dim filas = ventana.ManageLoan.ListCuotas.Items.Cast(Of ListViewItem).ToList
        Assert.Equal({"0", "1", "2", "3", "GC-1"}, filas.Select(Function(i) i.SubItems(4).Text))
        Assert.Equal({15D, 10D, 10D, 10D, 0D}, filas.Select(Function(i) ventana.oConfig.toDecimal(i.SubItems(14).Text, False, False)))
        Assert.Equal({0D, 5D, 7D, 0D, 0D}, filas.Select(Function(i) ventana.oConfig.toDecimal(i.SubItems(8).Text, False, False)))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub LaFilaDelSeguroNumeroCeroEsDeSeguroYMuestraSuAbono()
        Dim ventana As frmPresTent = ventanaConPrestamo("COBROS28A")
        ' A premium of 15 numbered 0 (its ID is 1, as installment 1's); 30 pays the charge (20), the fee (5) and 5 of the premium.
        accesoDatos.ejecutar("INSERT INTO seguros_pagos (PrestamoID, Numero, Fecha, Monto) VALUES ('C-1', 0, @p0, 15)", Date.Today.AddDays(-40))
        cobrar(ventana, 30)
        Using mensajes As New Mensajes
            ventana.ManageLoan.distributeCuotas(prestamo(ventana))
            Assert.Empty(mensajes.Textos)
        End Using
        Dim fila As ListViewItem = ventana.ManageLoan.ListCuotas.Items(0)
        ' The row is the premium's, not an installment the installment menus (Eliminar Pago, Modificar Monto) would act on.
        Assert.Equal(CStr(TipoDeCobro.pagoASeguro), fila.SubItems(3).Text)
        ' Under Recibo, Cobrado (the 5 taken on it), Seguro and Total, as on the installments' rows.
        Assert.Equal({"Ninguno", FormatCurrency(5, ventana.oConfig.decimalPlaces), FormatCurrency(15, ventana.oConfig.decimalPlaces), FormatCurrency(15, ventana.oConfig.decimalPlaces)},
                     {fila.SubItems(9).Text, fila.SubItems(10).Text, fila.SubItems(14).Text, fila.SubItems(15).Text})
        ventana.Dispose()
    End Sub
End Class
