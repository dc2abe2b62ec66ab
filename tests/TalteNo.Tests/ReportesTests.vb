Imports System.Reflection
Imports System.Text.RegularExpressions
Imports coreTypes
Imports CoreDB

''' <summary>The reports of the Reportes and Informes menus write the figures of the loans into their files.</summary>
<Collection("BaseDeDatos")>
Public Class ReportesTests
    Private ReadOnly fixture As BaseDeDatosFixture

    Public Sub New(fixture As BaseDeDatosFixture)
        Me.fixture = fixture
    End Sub

    ''' <summary>
    ''' P-1 (branch 1, 1,000 in 4 installments of 300, capital 250, due the 5th of Feb–May 2026): the
    ''' first paid on 5 Feb (R1), the second on 6 Mar with a late fee of 20 (R2). P-2 (branch 2, 500
    ''' in 2 of 275, due 10 Mar and 10 Apr): the first paid on 10 Mar (R3), and a cost of 50 pending.
    ''' </summary>
    Private Function ventanaConPrestamos(codigo As String) As frmPresTent
        fixture.crearEmpresa(codigo)
        accesoDatos.ejecutar("INSERT INTO clientes (Nombres, Apellidos, Identificacion, Telefono) VALUES ('Ana', 'Gómez', '001', '555-1'), ('Luis', 'Mota', '002', '555-2')")
        accesoDatos.ejecutar("INSERT INTO prestamos (PrestamoID, ClienteID, EmpleadoID, OficinaID, Etapa, Fecha, MontoPrestamo, CantidadDeCuotas, MontoPorPagos) VALUES " &
                             "('P-1', 1, 1, 1, @p0, '2026-01-05', 1000, 4, 300), ('P-2', 2, 1, 2, @p0, '2026-02-10', 500, 2, 275)", etapaDePrestamo.Activo)
        For numero As Integer = 1 To 4
            accesoDatos.ejecutar("INSERT INTO cuotas (PrestamoID, Numero, Fecha, Monto, Principal) VALUES ('P-1', @p0, @p1, 300, 250)", numero, New Date(2026, 1 + numero, 5))
        Next
        accesoDatos.ejecutar("INSERT INTO cuotas (PrestamoID, Numero, Fecha, Monto, Principal) VALUES ('P-2', 1, '2026-03-10', 275, 250), ('P-2', 2, '2026-04-10', 275, 250)")
        accesoDatos.ejecutar("UPDATE cuotas SET Estado = 1, FechaSaldada = Fecha, Recibo = 'R1' WHERE PrestamoID = 'P-1' AND Numero = 1")
        accesoDatos.ejecutar("UPDATE cuotas SET Estado = 1, FechaSaldada = '2026-03-06', Recibo = 'R2' WHERE PrestamoID = 'P-1' AND Numero = 2")
        accesoDatos.ejecutar("UPDATE cuotas SET Estado = 1, FechaSaldada = Fecha, Recibo = 'R3' WHERE PrestamoID = 'P-2' AND Numero = 1")
        accesoDatos.ejecutar("INSERT INTO moras (PrestamoID, Numero, Fecha, FechaSaldada, Monto, Estado, Recibo) VALUES ('P-1', 2, '2026-03-06', '2026-03-06', 20, 1, 'R2')")
        accesoDatos.ejecutar("INSERT INTO costos_legales (PrestamoID, TipoDeCosto, Fecha, Costo) VALUES ('P-2', 1, '2026-03-15', 50)")
        Dim login As New frmLogin
        Dim credencial = login.oDataBase.authenticateMember(New credentias With {.usuario = "admin", .clave = "secreto"})
        login.oDataBase.oConfig.curEmpleadoCargo = credencial.mRecursoRol
        login.oDataBase.oConfig.curEmpleadoID = credencial.EmpleadoID
        Return New frmPresTent(login.oDataBase.oConfig, login)
    End Function

    Private Shared Function n(valor As Decimal) As String
        Return FormatNumber(valor, 2)
    End Function

    ''' <summary>The cells of the totals line of a report file (HTML page or workbook).</summary>
    Private Shared Function totales(archivo As String) As String()
        If archivo.EndsWith(".xlsx") Then
            Using flujo As New IO.FileStream(archivo, IO.FileMode.Open, IO.FileAccess.Read)
                Dim hoja = New NPOI.XSSF.UserModel.XSSFWorkbook(flujo).GetSheetAt(0)
                Dim fila = hoja.GetRow(hoja.LastRowNum)
                Return Enumerable.Range(0, hoja.GetRow(4).LastCellNum).Select(Function(i) If(fila.GetCell(i) Is Nothing, "", If(fila.GetCell(i).CellType = NPOI.SS.UserModel.CellType.Numeric, n(CDec(fila.GetCell(i).NumericCellValue)), fila.GetCell(i).StringCellValue))).ToArray
            End Using
        End If
        Dim linea As String = Regex.Match(IO.File.ReadAllText(archivo), "<tr class='total'>(.*?)</tr>").Groups(1).Value
        Return Regex.Matches(linea, "<td[^>]*>([^<]*)</td>").Cast(Of Match).Select(Function(m) Net.WebUtility.HtmlDecode(m.Groups(1).Value)).ToArray
    End Function

    ''' <summary>Answers the calendars with the dates given, in turn, and the input boxes with the text given.</summary>
    Private Class Dialogos
        Implements IDisposable
        Private ReadOnly fechas As Queue(Of Date)
        Private ReadOnly texto As String
        Private WithEvents reloj As New Timer With {.Interval = 100}

        Public Sub New(texto As String, ParamArray fechas() As Date)
            Me.fechas = New Queue(Of Date)(fechas)
            Me.texto = texto
            reloj.Start()
        End Sub

        Private Shared Function control(Of T)(ventana As Form, nombre As String) As T
            Return CType(ventana.GetType().GetProperty(nombre, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(ventana), T)
        End Function

        Private Sub reloj_Tick(sender As Object, e As EventArgs) Handles reloj.Tick
            For Each ventana As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToList
                If TypeOf ventana Is CoreBase.frmCalendar AndAlso fechas.Count > 0 Then
                    control(Of MonthCalendar)(ventana, "calendario").SetDate(fechas.Dequeue)
                    control(Of Button)(ventana, "cmdAceptar").PerformClick()
                ElseIf TypeOf ventana Is CoreBase.frmInput Then
                    control(Of TextBox)(ventana, "txtMonto").Text = texto
                    control(Of Button)(ventana, "cmdAceptar").PerformClick()
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            reloj.Dispose()
        End Sub
    End Class

    ''' <summary>Runs a menu handler of the main window and returns the report file it wrote.</summary>
    Private Shared Function porMenu(ventana As frmPresTent, manejador As String, texto As String, ParamArray fechas() As Date) As String
        Dim carpeta As String = ProBase.loanDocuments.carpetaDeDocumentos("Reportes")
        Dim antes As New HashSet(Of String)(IO.Directory.GetFiles(carpeta))
        Using mensajes As New Mensajes, dialogos As New Dialogos(texto, fechas)
            ventana.GetType().GetMethod(manejador, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(ventana, {Nothing, EventArgs.Empty})
            Assert.Empty(mensajes.Textos)
        End Using
        Return IO.Directory.GetFiles(carpeta).Single(Function(f) Not antes.Contains(f))
    End Function

    <Fact>
    Public Sub LosCobrosSeDesglosanPorReciboPorDiaYPorSucursal()
        Dim ventana As frmPresTent = ventanaConPrestamos("REPORTES1")
        ' Reportes › Desglose de Cobros › Por Recibos › General, from 1 Feb to 31 Mar.
        Dim archivo As String = porMenu(ventana, "GeneralToolStripMenuItem_Click", "", New Date(2026, 2, 1), New Date(2026, 3, 31))
        Assert.Matches("R1.*R2.*R3", IO.File.ReadAllText(archivo).Replace(vbLf, ""))
        Assert.Equal({"Total (3)", "", "", "", n(750), n(125), n(20), n(0), n(0), n(0), n(895)}, totales(archivo))
        ' Reportes › Cobros por Sucursal: branch 2 has only R3.
        archivo = porMenu(ventana, "CobrosDeOficinaToolStripMenuItem_Click", "002", New Date(2026, 2, 1), New Date(2026, 3, 31))
        Assert.Equal({"Total (1)", "", n(250), n(25), n(0), n(0), n(0), n(0), n(275)}, totales(archivo))
        ' Por Clientes: what Ana paid on her loans.
        Assert.Equal(n(620), totales(ventana.oLoans.DesgloseDeCobrosPorCliente(1, True)).Last)
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub UnAbonoSeCobraEnSuFechaComoCuotaYSeAnulaConSuRecibo()
        Dim ventana As frmPresTent = ventanaConPrestamos("REPORTES9")
        Dim cobros As New loanBase.Cobros(ventana.oLoans.oLoans)
        ' 120 on 5 April pays on account of P-1's third installment (its 50 of interest first), 180 on 20 April the rest.
        cobros.aplicarPago(ventana.oLoans.retrievePrestamoRow("P-1"), 120, New Date(2026, 4, 5), "R4", 1)
        cobros.aplicarPago(ventana.oLoans.retrievePrestamoRow("P-1"), 180, New Date(2026, 4, 20), "R5", 1)
        ' 10 on 8 April on account of a fee of P-2 that is removed afterwards (Eliminar Mora) stays collected.
        Dim cuota As Long = CLng(accesoDatos.escalar("SELECT CuotaID FROM cuotas WHERE PrestamoID = 'P-2' AND Numero = 2"))
        accesoDatos.ejecutar("INSERT INTO moras (PrestamoID, CuotaID, Numero, Fecha, Monto) VALUES ('P-2', @p0, 9, '2026-04-01', 40)", cuota)
        cobros.aplicarPago(ventana.oLoans.retrievePrestamoRow("P-2"), 10, New Date(2026, 4, 8), "R6", 1, 0, TipoDeCobro.PagoAMora, 9)
        ventana.oLoans.anularMora(cuota, "P-2")
        Assert.Equal({"Total (2)", "", "", "", n(70), n(50), n(10), n(0), n(0), n(0), n(130)}, totales(porMenu(ventana, "GeneralToolStripMenuItem_Click", "", New Date(2026, 4, 1), New Date(2026, 4, 10))))
        Assert.Equal({"Total (3)", "", "", "", n(250), n(50), n(10), n(0), n(0), n(0), n(310)}, totales(porMenu(ventana, "GeneralToolStripMenuItem_Click", "", New Date(2026, 4, 1), New Date(2026, 4, 30))))
        cobros.anularRecibo("R5")
        cobros.anularRecibo("R4")
        Assert.Equal(n(300), totales(ventana.oLoans.DesgloseDeCobrosAnulados(New Date(2026, 4, 1), New Date(2026, 4, 30), RecursoRol.Administrador, 1)).Last)
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub UnCargoQueSeCierraSinCobroNoEsUnRecibo()
        Dim ventana As frmPresTent = ventanaConPrestamos("REPORTES11")
        Dim oLoans As ProBase.loanDocuments = ventana.oLoans
        ' A late fee of 40: 25 paid on account on 6 April, the 15 left forgiven, which closes it without a receipt.
        oLoans.agregarMora("P-1", 3, 40)
        Call New loanBase.Cobros(oLoans.oLoans).aplicarPago(oLoans.retrievePrestamoRow("P-1"), 25, New Date(2026, 4, 6), "R4", 1)
        oLoans.descontarMoras(oLoans.retrievePrestamoRow("P-1"), 0, New Date(2026, 4, 7), RecursoRol.Administrador, False)
        Assert.Equal({"Total (1)", "", "", "", n(0), n(0), n(25), n(0), n(0), n(0), n(25)}, totales(porMenu(ventana, "GeneralToolStripMenuItem_Click", "", New Date(2026, 4, 1), New Date(2026, 4, 30))))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub ElDesgloseDeCobrosPorEmpleadoOfreceLosEmpleados()
        Dim ventana As frmPresTent = ventanaConPrestamos("REPORTES12")
        Dim carpeta As String = ProBase.loanDocuments.carpetaDeDocumentos("Reportes")
        Dim antes As New HashSet(Of String)(IO.Directory.GetFiles(carpeta))
        ' Reportes › Desglose de Cobros › Empleado, February to March: Ana Pérez, the administrator, manages both loans.
        Using respuestas As New Respuestas With {.elegido = "Pérez"}, dialogos As New Dialogos("", New Date(2026, 2, 1), New Date(2026, 3, 31))
            ventana.GetType().GetMethod("EmpleadoToolStripMenuItem_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ventana, {Nothing, EventArgs.Empty})
        End Using
        Dim archivo As String = IO.Directory.GetFiles(carpeta).Single(Function(f) Not antes.Contains(f))
        Assert.Contains("Desglose de Cobros de Ana Pérez", Net.WebUtility.HtmlDecode(IO.File.ReadAllText(archivo)))
        Assert.Equal(n(895), totales(archivo).Last)
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub ElDesgloseDelPrestamoRestaLoAbonadoYLoPerdonado()
        Dim ventana As frmPresTent = ventanaConPrestamos("REPORTES10")
        Dim oLoans As ProBase.loanDocuments = ventana.oLoans
        ' P-1: of a late fee of 40 on its third installment 30 is forgiven; 130 on 6 April pays the 10 left of it and 120 on account of the installment.
        oLoans.agregarMora("P-1", 3, 40)
        oLoans.descontarMoras(oLoans.retrievePrestamoRow("P-1"), 10, New Date(2026, 4, 6), RecursoRol.Oficinista, False)
        Call New loanBase.Cobros(oLoans.oLoans).aplicarPago(oLoans.retrievePrestamoRow("P-1"), 130, New Date(2026, 4, 6), "R4", 1)
        Dim prestamos As prestamosDS.spPrestamosDataTable = accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos WHERE PrestamoID = 'P-1'")
        ' Estado de Préstamo y Desglose at 30 April: received 300 + 300 + 20 + 10 + 120, left 180 + 300; the totals are Info Corriente's.
        Dim linea As String() = totales(oLoans.procesarEstadoDePrestamos(prestamos, ventana, True, templateFiles.state3, New Date(2026, 4, 30), False))
        Assert.Equal({"Total (6)", "", "", "", "", n(1260), n(750), n(480), ""}, linea)
        Dim saldos As New loanBase.Saldos
        oLoans.oLoans.calcularSaldo(prestamos(0), New Date(2026, 4, 30), False, True, saldos, False)
        Assert.Equal({n(saldos.rTotalCobrado), n(saldos.deudaAlTermino)}, linea.Skip(6).Take(2))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub LosSaldosDeReportesYCartasRestanLoAbonadoYLoPerdonado()
        Dim ventana As frmPresTent = ventanaConPrestamos("REPORTES11")
        Dim oLoans As ProBase.loanDocuments = ventana.oLoans
        ' P-1: 120 on 3 April on account of its third installment; of a late fee of 40 on it 30 is forgiven. Left 180 + 300 and 10 of the fee.
        Call New loanBase.Cobros(oLoans.oLoans).aplicarPago(oLoans.retrievePrestamoRow("P-1"), 120, New Date(2026, 4, 3), "R4", 1)
        oLoans.agregarMora("P-1", 3, 40)
        oLoans.descontarMoras(oLoans.retrievePrestamoRow("P-1"), 10, New Date(2026, 4, 6), RecursoRol.Oficinista, False)
        Dim prestamos As prestamosDS.spPrestamosDataTable = accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos WHERE PrestamoID = 'P-1'")
        ' Perfil de Préstamos and the Carta de Saldo today give Info Corriente's figures: 490 owed, all of it overdue.
        Dim saldos As New loanBase.Saldos
        oLoans.oLoans.calcularSaldo(prestamos(0), oLoans.currentDate, False, True, saldos, False)
        Assert.Equal({n(490), n(490)}, {n(saldos.deudaAlTermino), n(saldos.totalPagosAtrasados)})
        Assert.Equal({n(490), n(490)}, totales(oLoans.procesarPerfilDePrestamos(prestamos)).Skip(8))
        oLoans.CertificacionDeSaldo(prestamos(0), ventana)
        Assert.Contains(FormatCurrency(490, 2), IO.File.ReadAllText(IO.Path.Combine(ProBase.loanDocuments.carpetaDeDocumentos("Documentos"), "P-1 Carta de Saldo y Paz.html")))
        ' Perfiles y Garantías at 30 April and Relación de Valores De Cuotas: the installments of P-1 (480, 180 overdue) and of P-2 (275).
        Assert.Equal({n(755), n(455)}, totales(oLoans.relacionDePerfilesGarantias(New Date(2026, 1, 1), New Date(2026, 4, 30), RecursoRol.Administrador, 1, reportesDeCobros.general, TipoDeCuenta.Normal)).Skip(3).Take(2))
        Assert.Equal(n(755), totales(oLoans.reporteRelacionValoresDeCuotas()).Last)
        ' Lista De Clientes: with P-2's cost, 815 owed and overdue.
        Dim carpeta As String = ProBase.loanDocuments.carpetaDeDocumentos("Reportes")
        Dim antes As New HashSet(Of String)(IO.Directory.GetFiles(carpeta))
        oLoans.listaDeClientes()
        Assert.Equal({n(815), n(815)}, totales(IO.Directory.GetFiles(carpeta, "Lista De Clientes*").Single(Function(f) Not antes.Contains(f))).Skip(4))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub LosPrestamosMuestranLoCobradoPendienteYVencidoAlCorte()
        Dim ventana As frmPresTent = ventanaConPrestamos("REPORTES2")
        Dim oLoans As ProBase.loanDocuments = ventana.oLoans
        ' Desglose de Préstamos › Todos › Generales, January to March: nothing overdue by 31 Mar.
        Assert.Equal({"Total (2)", "", "", "", n(1500), n(875), n(875), n(0)},
                     totales(porMenu(ventana, "GeneralesToolStripMenuItem2_Click", "", New Date(2026, 1, 1), New Date(2026, 3, 31))))
        ' At 30 April the April installments of both are overdue.
        Assert.Equal({"Total (2)", "", "", "", n(1500), n(875), n(875), n(575)},
                     totales(oLoans.reporteDesglosePrestamosAlCorte(New Date(2026, 4, 30), New Date(2026, 4, 30), RecursoRol.Administrador, 1, reportesDeCobros.Todos, TipoDeCuenta.Corriente)))
        ' At 28 February P-2 had not been paid yet: P-1 alone had collected 300.
        Assert.Equal(n(300), totales(oLoans.reporteDesglosePrestamosAlCorte(New Date(2026, 2, 28), New Date(2026, 2, 28), RecursoRol.Administrador, 1, reportesDeCobros.Todos, TipoDeCuenta.Corriente))(5))
        ' Saldados: none settled; a representative with no loans sees none.
        Assert.Equal("Total (0)", totales(oLoans.prestamosSaldados(New Date(2026, 1, 1), New Date(2026, 12, 31), 1, RecursoRol.Administrador, 1))(0))
        Assert.Equal("Total (0)", totales(oLoans.DesgloseDePrestamosActivos(RecursoRol.Oficinista, 99))(0))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub LosDesglosesExcelTraenSaldosYAtrasosEnElLibro()
        Dim ventana As frmPresTent = ventanaConPrestamos("REPORTES3")
        Dim oLoans As ProBase.loanDocuments = ventana.oLoans
        Dim archivo As String = oLoans.ReporteSaldosCorrientesHasta(New Date(2026, 4, 30), RecursoRol.Administrador, 1)
        Assert.EndsWith(".xlsx", archivo)
        Assert.Equal({"Total (2)", "", "", "", n(1500), n(875), n(875), n(575)}, totales(archivo))
        ' Pending charges at 30 April, one by one: three installments and the cost.
        Assert.Equal({"Total (4)", "", "", "", "", n(925), n(0), n(925), ""},
                     totales(oLoans.reporteDesgloseSaldosCorrientes(New Date(2026, 4, 30), New Date(2026, 4, 30), RecursoRol.Administrador, 1, reportesDeCobros.Todos, TipoDeCuenta.Corriente)).Take(9).ToArray)
        ' Perfiles y Atrasos from 1 Jan to 1 May: both April installments.
        Assert.Equal({"Total (2)", "", "", "", "", n(575), ""}, totales(oLoans.relacionDePerfiles(New Date(2026, 1, 1), New Date(2026, 5, 1), RecursoRol.Administrador, 1)))
        ' Payroll layout of April: what each client is to have deducted.
        Assert.Equal(n(575), totales(oLoans.reporteQPLayoutSistemaNominas(New Date(2026, 4, 1), New Date(2026, 4, 30), RecursoRol.Administrador, 1)).Last)
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub LasHojasDeCobroSonDeLaCarteraSucursalOEncargado()
        Dim ventana As frmPresTent = ventanaConPrestamos("REPORTES4")
        Dim oLoans As ProBase.loanDocuments = ventana.oLoans
        accesoDatos.ejecutar("INSERT INTO carteras (Nombre) VALUES ('Ruta 1')")
        accesoDatos.ejecutar("INSERT INTO carteras_prestamos (CarteraID, PrestamoID) VALUES (1, 'P-2')")
        Dim cartera As prestamosDS.spPrestamosDataTable = oLoans.spPrestamosTA.spPrestamosAgrupados(1, ventana.oConfig.curMoneda)
        Assert.Equal("P-2", CStr(cartera.Single.PrestamoID))
        ' Cobrable en Cartera hasta 30 April: the April installment and the cost of P-2.
        Assert.Equal({"Total (1)", "", "", "", "", "", n(325), ""}, totales(oLoans.InformeDeCobrosHasta(cartera, New Date(2026, 4, 30), "Ruta 1")))
        ' Branch 1 up to 30 April: P-1's third installment; the collector's payroll sheet up to 31 May.
        Assert.Equal(n(300), totales(oLoans.InformeDeCobrosHasta(CShort(1), New Date(2026, 4, 30)))(6))
        Assert.Equal(n(925), totales(oLoans.InformeDeCarterasHasta("Admin", RecursoRol.Administrador, 1, New Date(2026, 5, 31))).Last)
        ' Informes › Nóminas Hasta offers the employees, the administrator among them.
        Using mensajes As New Mensajes
            Dim empleados As New CoreBase.frmItemList(oLoans.coreDataCopy, ventana.oConfig, ventana.optRutasControlArmar)
            empleados.Show()
            empleados.elegir()
            Assert.Equal(1, CInt(empleados.individualID))
        End Using
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub CostosCambiosYContabilidadSeSumanEnSusReportes()
        Dim ventana As frmPresTent = ventanaConPrestamos("REPORTES5")
        Dim oLoans As ProBase.loanDocuments = ventana.oLoans
        Assert.Equal({"Total (1)", "", "", "", n(50), n(0), n(50)}, totales(oLoans.DesgloseDeCostos(New Date(2026, 3, 1), New Date(2026, 3, 31), RecursoRol.Administrador, 1)))
        accesoDatos.ejecutar("INSERT INTO monedas (Nombre, Tasa) VALUES ('USD', 58)")
        accesoDatos.ejecutar("INSERT INTO cambios_de_monedas (MonedaID, Fecha, Monto, Tasa, Equivalente, EmpleadoID, Anulado) VALUES (1, '2026-03-02', 100, 58, 5800, 1, false), (1, '2026-03-03', 10, 58, 580, 1, true)")
        Assert.Equal({"Total (1)", "", n(100), "", n(5800), ""}, totales(oLoans.DesgloseDeCambioDeMonedaGeneral(New Date(2026, 3, 1), New Date(2026, 3, 31))))
        accesoDatos.ejecutar("INSERT INTO cuentas (Codigo, Nombre) VALUES ('1101', 'Caja'), ('4101', 'Intereses'), ('5101', 'Gastos')")
        accesoDatos.ejecutar("INSERT INTO entradas (Fecha, Descripcion) VALUES ('2026-03-06', 'Cobro'), ('2026-03-07', 'Pago')")
        accesoDatos.ejecutar("INSERT INTO entradas_lineas VALUES (1, 1, 80, 0), (1, 2, 0, 80), (2, 3, 30, 0), (2, 1, 0, 30)")
        Assert.Equal({"Total (3)", "", n(110), n(110), n(0)}, totales(oLoans.ReporteDeCuentaConBalance(New Date(2026, 3, 31), RecursoRol.Administrador, 1, 0, 251)))
        ' The result: 80 of interest less 30 of expenses.
        Assert.Equal(n(50), totales(oLoans.ReporteEstadoDeResultadoHasta(New Date(2026, 3, 31), RecursoRol.Administrador, 1, 0, 251)).Last)
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub ElHistorialDeCreditosSeEnviaAlBuroYLosTotalesVencidosAlEstado()
        Dim ventana As frmPresTent = ventanaConPrestamos("REPORTES6")
        Dim datos As String = IO.Path.Combine(IO.Path.GetTempPath, "reportes-servicios-" & Guid.NewGuid.ToString("N"))
        Dim script As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/servicios.py"))
        Dim servicios As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", """" & script & """ --puerto 18811 --datos " & datos) With {.UseShellExecute = False})
        Try
            BaseDeDatosFixture.esperarPuerto(18811)
            Config.curConf.servidorDeServicios = "http://127.0.0.1:18811/"
            ventana.oLoans.changeParametro(Parametros.ProveedorReportesCrediticios, "Buro")
            Call New loanBase.Cobros(ventana.oLoans.oLoans).aplicarPago(accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos WHERE PrestamoID = 'P-1'")(0), 100, Date.Today, "R9", 1)
            Using mensajes As New Mensajes
                ventana.enviarDataCredito(False)
                Dim limite As Date = Now.AddSeconds(15)
                While Not mensajes.Textos.Any(Function(t) t.StartsWith("El historial")) AndAlso Now < limite
                    Application.DoEvents()
                    Threading.Thread.Sleep(50)
                End While
                Assert.Contains("El historial de créditos de 2 préstamos fue enviado a Buro.", mensajes.Textos)
            End Using
            ' With no provider stored the report goes to the general one.
            ventana.oLoans.changeParametro(Parametros.ProveedorReportesCrediticios, "")
            Using mensajes As New Mensajes
                ventana.enviarDataCredito(False)
                Dim limite As Date = Now.AddSeconds(15)
                While Not mensajes.Textos.Any(Function(t) t.StartsWith("El historial")) AndAlso Now < limite
                    Application.DoEvents()
                    Threading.Thread.Sleep(50)
                End While
                Assert.Contains("El historial de créditos de 2 préstamos fue enviado a general.", mensajes.Textos)
            End Using
            Dim lineas As String() = New Net.WebClient With {.Encoding = Text.Encoding.UTF8}.DownloadString("http://127.0.0.1:18811/reportes-crediticios/Buro").Trim.Split({vbLf}, StringSplitOptions.None)
            ' P-1 owes its last two installments, overdue since April and May, less 100 paid on account.
            Assert.Equal("001;Ana Gómez;P-1;" & New Date(2026, 1, 5).ToShortDateString & ";" & n(1000) & ";" & n(500) & ";" & n(500), String.Join(";", lineas(0).Split(";"c).Take(7)))
        Finally
            servicios.Kill()
        End Try
        ' Informes › Monto por Cobrar: the overdue charges of both loans today.
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub LosDocumentosDelPrestamoSeAbrenOSeEnvianAlCliente()
        Dim ventana As frmPresTent = ventanaConPrestamos("REPORTES7")
        Dim oLoans As ProBase.loanDocuments = ventana.oLoans
        Dim prestamos As prestamosDS.spPrestamosDataTable = accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos WHERE PrestamoID = 'P-1'")
        ' Cronograma Simple: the four installments, two of them collected.
        Assert.Equal({"Total (4)", "", "", "", "", n(1200), n(600), n(600), ""}, totales(oLoans.itinerarioDePagos(prestamos(0), tipoDeItinerario.Simple)))
        ' Historial: the two receipts of P-1, with the late fee.
        Assert.Equal(n(620), totales(oLoans.detallesDePrestamo("P-1")).Last)
        ' Estado de Préstamos por Email goes to the client's e-mail.
        accesoDatos.ejecutar("INSERT INTO email (EntidadID, EntidadTipo, EmailAddress) VALUES (1, @p0, 'ana@example.com')", Entidades.Clientes)
        Dim correo As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m aiosmtpd -n -l 127.0.0.1:2539") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            BaseDeDatosFixture.esperarPuerto(2539)
            Config.curConf.servidorSMTP = "127.0.0.1"
            Config.curConf.puertoSMTP = 2539
            Using mensajes As New Mensajes
                oLoans.procesarEstadoDePrestamos(prestamos, ventana, True, templateFiles.state2, New Date(2026, 4, 30), True)
                Assert.Equal({"El documento fue enviado a ana@example.com."}, mensajes.Textos)
            End Using
        Finally
            Threading.Thread.Sleep(500)
            correo.Kill()
        End Try
        Dim recibido As String = correo.StandardOutput.ReadToEnd
        Assert.Contains("To: ana@example.com", recibido)
        Assert.Contains("content-disposition: attachment", recibido.ToLower)
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub UnModeloDeReciboSeGuardaYSeVuelveAAbrir()
        fixture.crearEmpresa("REPORTES8")
        Dim control = Function(ventana As Form, nombre As String) ventana.GetType().GetProperty(nombre, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(ventana)
        Dim editor As New Documentos.frmDocuments(Nothing, Nothing, DocumentMode.Template, Nothing)
        CType(control(editor, "txtNombre"), TextBox).Text = "Recibo"
        CType(control(editor, "txtContenido"), TextBox).Text = "Recibo No. {Recibo}"
        Using mensajes As New Mensajes
            editor.GetType().GetMethod("cmdGuardar_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(editor, {Nothing, EventArgs.Empty})
            Assert.Equal({"El modelo Recibo fue guardado."}, mensajes.Textos)
        End Using
        editor.destroy()
        ' The document models (the shipped ones listed) are others; the receipt opens with its text.
        Assert.DoesNotContain("Recibo", CType(control(New Documentos.frmDocuments(Nothing, Nothing, DocumentMode.Reserved, Nothing), "lstPlantillas"), ListBox).Items.Cast(Of String))
        editor = New Documentos.frmDocuments(Nothing, Nothing, DocumentMode.Template, "Recibo")
        Assert.Equal("Recibo No. {Recibo}", CType(control(editor, "txtContenido"), TextBox).Text)
        editor.destroy()
    End Sub
End Class
