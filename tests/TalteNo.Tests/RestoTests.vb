Imports System.Net
Imports System.Reflection
Imports coreTypes
Imports CoreDB

''' <summary>
''' Follow-ups, statement and receipt by WhatsApp, notes, calls, the holidays and the voided
''' insurance installment, on loan R-1 of Ana Gómez (WhatsApp 809-555-0041): two monthly
''' installments of 110, the first overdue.
''' </summary>
<Collection("BaseDeDatos")>
Public Class RestoTests
    Implements IDisposable
    Private ReadOnly fixture As BaseDeDatosFixture
    Private ReadOnly procesos As New List(Of Process)
    Private Const servicios As String = "http://127.0.0.1:18841/"

    Public Sub New(fixture As BaseDeDatosFixture)
        Me.fixture = fixture
        Dim script As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/servicios.py"))
        procesos.Add(Process.Start(New ProcessStartInfo("/usr/bin/python3", """" & script & """ --puerto 18841 --datos " & IO.Path.Combine(IO.Path.GetTempPath, "resto-" & Guid.NewGuid.ToString("N"))) With {.UseShellExecute = False}))
        BaseDeDatosFixture.esperarPuerto(18841)
        Config.curConf.servidorDeServicios = servicios
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        procesos.ForEach(Sub(p) If Not p.HasExited Then p.Kill())
    End Sub

    Private Function ventanaConPrestamo(codigo As String) As frmPresTent
        fixture.crearEmpresa(codigo)
        Dim login As New frmLogin
        Dim credencial = login.oDataBase.authenticateMember(New credentias With {.usuario = "admin", .clave = "secreto"})
        login.oDataBase.oConfig.curEmpleadoCargo = credencial.mRecursoRol
        login.oDataBase.oConfig.curEmpleadoID = credencial.EmpleadoID
        accesoDatos.ejecutar("INSERT INTO clientes (Nombres, Apellidos) VALUES ('Ana', 'Gómez')")
        accesoDatos.ejecutar("INSERT INTO telefonia (EntidadID, EntidadTipo, Numero, Tipo) VALUES (1, @p0, '809-555-0041', 'Celular')", Entidades.Clientes)
        accesoDatos.ejecutar("INSERT INTO prestamos (PrestamoID, ClienteID, EmpleadoID, OficinaID, Etapa, Estado, Fecha, MontoPrestamo, MontoAprobado, CantidadDeCuotas, MontoPorPagos, FrecuenciaDePagos, Incurrimiento, Interes) " &
                             "VALUES ('R-1', 1, @p0, 1, @p1, @p2, @p3, 200, 200, 2, 110, @p4, 0, 1)",
                             credencial.EmpleadoID, etapaDePrestamo.Activo, estadoDePrestamo.Cumpliendo, Date.Today.AddMonths(-1), FrecuenciaDePagos.mensual)
        For numero As Integer = 1 To 2
            accesoDatos.ejecutar("INSERT INTO cuotas (PrestamoID, Numero, Fecha, Monto, Principal) VALUES ('R-1', @p0, @p1, 110, 100)", numero, Date.Today.AddMonths(numero - 1).AddDays(-5))
        Next
        Dim ventana As New frmPresTent(login.oDataBase.oConfig, login)
        invocar(ventana.ManageLoan, "LoanControl_Load")
        accesoDatos.ejecutar("UPDATE prestamos SET Moneda = @p0", ventana.oConfig.curMoneda)
        ventana.ManageLoan.downloadPrestamos("R-1", apartaciones.Todas, 0, True)
        Assert.NotEqual(IntPtr.Zero, ventana.ManageLoan.ListPrestamos.Handle)
        With ventana.ManageLoan.ListPrestamos.Items(0)
            .Selected = True
            .Focused = True
        End With
        Return ventana
    End Function

    ''' <summary>Calls a private handler (or any private method without arguments) of the object's class or its bases.</summary>
    Private Shared Sub invocar(objeto As Object, metodo As String)
        Dim tipo As Type = objeto.GetType()
        While tipo.GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly) Is Nothing
            tipo = tipo.BaseType
        End While
        Dim m As MethodInfo = tipo.GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
        m.Invoke(objeto, If(m.GetParameters.Length = 2, {Nothing, EventArgs.Empty}, Nothing))
    End Sub

    Private Shared Function whatsApp() As String
        Return New WebClient With {.Encoding = Text.Encoding.UTF8}.DownloadString(servicios & "whatsapp/8095550041")
    End Function

    Private Shared Sub esperarSeguimientos(ventana As frmPresTent)
        Dim hilo = CType(GetType(frmPresTent).GetField("seguimientosThread", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(ventana), Threading.Thread)
        While hilo.IsAlive
            Application.DoEvents()
        End While
    End Sub

    <Fact>
    Public Sub LosSeguimientosPorWhatsAppDelMenuInformesLleganAlDeudor()
        Dim ventana As frmPresTent = ventanaConPrestamo("RESTO1")
        GetType(frmPresTent).GetField("progLoaded", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(ventana, True)
        Using mensajes As New Mensajes
            invocar(ventana, "SeguimientosPorWhatsAppToolStripMenuItem_Click")
            esperarSeguimientos(ventana)
            Assert.Equal("Seguimientos por WhatsApp enviados: 1.", ventana.statusText.Text)
            ' … en › [cartera]: the portfolio chosen in the combo (Mono raises DropDown, no Click).
            accesoDatos.ejecutar("INSERT INTO carteras (Nombre, Tipo) VALUES ('Ruta', @p0); INSERT INTO carteras_prestamos VALUES (1, 'R-1')", tipoDeCarteras.Carteras)
            ventana.ManageLoan.updateCarterasBox(ventana.ManageLoan.oCartera.retrieveCarteras(tipoDeCarteras.Carteras), True)
            GetType(ToolStripComboBox).GetMethod("OnDropDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ventana.SegWhatsAppToolStripComboBox, {EventArgs.Empty})
            invocar(ventana, "SegWhatsAppToolStripComboBox_DropDownClosed")
            esperarSeguimientos(ventana)
            Assert.Empty(mensajes.Textos)
        End Using
        Assert.Contains("Ana Gómez. Le recordamos que su préstamo R-1", whatsApp())
        Assert.Equal(2, CInt(accesoDatos.escalar("SELECT Envios FROM seguimientos WHERE PrestamoID = 'R-1'")))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub LosSeguimientosPorWhatsAppDeLaListaSoloVanALosAtrasados()
        Dim ventana As frmPresTent = ventanaConPrestamo("RESTO28")
        ' R-2 of Luis Paz (WhatsApp 809-555-0042): one installment due next month, nothing overdue.
        accesoDatos.ejecutar("INSERT INTO clientes (Nombres, Apellidos) VALUES ('Luis', 'Paz')")
        accesoDatos.ejecutar("INSERT INTO telefonia (EntidadID, EntidadTipo, Numero, Tipo) VALUES (2, @p0, '809-555-0042', 'Celular')", Entidades.Clientes)
        accesoDatos.ejecutar("INSERT INTO prestamos (PrestamoID, ClienteID, EmpleadoID, OficinaID, Etapa, Estado, Fecha, MontoPrestamo, MontoAprobado, CantidadDeCuotas, MontoPorPagos, FrecuenciaDePagos, Incurrimiento, Interes, Moneda) " &
                             "SELECT 'R-2', 2, EmpleadoID, OficinaID, Etapa, Estado, @p0, 100, 100, 1, 110, FrecuenciaDePagos, 0, 1, Moneda FROM prestamos", Date.Today)
        accesoDatos.ejecutar("INSERT INTO cuotas (PrestamoID, Numero, Fecha, Monto, Principal) VALUES ('R-2', 1, @p0, 110, 100)", Date.Today.AddMonths(1))
        ventana.ManageLoan.downloadPrestamos(Nothing, apartaciones.Todas, 0, True)
        Assert.Equal(2, ventana.ManageLoan.curPrestamosTable.Count)
        ventana.ManageLoan.progLoaded = True
        Dim seguir = Sub()
                         invocar(ventana.ManageLoan, "SeguimientosPorWhatsAppToolStripMenuItem_Click")
                         Dim hilo = CType(GetType(LoanControl).GetField("seguimientosThread", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(ventana.ManageLoan), Threading.Thread)
                         While hilo.IsAlive
                             Application.DoEvents()
                         End While
                     End Sub
        seguir()
        Assert.Equal("Seguimientos por WhatsApp enviados: 1.", ventana.statusText.Text)
        Assert.Contains("tiene 110.00 en pagos atrasados", whatsApp())
        Assert.Equal("[]", New WebClient().DownloadString(servicios & "whatsapp/8095550042").Trim)
        ' 40 days on, the loans not opened again: R-1 owes both its installments and R-2 its one.
        accesoDatos.ejecutar("UPDATE cuotas SET Fecha = Fecha - interval '40 days'")
        seguir()
        Assert.Equal("Seguimientos por WhatsApp enviados: 2.", ventana.statusText.Text)
        Assert.Contains("tiene 220.00 en pagos atrasados", whatsApp())
        Assert.Contains("tiene 110.00 en pagos atrasados", New WebClient().DownloadString(servicios & "whatsapp/8095550042"))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub ElEstadoDeCuentaYElReciboSeEnvianPorWhatsApp()
        Dim ventana As frmPresTent = ventanaConPrestamo("RESTO2")
        Dim recibo As String
        Using mensajes As New Mensajes, cobro As New CoreBase.frmCobros(ventana, ventana.oLoans.retrievePrestamoRow("R-1"), False)
            recibo = cobro.cobrar(110, Date.Today)
            ventana.ManageLoan.distributeCuotas(ventana.ManageLoan.curPrestamosTable.FindByPrestamoID("R-1"))
            ventana.ManageLoan.ListCuotas.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(9).Text = recibo).Focused = True
            invocar(ventana.ManageLoan, "MnuEnviarReciboPorWhatsApp_Click")
            invocar(ventana.ManageLoan, "MnuWhatsAppEstadoPrestamo_Click")
            Assert.Empty(mensajes.Textos)
        End Using
        Dim enviados As String = whatsApp()
        Assert.Contains("""archivo"": ""Recibo " & recibo & " - Ana Gómez.html""", enviados)
        Assert.Contains("""archivo"": ""Estado de Préstamos ", enviados)
        Assert.Contains("R-1", IO.File.ReadAllText(ventana.oLoans.oReportes.rutaDocDeEstado))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub LasAnotacionesDelBotonFlotanteSeGuardan()
        Dim ventana As frmPresTent = ventanaConPrestamo("RESTO3")
        invocar(ventana.ManageLoan, "cmdAnotaciones_Click")
        Dim notas As CoreBase.frmAnotaciones = Application.OpenForms.OfType(Of CoreBase.frmAnotaciones).Single
        Assert.Equal("Anotaciones del Préstamo R-1", notas.Text)
        notas.txtNotas.Text = "Promete pagar el viernes."
        notas.cmdGuardar.PerformClick()
        Assert.True(notas.IsDisposed)
        Assert.Equal("Promete pagar el viernes.", ventana.oLoans.retrieveAnotaciones("R-1").Rows(0)("Nota"))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub LaLlamadaAlDeudorBuscaSuNumeroYSeRegistra()
        Dim ventana As frmPresTent = ventanaConPrestamo("RESTO4")
        ventana.llamarDeudor("R-1", LLamadas.Trabajo, Destinatario.Deudor)
        Assert.Equal("Ana Gómez no tiene número de Trabajo en nuestros archivos.", ventana.statusText.Text)
        Using New Mensajes
            ventana.llamarDeudor("R-1", LLamadas.Celular, Destinatario.CoDeudor)
        End Using
        Assert.Equal("El préstamo R-1 no tiene co-deudor.", ventana.statusText.Text)
        ventana.statusText.Text = ""
        ventana.llamarDeudor("R-1", LLamadas.Celular, Destinatario.Deudor)
        Assert.Equal("", ventana.statusText.Text)
        ventana.registrarLLamada("R-1", 1, "809-555-0041", Date.Today.AddMinutes(600), Date.Today.AddMinutes(603))
        Assert.Equal("R-1 1 809-555-0041 " & Date.Today.AddMinutes(600).ToString,
                     CStr(accesoDatos.escalar("SELECT PrestamoID || ' ' || ClienteID || ' ' || Destino FROM llamadas")) & " " & CDate(accesoDatos.escalar("SELECT FechaIniciada FROM llamadas")).ToString)
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub ExcluirDiasFestivosMueveLasCuotasPendientesAlProximoDiaHabil()
        Dim ventana As frmPresTent = ventanaConPrestamo("RESTO5")
        Dim segunda As Date = Date.Today.AddDays(-5).AddMonths(1)
        accesoDatos.ejecutar("INSERT INTO dias_feriados (Fecha) VALUES (@p0), (@p1), (@p2)", Date.Today.AddDays(-5), segunda, segunda.AddDays(1))
        accesoDatos.ejecutar("UPDATE cuotas SET Estado = @p0 WHERE Numero = 1", estados.Cancelado)
        accesoDatos.ejecutar("INSERT INTO seguros_pagos (PrestamoID, Numero, Fecha, Monto) VALUES ('R-1', 2, @p0, 15)", segunda)
        ventana.ManageLoan.progLoaded = True
        Using respuestas As New Respuestas
            invocar(ventana.ManageLoan, "ExcluirDíasFeriadosToolStripMenuItem_Click")
        End Using
        Assert.Equal("Al Préstamo R-1 se le ha procesado los días festivos satisfactoriamente.", ventana.statusText.Text)
        Assert.Equal({Date.Today.AddDays(-5), segunda.AddDays(2)}, accesoDatos.llenar(New DataTable, "SELECT Fecha FROM cuotas ORDER BY Numero").Rows.Cast(Of DataRow).Select(Function(f) CDate(f(0))))
        Assert.Equal(segunda.AddDays(2), CDate(accesoDatos.escalar("SELECT Fecha FROM seguros_pagos")))
        Assert.True(CBool(accesoDatos.escalar("SELECT excluirDiasFestivos FROM prestamos")))
        ventana.Dispose()
    End Sub

    <Fact>
    Public Sub AnularCuotaDeSeguroInhabilitaElSeguroDeEsaCuota()
        Dim ventana As frmPresTent = ventanaConPrestamo("RESTO6")
        accesoDatos.ejecutar("INSERT INTO seguros_pagos (PrestamoID, Numero, Fecha, Monto) SELECT 'R-1', Numero, Fecha, 15 FROM cuotas ORDER BY Numero")
        Dim pantalla As LoanControl = ventana.ManageLoan
        pantalla.distributeCuotas(pantalla.curPrestamosTable.FindByPrestamoID("R-1"))
        pantalla.ListCuotas.Items(1).Focused = True
        Using mensajes As New Mensajes
            invocar(pantalla, "AnularCuotaDeSeguroToolStripMenuItem_Click")
            Assert.Empty(mensajes.Textos)
        End Using
        Assert.Equal("La cuota de seguro 2 del préstamo R-1 ha sido anulada.", ventana.statusText.Text)
        Assert.Equal({0, estados.Inhabilitado}, accesoDatos.llenar(New DataTable, "SELECT Estado FROM seguros_pagos ORDER BY Numero").Rows.Cast(Of DataRow).Select(Function(f) CInt(f(0))))
        ventana.Dispose()
    End Sub
End Class
