Imports System.IO
Imports System.Reflection
Imports coreTypes
Imports CoreDB
Imports NPOI.SS.UserModel

''' <summary>The Excel templates, the imports behind the licence check, and the installment list in Excel.</summary>
<Collection("BaseDeDatos")>
Public Class ImportesTests
    ''' <summary>
    ''' The shared database fixture of the "BaseDeDatos" collection; each test hands crearEmpresa
    ''' its own company code.
    ''' </summary>
    Private ReadOnly fixture As BaseDeDatosFixture

    Public Sub New(fixture As BaseDeDatosFixture)
        Me.fixture = fixture
    End Sub

    ''' <summary>The main window of a new company, signed in as its administrator; with a client (ID 001-1) and a loan P-1 of three monthly installments of 100 when asked.</summary>
    Private Function ventana(codigo As String, Optional conPrestamo As Boolean = False) As frmPresTent
        ' The company is created before any insert: the loan row below refers to client 1,
        ' employee 1 and office 1 by number, which holds in a fresh company where the client
        ' inserted next is the first.
        fixture.crearEmpresa(codigo)
        If conPrestamo Then
            accesoDatos.ejecutar("INSERT INTO clientes (Nombres, Apellidos, Identificacion) VALUES ('Ana', 'Gómez', '001-1')")
            accesoDatos.ejecutar("INSERT INTO prestamos (PrestamoID, ClienteID, EmpleadoID, OficinaID, Etapa, Estado, Fecha, MontoPrestamo, MontoAprobado, CantidadDeCuotas, FrecuenciaDePagos, MontoPorPagos, Incurrimiento, Interes) " &
                                 "VALUES ('P-1', 1, 1, 1, @p0, @p1, @p2, 300, 300, 3, @p3, 100, 0, 0)", etapaDePrestamo.Activo, estadoDePrestamo.Cumpliendo, Date.Today.AddMonths(-2), FrecuenciaDePagos.Mensual)
            ' Installment n falls due n − 2 months from today, so installment 1 was due last
            ' month, 2 is due today and 3 next month; each is 100 with principal 90, so the 300
            ' lent equals 3 × 100 at interest 0.
            For numero As Integer = 1 To 3
                accesoDatos.ejecutar("INSERT INTO cuotas (PrestamoID, Numero, Fecha, Monto, Principal) VALUES ('P-1', @p0, @p1, 100, 90)", numero, Date.Today.AddMonths(numero - 2))
            Next
        End If
        Dim login As New frmLogin
        ' Signs in with the administrator's credentials directly through authenticateMember,
        ' without showing the form; the role and employee ID are copied into the config before
        ' frmPresTent is built from it.
        Dim credencial = login.oDataBase.authenticateMember(New credentias With {.usuario = "admin", .clave = "secreto"})
        login.oDataBase.oConfig.curEmpleadoCargo = credencial.mRecursoRol
        login.oDataBase.oConfig.curEmpleadoID = credencial.EmpleadoID
        Return New frmPresTent(login.oDataBase.oConfig, login)
    End Function

    ''' <summary>A template filled with the rows given, saved as an .xls file.</summary>
    Private Shared Function llenar(plantilla As Byte(), ParamArray filas As Object()()) As String
        ' The template's bytes are opened as a workbook, so its header in row 0 stays and data go
        ' below it.
        Dim libro As IWorkbook = WorkbookFactory.Create(New MemoryStream(plantilla))
        For i As Integer = 0 To filas.Length - 1
            ' Row index i + 1 is zero-based, so the first array lands on sheet row 2 as the
            ' import's messages count rows: the second array given is reported as Fila 3.
            Dim linea As IRow = libro.GetSheetAt(0).CreateRow(i + 1)
            For j As Integer = 0 To filas(i).Length - 1
                Dim valor As Object = filas(i)(j)
                ' Only strings, dates, integers and decimals become cells; any other value,
                ' Nothing included, leaves the cell absent, while an empty string still writes an
                ' empty text cell. Numbers are stored as doubles, and a number given as text, such
                ' as "25.50", stays text.
                If TypeOf valor Is String Then linea.CreateCell(j).SetCellValue(CStr(valor))
                If TypeOf valor Is Date Then linea.CreateCell(j).SetCellValue(CDate(valor))
                If TypeOf valor Is Integer OrElse TypeOf valor Is Decimal Then linea.CreateCell(j).SetCellValue(CDbl(valor))
            Next
        Next
        ' A fresh GUID gives each call its own file under the temp folder, with the .xls extension
        ' of the templates.
        Dim archivo As String = Path.Combine(Path.GetTempPath, "importes-" & Guid.NewGuid.ToString("N") & ".xls")
        Using flujo As New FileStream(archivo, FileMode.Create)
            libro.Write(flujo)
        End Using
        Return archivo
    End Function

    ''' <summary>Runs an import as the menu's thread does, behind the licence check, and returns its message.</summary>
    Private Shared Function importar(v As frmPresTent, archivo As String, metodo As Action(Of loanBase.importarDatos), Optional fecha As Date? = Nothing) As String
        ' The importer gets the window's loan documents, the window and the company name;
        ' FileLocation must be set before the import method reads the sheet.
        Dim importador As New loanBase.importarDatos(v.oLoans.oLoans, v, v.nombreEmpresa) With {.FileLocation = archivo}
        ' laFechaDelCobro is overwritten only when a date is passed; otherwise it keeps its
        ' default.
        If fecha.HasValue Then importador.laFechaDelCobro = fecha.Value
        ' Mensajes starts before the import so every message box it shows, the summary included,
        ' is closed and recorded instead of blocking the test; the texts are joined with line
        ' feeds so assertions can search the whole output.
        Using mensajes As New Mensajes
            metodo(importador)
            Return String.Join(vbLf, mensajes.Textos)
        End Using
    End Function

    Private Shared Function filas(sql As String, ParamArray valores As Object()) As String()
        ' Each row becomes its columns joined by "|": decimals drop trailing zeros with "0.##"
        ' (25.50 gives "25.5", 1000.00 gives "1000"), dates print as yyyy-MM-dd and a NULL
        ' converts to an empty string, which is why "Luis|002-2|" ends with an empty field.
        Return accesoDatos.llenar(New DataTable, sql, valores).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Select(Function(x) If(TypeOf x Is Decimal, CDec(x).ToString("0.##"), If(TypeOf x Is Date, CDate(x).ToString("yyyy-MM-dd"), Convert.ToString(x)))))).ToArray
    End Function

    <Fact>
    Public Sub EmpleadosYClientesDesdeSusPlantillasConLaLicenciaEnPie()
        Dim v As frmPresTent = ventana("IMPORTES1")
        ' Without a licence the import offers the purchase and goes no further.
        Using mensajes As New Mensajes
            ' The handler is private, so it is invoked by reflection with a null sender; on a
            ' company without a licence only the purchase message is expected.
            v.GetType().GetMethod("ToolStripMenuItem7_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(v, {Nothing, EventArgs.Empty})
            Assert.Contains("requieren la licencia", String.Join("", mensajes.Textos))
        End Using
        ' Empleados Excel writes the template with the columns the import reads.
        v.GetType().GetMethod("ToolStripMenuItem4_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(v, {Nothing, EventArgs.Empty})
        ' The menu above has just rewritten Empleados.xls under the template folder; its first row
        ' must list exactly colEmpleados, in the same order.
        Dim encabezado As IRow = WorkbookFactory.Create(New MemoryStream(File.ReadAllBytes(IOBase.templateDir & "\Imports\Empleados.xls"))).GetSheetAt(0).GetRow(0)
        Assert.Equal(loanBase.importarDatos.colEmpleados, encabezado.Cells.Select(Function(c) c.StringCellValue))

        ' An existing office name is read back so the employee row names a valid office; Rosa's
        ' saved OficinaID is then checked as set.
        Dim oficina As String = CStr(accesoDatos.escalar("SELECT Nombre FROM oficinas LIMIT 1"))
        ' Rosa's role is written in lower case and still saved as RecursoRol.Gestor, so role
        ' matching ignores case; Juan's unknown role sits on the second data row, reported as Fila
        ' 3, leaving 1 of 2 imported.
        Dim texto As String = importar(v, llenar(ProBase.FileResources.Empleados, {"Rosa", "Díaz", "gestor", oficina}, {"Juan", "Paz", "Astronauta"}), Sub(i) i.ImportarEmpleados())
        Assert.Contains("1 de 2 importados", texto)
        Assert.Contains("Fila 3: Cargo ""Astronauta"" no es válido.", texto)
        Assert.Equal({"Díaz|" & CInt(RecursoRol.Gestor)}, filas("SELECT Apellidos, Cargo FROM empleados WHERE Nombres = 'Rosa' AND OficinaID IS NOT NULL"))

        ' No loan was asked for, so this company has no client yet and 001-1 is new. Luis has an
        ' empty surname and no birth date and is still imported; the third row lacks Nombres, is
        ' sheet row 4 and is refused, giving 2 of 3.
        texto = importar(v, llenar(ProBase.FileResources.Clientes, {"Ana", "Gómez", "001-1", #1990-05-02#}, {"Luis", "", "002-2"}, {"", "Sin Nombre"}), Sub(i) i.ImportarDeudores())
        Assert.Contains("2 de 3 importados", texto)
        Assert.Contains("Fila 4: falta Nombres.", texto)
        ' ORDER BY ClienteID keeps insertion order; Luis's NULL birth date prints as the empty
        ' last field.
        Assert.Equal({"Ana|001-1|1990-05-02", "Luis|002-2|"}, filas("SELECT Nombres, Identificacion, FechaDeNacimiento FROM clientes ORDER BY ClienteID"))
        v.Dispose()
    End Sub

    <Fact>
    Public Sub LosPrestamosSeImportanPorSusTerminosOCompletosConSusCuotas()
        Dim v As frmPresTent = ventana("IMPORTES2", True)
        Dim hoy As Date = Date.Today
        ' P-2 for client 001-1: 1000 in 4 installments every 15 days. Expected: installment 1 due
        ' today plus 15 days, installment 4 plus 60 (4 × 15); principal 250 = 1000 / 4, and each
        ' 270 carries 20 over principal, 2 percent of 1000. P-3 names a client ID that doesn't
        ' exist and is refused as Fila 3.
        Dim texto As String = importar(v, llenar(ProBase.FileResources.prestamos, {"P-2", "001-1", hoy, 1000, 2, 4, "Quincenal"}, {"P-3", "999", hoy, 500, 0, 2}), Sub(i) i.importarPrestamos())
        Assert.Contains("1 de 2 importados", texto)
        Assert.Contains("Fila 3: no hay un cliente con la identificación ""999"".", texto)
        Assert.Equal({"1|270|250|" & hoy.AddDays(15).ToString("yyyy-MM-dd"), "4|270|250|" & hoy.AddDays(60).ToString("yyyy-MM-dd")},
                     filas("SELECT Numero, Monto, Principal, Fecha FROM cuotas WHERE PrestamoID = 'P-2' AND Numero IN (1, 4) ORDER BY Numero"))
        ' The current balance starts at the amount lent, 1000, not at the total of installments (4
        ' × 270 = 1080).
        Assert.Equal({"1000|4"}, filas("SELECT BalanceCorriente, CantidadDeCuotas FROM prestamos WHERE PrestamoID = 'P-2'"))

        ' Procesar Préstamo: the loan and its installments from the sheet, one of them already paid.
        texto = importar(v, llenar(ProBase.FileResources.procesarPrestamos,
                                   {"P-4", "001-1", hoy.AddMonths(-1), 200, 5, "Mensual", 1, hoy, 110, 100, hoy, "R-9"},
                                   {"P-4", "", "", "", "", "", 2, hoy.AddMonths(1), 110, 100}), Sub(i) i.procesarPrestamo())
        ' The second sheet row carries only installment 2 of P-4 with the loan columns blank, so
        ' both rows make one loan: 1 of 1. Installment 1 has a payment date and receipt R-9 and is
        ' stored paid (Estado 1); installment 2 stays at 0 with no receipt.
        Assert.Contains("1 de 1 importados", texto)
        Assert.Equal({"1|1|R-9", "2|0|"}, filas("SELECT Numero, Estado, Recibo FROM cuotas WHERE PrestamoID = 'P-4' ORDER BY Numero"))
        ' 200 lent minus the 100 principal of the paid installment leaves balance 100; the 110
        ' collected is that installment's full amount, of which 100 is capital.
        Assert.Equal({"100|110|100"}, filas("SELECT BalanceCorriente, MontoCobrado, CapitalCobrado FROM prestamos WHERE PrestamoID = 'P-4'"))
        v.Dispose()
    End Sub

    <Fact>
    Public Sub CuotasMorasCostosYSegurosSeAgreganAlPrestamo()
        Dim v As frmPresTent = ventana("IMPORTES3", True)
        Dim hoy As Date = Date.Today
        ' Installment 4 is new and added with amount 100 and principal 90; installment 2 already
        ' exists from the setup and is refused as Fila 3.
        Dim texto As String = importar(v, llenar(ProBase.FileResources.Cuotas, {"P-1", 4, hoy.AddMonths(2), 100, 90}, {"P-1", 2, hoy, 100}), Sub(i) i.ImportarCuotas())
        Assert.Contains("Fila 3: la cuota 2 del préstamo P-1 ya existe.", texto)
        ' The loan now counts 4 installments instead of 3; with a single loan in the company the
        ' query needs no WHERE.
        Assert.Equal({"370|4"}, filas("SELECT BalanceCorriente, CantidadDeCuotas FROM prestamos"))
        ' The late fee on P-1 installment 1 is kept; P-9 doesn't exist and its row is refused.
        texto = importar(v, llenar(ProBase.FileResources.Moras, {"P-1", 1, hoy, 15}, {"P-9", 1, hoy, 15}), Sub(i) i.ImportarMoras())
        Assert.Contains("Fila 3: no hay un préstamo P-9.", texto)
        ' The cost amount is given as the text "25.50" and reads back below as 25.5, so the import
        ' parses numbers written as text.
        importar(v, llenar(ProBase.FileResources.Costos, {"P-1", 0, 2, hoy, "25.50"}), Sub(i) i.ImportarCostos())
        importar(v, llenar(ProBase.FileResources.Seguros, {"P-1", 1, hoy, 8}), Sub(i) i.ImportarSeguros())
        ' Rows of type 12 are left out so only the three charges added here remain, matched by
        ' amount: 25.5 is the cost, 15 the late fee, 8 the insurance, each under its own type
        ' number.
        Assert.Equal({"8|25.5", "13|15", "14|8"}, filas("SELECT TipoDeCuota, Monto FROM pagos_view WHERE TipoDeCuota <> 12 ORDER BY TipoDeCuota"))
        v.Dispose()
    End Sub

    <Fact>
    Public Sub LosPagosSaldanLosCargosPendientesYAbonanElResto()
        Dim v As frmPresTent = ventana("IMPORTES4", True)
        Dim hoy As Date = Date.Today
        ' Pagos Excel and Pagos por Desglose Excel each write their own template.
        For Each menu In {"ToolStripMenuItem40_Click", "ToolStripMenuItem46_Click"}
            ' Both handlers are private and invoked by reflection; each is expected to leave its
            ' template in the Imports folder under templateDir, checked next.
            v.GetType().GetMethod(menu, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(v, {Nothing, EventArgs.Empty})
        Next
        ' Reads a template's header row (row 0) from disk as strings, so it can be compared with
        ' the column list the import declares.
        Dim columnas = Function(archivo As String) WorkbookFactory.Create(New MemoryStream(File.ReadAllBytes(IOBase.templateDir & "\Imports\" & archivo))).GetSheetAt(0).GetRow(0).Cells.Select(Function(c) c.StringCellValue)
        Assert.Equal(loanBase.importarDatos.colPagos, columnas("Pagos.xls"))
        Assert.Equal(loanBase.importarDatos.colPagosDesglose, columnas("PagosEnDesglose.xls"))
        ' 150 pays installment 1 and puts 50 on account of installment 2.
        Dim texto As String = importar(v, llenar(ProBase.FileResources.Pagos, {"P-1", hoy, 150, "E-1"}, {"P-1", hoy, "cien"}), Sub(i) i.ImportarPagos())
        Assert.Contains("Fila 3: Monto ""cien"" no es un número.", texto)
        Assert.Equal({"1|1|E-1", "2|0|", "3|0|"}, filas("SELECT Numero, Estado, Recibo FROM cuotas ORDER BY Numero"))
        Assert.Equal({"50|E-1"}, filas("SELECT Abono, Recibo FROM abonos"))
        ' The payroll by ID pays the remaining 50 of installment 2 on the date asked, with a receipt number of the company's.
        importar(v, llenar(ProBase.FileResources.Nominas, {"001-1", 50}), Sub(i) i.ImportarNominaResumida(), hoy.AddDays(-1))
        Assert.Equal({"1|" & hoy.AddDays(-1).ToString("yyyy-MM-dd")}, filas("SELECT Estado, FechaSaldada FROM cuotas WHERE Numero = 2"))
        ' By breakdown: installment 3 only; what is over is reported.
        texto = importar(v, llenar(ProBase.FileResources.PagosEnDesglose, {"P-1", "Cuota", 3, hoy, 120, "D-1"}), Sub(i) i.ImportarPagosDesgloseDeCobros())
        ' The message's decimal separator follows the current culture, so commas are turned into
        ' periods before matching "20.00".
        Assert.Contains("Fila 2: quedan 20.00 sin aplicar (recibo D-1).", texto.Replace(",", "."))
        ' All three installments are now paid: balance 0, collected 3 × 100 = 300, capital 3 × 90
        ' = 270.
        Assert.Equal({"0|300|270"}, filas("SELECT BalanceCorriente, MontoCobrado, CapitalCobrado FROM prestamos"))
        v.Dispose()
    End Sub

    <Fact>
    Public Sub UnPagoImportadoTieneSuReciboYEsElUltimoPago()
        Dim v As frmPresTent = ventana("IMPORTES21", True)
        importar(v, llenar(ProBase.FileResources.Pagos, {"P-1", Date.Today.AddDays(-3), 100, "E-2"}), Sub(i) i.ImportarPagos())
        ' One receipt row ties E-2 to installment 1 and its 100; ultimoPago takes the payment date
        ' from the sheet, three days back, not today.
        Assert.Equal({"E-2|1|100"}, filas("SELECT Recibo, CuotaNumero, Monto FROM recibos"))
        Assert.Equal({Date.Today.AddDays(-3).ToString("yyyy-MM-dd")}, filas("SELECT ultimoPago FROM prestamos"))
        v.Dispose()
    End Sub

    <Fact>
    Public Sub UnPagoImportadoMasAntiguoNoAtrasaElUltimoPago()
        Dim v As frmPresTent = ventana("IMPORTES28", True)
        importar(v, llenar(ProBase.FileResources.Pagos, {"P-1", Date.Today.AddDays(-1), 100, "E-3"}), Sub(i) i.ImportarPagos())
        ' The second payment is dated earlier than the first; ultimoPago must keep the later date,
        ' one day back.
        importar(v, llenar(ProBase.FileResources.Pagos, {"P-1", Date.Today.AddDays(-3), 100, "E-4"}), Sub(i) i.ImportarPagos())
        Assert.Equal({Date.Today.AddDays(-1).ToString("yyyy-MM-dd")}, filas("SELECT ultimoPago FROM prestamos"))
        v.Dispose()
    End Sub

    <Fact>
    Public Sub LasGarantiasSeImportanParaSusClientes()
        Dim v As frmPresTent = ventana("IMPORTES5", True)
        ' The first row fills every column; the second carries only the client ID and is refused
        ' for lacking Artículo, as Fila 3. The guarantee is saved under ClienteID 1, the client
        ' whose ID is 001-1.
        Dim texto As String = importar(v, llenar(ProBase.FileResources.Garantias, {"001-1", "Motor", "Honda 2019", "Honda", "CG", "S-1", 1, 1, 45000}, {"001-1"}), Sub(i) i.ImportarGarantias())
        Assert.Contains("Fila 3: falta Artículo.", texto)
        Assert.Equal({"1|Motor|Honda|45000"}, filas("SELECT ClienteID, Articulo, Marca, ValorUnidad FROM garantias"))
        v.Dispose()
    End Sub

    <Fact>
    Public Sub CuentasYTransaccionesDeAportes()
        Dim v As frmPresTent = ventana("IMPORTES7", True)
        Using mensajes As New Mensajes
            ' As with the imports menu, this private handler shows only the licence message on an
            ' unlicensed company.
            v.GetType().GetMethod("ToolStripMenuItem35_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(v, {Nothing, EventArgs.Empty})
            Assert.Contains("requieren la licencia", String.Join("", mensajes.Textos))
        End Using
        ' Account A-1 must exist for client 001-1 before its transactions are imported.
        importar(v, llenar(ProBase.FileResources.CuentasAportes, {"A-1", "001-1", #2026-01-05#}), Sub(i) i.ImportarCuentasAportes())
        ' A negative amount is a withdrawal: 500 − 120 = 380 for A-1; A-2 has no account and its
        ' row, sheet row 4, is refused.
        Dim texto As String = importar(v, llenar(ProBase.FileResources.TransaccionesAportes, {"A-1", #2026-02-01#, 500}, {"A-1", #2026-03-01#, -120, "R-2"}, {"A-2", #2026-03-01#, 10}), Sub(i) i.ImportarTransaccionesAportes())
        Assert.Contains("Fila 4: no hay una cuenta de aportes A-2.", texto)
        ' Summing per client through the account also shows that A-1 belongs to client 1.
        Assert.Equal({"1|380"}, filas("SELECT c.ClienteID, SUM(t.Monto) FROM cuentas_aportes c JOIN transacciones_aportes t ON t.Cuenta = c.Cuenta GROUP BY c.ClienteID"))
        v.Dispose()
    End Sub

    <Fact>
    Public Sub LaListaDeCuotasSeExportaAExcel()
        Dim v As frmPresTent = ventana("IMPORTES6", True)
        Dim carpeta As String = ProBase.loanDocuments.carpetaDeDocumentos("Reportes")
        ' Files already in the reports folder are listed first, so the one the export writes can
        ' be found as the single new file.
        Dim antes As String() = Directory.GetFiles(carpeta)
        Using mensajes As New Mensajes
            ' LoanControl_Load is called directly because the control is never shown;
            ' distributeCuotas then loads the installments of the only loan, which the export
            ' writes.
            v.ManageLoan.GetType().GetMethod("LoanControl_Load", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(v.ManageLoan, {Nothing, EventArgs.Empty})
            v.ManageLoan.distributeCuotas(accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos")(0))
            v.ManageLoan.GetType().GetMethod("ExportarDatosAExcelToolStripMenuItem_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(v.ManageLoan, {Nothing, EventArgs.Empty})
            Assert.Empty(mensajes.Textos)
        End Using
        ' Single fails if the export wrote no file or more than one.
        Dim archivo As String = Directory.GetFiles(carpeta).Except(antes).Single
        Dim hoja As ISheet = WorkbookFactory.Create(New MemoryStream(File.ReadAllBytes(archivo))).GetSheetAt(0)
        Assert.Contains("P-1", hoja.GetRow(1).GetCell(0).StringCellValue)
        ' The totals row counts the three installments of P-1.
        Assert.Equal("Total (3)", hoja.GetRow(8).GetCell(0).StringCellValue)
        v.Dispose()
    End Sub
End Class
