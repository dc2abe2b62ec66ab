Imports System.ComponentModel

Partial Class frmPresTent
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Components = New ComponentModel.Container
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmPresTent))
        Me.tabFrame = New TabControl()
        Me.TabPrestamos = New TabPage()
        Me.txtStatusLog = New TextBox()
        Me.ManageLoan = New LoanControl()
        Me.TabClientes = New TabPage()
        Me.oClientes = New CoreBase.clientesControl()
        Me.txtStatusLog2 = New TextBox()
        Me.TabReHumanos = New TabPage()
        Me.oRecursosControl = New ProBase.RecursosControl()
        Me.txtStatusLog3 = New TextBox()
        Me.TabSeguros = New TabPage()
        Me.oSeguros = New CoreBase.segurosControl()
        Me.txtStatusLog4 = New TextBox()
        Me.TabContabilidad = New TabPage()
        Me.oContabilidadControl = New CoreBase.ContabilidadControl()
        Me.txtStatusLog5 = New TextBox()
        Me.TabPOS = New TabPage()
        Me.txtStatusLog6 = New TextBox()
        Me.GroupBox5 = New GroupBox()
        Me.Button27 = New Button()
        Me.Button28 = New Button()
        Me.Button25 = New Button()
        Me.Button26 = New Button()
        Me.Button23 = New Button()
        Me.Button24 = New Button()
        Me.Button21 = New Button()
        Me.Button22 = New Button()
        Me.Button19 = New Button()
        Me.Button20 = New Button()
        Me.Button17 = New Button()
        Me.Button18 = New Button()
        Me.Button15 = New Button()
        Me.Button16 = New Button()
        Me.Button13 = New Button()
        Me.Button14 = New Button()
        Me.Button12 = New Button()
        Me.Button11 = New Button()
        Me.GroupBox4 = New GroupBox()
        Me.Button29 = New Button()
        Me.cmdTipoDeProductos = New Button()
        Me.Button9 = New Button()
        Me.Button8 = New Button()
        Me.cmdUnidades = New Button()
        Me.Button6 = New Button()
        Me.cmdFacturaciones = New Button()
        Me.GroupBox3 = New GroupBox()
        Me.Label2 = New Label()
        Me.cmdCotizacion = New Button()
        Me.Label10 = New Label()
        Me.Label9 = New Label()
        Me.lblAgregarProductos = New Label()
        Me.Label5 = New Label()
        Me.cmdVentas = New Button()
        Me.cmdProductos = New Button()
        Me.cmdAgregarProductos = New Button()
        Me.cmdSuplidores = New Button()
        Me.TabInicio = New TabPage()
        Me.oInicioControl = New CoreBase.InicioControl()
        Me.PresTentImageList = New ImageList(Me.Components)
        Me.descriptionTip = New ToolTip(Me.Components)
        Me.presTentMenu = New MenuStrip()
        Me.InicioToolStripMenuItem = New ToolStripMenuItem()
        Me.EmpresaToolStripMenuItem = New ToolStripMenuItem()
        Me.EmpresaDatosToolStripMenuItem = New ToolStripMenuItem()
        Me.OficinasToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator26 = New ToolStripSeparator()
        Me.OpcionesToolStripMenuItem = New ToolStripMenuItem()
        Me.FormularioDeSolicitudToolStripMenuItem = New ToolStripMenuItem()
        Me.MonedasToolStripMenuItem = New ToolStripMenuItem()
        Me.CambiosDeMonedasToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator6 = New ToolStripSeparator()
        Me.AutorizacionesToolStripMenuItem = New ToolStripMenuItem()
        Me.EncargadosToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator47 = New ToolStripSeparator()
        Me.CajasToolStripMenuItem = New ToolStripMenuItem()
        Me.TiposDeCobrosToolStripMenuItem = New ToolStripMenuItem()
        Me.TipoDeCostosToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator50 = New ToolStripSeparator()
        Me.ComprobantesFiscalesToolStripMenuItem = New ToolStripMenuItem()
        Me.RegistrarOtrosIngresosToolStripMenuItem = New ToolStripMenuItem()
        Me.OtrosIngresosToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator33 = New ToolStripSeparator()
        Me.FormatosDeIDsToolStripMenuItem = New ToolStripMenuItem()
        Me.DiasFeriadosToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator40 = New ToolStripSeparator()
        Me.EmpleadosToolStripMenuItem = New ToolStripMenuItem()
        Me.CrearSolicitudToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator27 = New ToolStripSeparator()
        Me.MensajesToolStripMenuItem = New ToolStripMenuItem()
        Me.TextosDeSMSToolStripMenuItem = New ToolStripMenuItem()
        Me.TextosDeEmailToolStripMenuItem = New ToolStripMenuItem()
        Me.TextosDeVozToolStripMenuItem = New ToolStripMenuItem()
        Me.DocumentosToolStripMenuItem = New ToolStripMenuItem()
        Me.RecibosToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator29 = New ToolStripSeparator()
        Me.MantenimientosToolStripMenuItem = New ToolStripMenuItem()
        Me.AlertasSMSToolStripMenuItem = New ToolStripMenuItem()
        Me.PromocionesToolStripMenuItem = New ToolStripMenuItem()
        Me.ProgramarSMSToolStripMenuItem = New ToolStripMenuItem()
        Me.ProcesarSMSToolStripMenuItem = New ToolStripMenuItem()
        Me.EstadoDeUsoSMSToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator7 = New ToolStripSeparator()
        Me.PrestamosToolStripMenuItem = New ToolStripMenuItem()
        Me.PréstamoToolStripMenuItem = New ToolStripMenuItem()
        Me.ManejarSolicitudesToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator44 = New ToolStripSeparator()
        Me.CalcularPréstamosToolStripMenuItem = New ToolStripMenuItem()
        Me.AgregarPréstamoToolStripMenuItem = New ToolStripMenuItem()
        Me.IngresarPagoToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator51 = New ToolStripSeparator()
        Me.ManejarCréditosToolStripMenuItem = New ToolStripMenuItem()
        Me.ManejarPréstamoToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator16 = New ToolStripSeparator()
        Me.ImplementarMorasToolStripMenuItem = New ToolStripMenuItem()
        Me.TipoDePréstamosToolStripMenuItem = New ToolStripMenuItem()
        Me.ModoDeGestiónToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator5 = New ToolStripSeparator()
        Me.ReasignarRepToolStripMenuItem = New ToolStripMenuItem()
        Me.ReasignarSuperiorToolStripMenuItem = New ToolStripMenuItem()
        Me.RecalcularMorasToolStripMenuItem = New ToolStripMenuItem()
        Me.InformesToolStripMenuItem = New ToolStripMenuItem()
        Me.SeguimientosPorWhatsAppToolStripMenuItem = New ToolStripMenuItem()
        Me.SeguimeintosPorWhatsAppEnToolStripMenuItem = New ToolStripMenuItem()
        Me.SegWhatsAppToolStripComboBox = New ToolStripComboBox()
        Me.InformeParaCobrosToolStripMenuItem = New ToolStripMenuItem()
        Me.InformeDeCobroDeGrupoToolStripMenuItem = New ToolStripMenuItem()
        Me.infoCobrosComboBox = New ToolStripComboBox()
        Me.ToolStripSeparator9 = New ToolStripSeparator()
        Me.InformeParaCobrosHastaToolStripMenuItem = New ToolStripMenuItem()
        Me.CobrableEnCarteraToolStripMenuItem = New ToolStripMenuItem()
        Me.infoCobrosHastaComboBox = New ToolStripComboBox()
        Me.InformeDeCobroHastaPorSucursalToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator14 = New ToolStripSeparator()
        Me.InformesNóminasHastaToolStripMenuItem = New ToolStripMenuItem()
        Me.NóminasPorCarterasToolStripMenuItem = New ToolStripMenuItem()
        Me.nominasCarterasComboBox = New ToolStripComboBox()
        Me.ToolStripSeparator58 = New ToolStripSeparator()
        Me.InformeDeCuotasVencidasToolStripMenuItem = New ToolStripMenuItem()
        Me.SegumientosPendientesToolStripMenuItem = New ToolStripMenuItem()
        Me.SeguimientosDeGrupoToolStripMenuItem = New ToolStripMenuItem()
        Me.SegDeCarterasComboBox = New ToolStripComboBox()
        Me.ToolStripSeparator30 = New ToolStripSeparator()
        Me.ListaDeClientesToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator15 = New ToolStripSeparator()
        Me.TotalAtrasadosToolStripMenuItem = New ToolStripMenuItem()
        Me.MontoPorCobrarToolStripMenuItem = New ToolStripMenuItem()
        Me.InfoDeCobrosGeneralToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator1 = New ToolStripSeparator()
        Me.CuadrarCajeroToolStripMenuItem = New ToolStripMenuItem()
        Me.InformeDeCobrosPotencialesToolStripMenuItem = New ToolStripMenuItem()
        Me.InformeDeCobrosDetalladosToolStripMenuItem = New ToolStripMenuItem()
        Me.Web = New ToolStripMenuItem()
        Me.VisitarWebToolStripMenuItem = New ToolStripMenuItem()
        Me.EnviarPorEmailToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator39 = New ToolStripSeparator()
        Me.CrearWebToolStripMenuItem = New ToolStripMenuItem()
        Me.BorrarWebToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator36 = New ToolStripSeparator()
        Me.CargarSolicitudesToolStripMenuItem = New ToolStripMenuItem()
        Me.WebDemoToolStripMenuItem = New ToolStripMenuItem()
        Me.LocalizarClienteToolStripMenuItem = New ToolStripMenuItem()
        Me.CambiarWebToolStripMenuItem = New ToolStripMenuItem()
        Me.EstadosToolStripMenuItem = New ToolStripMenuItem()
        Me.IngresosCobradosToolStripMenuItem = New ToolStripMenuItem()
        Me.PagosCobrablesToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator48 = New ToolStripSeparator()
        Me.CobrosDeOficinaToolStripMenuItem = New ToolStripMenuItem()
        Me.CobradosPorEmpleadoToolStripMenuItem = New ToolStripMenuItem()
        Me.IngresosGeneralesToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator3 = New ToolStripSeparator()
        Me.PrestamosPorMesToolStripMenuItem = New ToolStripMenuItem()
        Me.PrestamosSaldadosToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator4 = New ToolStripSeparator()
        Me.DesgloseDePréstamosToolStripMenuItem = New ToolStripMenuItem()
        Me.GestionadosToolStripMenuItem = New ToolStripMenuItem()
        Me.ActivosToolStripMenuItem = New ToolStripMenuItem()
        Me.PorSucursalesToolStripMenuItem = New ToolStripMenuItem()
        Me.PorEncargadoToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator49 = New ToolStripSeparator()
        Me.GeneralesToolStripMenuItem = New ToolStripMenuItem()
        Me.SucusalesToolStripMenuItem = New ToolStripMenuItem()
        Me.EncargadoToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator41 = New ToolStripSeparator()
        Me.SaldadosToolStripMenuItem = New ToolStripMenuItem()
        Me.GeneralesToolStripMenuItem1 = New ToolStripMenuItem()
        Me.SucursalesToolStripMenuItem = New ToolStripMenuItem()
        Me.EncargadoToolStripMenuItem1 = New ToolStripMenuItem()
        Me.ToolStripSeparator43 = New ToolStripSeparator()
        Me.TodosToolStripMenuItem = New ToolStripMenuItem()
        Me.GeneralesToolStripMenuItem2 = New ToolStripMenuItem()
        Me.SucursalesToolStripMenuItem1 = New ToolStripMenuItem()
        Me.EncargadoToolStripMenuItem2 = New ToolStripMenuItem()
        Me.ToolStripSeparator45 = New ToolStripSeparator()
        Me.PréstamosAlCorteToolStripMenuItem = New ToolStripMenuItem()
        Me.SaldosCorrientesToolStripMenuItem = New ToolStripMenuItem()
        Me.DesgloseDeCobrosToolStripMenuItem = New ToolStripMenuItem()
        Me.PorRecibosToolStripMenuItem = New ToolStripMenuItem()
        Me.GeneralToolStripMenuItem = New ToolStripMenuItem()
        Me.SucursalToolStripMenuItem = New ToolStripMenuItem()
        Me.EmpleadoToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator34 = New ToolStripSeparator()
        Me.DesgloseExcelToolStripMenuItem = New ToolStripMenuItem()
        Me.AnuladosToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator42 = New ToolStripSeparator()
        Me.PorPréstamosToolStripMenuItem = New ToolStripMenuItem()
        Me.GeneralToolStripMenuItem1 = New ToolStripMenuItem()
        Me.SucursalToolStripMenuItem1 = New ToolStripMenuItem()
        Me.EmpleadoToolStripMenuItem1 = New ToolStripMenuItem()
        Me.ToolStripSeparator46 = New ToolStripSeparator()
        Me.IngresosAlCorteToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator60 = New ToolStripSeparator()
        Me.PorClientesToolStripMenuItem = New ToolStripMenuItem()
        Me.ActivosToolStripMenuItem1 = New ToolStripMenuItem()
        Me.EnExcelToolStripMenuItem = New ToolStripMenuItem()
        Me.TotalToolStripMenuItem = New ToolStripMenuItem()
        Me.DesglosesExcelToolStripMenuItem = New ToolStripMenuItem()
        Me.SaldosCorrientesToolStripMenuItem1 = New ToolStripMenuItem()
        Me.EstadosAlCorteToolStripMenuItem = New ToolStripMenuItem()
        Me.SaldosCorrientesHastaToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator52 = New ToolStripSeparator()
        Me.RelaciónDePerfilesToolStripMenuItem = New ToolStripMenuItem()
        Me.RelaciónDePerfilesYCapitalToolStripMenuItem = New ToolStripMenuItem()
        Me.RelaciónDeValoresDeCuotasToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator10 = New ToolStripSeparator()
        Me.MontosAlCorteToolStripMenuItem = New ToolStripMenuItem()
        Me.SaldosProyectadosPorPagosToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator57 = New ToolStripSeparator()
        Me.SaldosAcumuladosAlCorteToolStripMenuItem = New ToolStripMenuItem()
        Me.QPLayoutSistemaNominasToolStripMenuItem = New ToolStripMenuItem()
        Me.InformeTrimestralPRToolStripMenuItem = New ToolStripMenuItem()
        Me.RecapitulationOfContractsToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator65 = New ToolStripSeparator()
        Me.reporteDeCartera = New ToolStripMenuItem()
        Me.DesgloseCambioDeMonedaToolStripMenuItem = New ToolStripMenuItem()
        Me.GeneralToolStripMenuItem3 = New ToolStripMenuItem()
        Me.PorSucursalToolStripMenuItem1 = New ToolStripMenuItem()
        Me.PorEmpleadoToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator53 = New ToolStripSeparator()
        Me.ContabilidadToolStripMenuItem = New ToolStripMenuItem()
        Me.TransaccionesDesglosadasToolStripMenuItem = New ToolStripMenuItem()
        Me.TransaccionesResumidasToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator63 = New ToolStripSeparator()
        Me.EntradasDesglosadasToolStripMenuItem = New ToolStripMenuItem()
        Me.EntradasAutomatizablesToolStripMenuItem = New ToolStripMenuItem()
        Me.CatálogoDeCuentasToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator64 = New ToolStripSeparator()
        Me.CatálogoDeBalancesToolStripMenuItem = New ToolStripMenuItem()
        Me.EstadoDeResultadosHastaToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator54 = New ToolStripSeparator()
        Me.DesgloseDeCostosYGastosToolStripMenuItem = New ToolStripMenuItem()
        Me.reportarDataCredito = New ToolStripMenuItem()
        Me.HistorialDeCréditosCortoToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator68 = New ToolStripSeparator()
        Me.EstadoDeEmpleadosToolStripMenuItem = New ToolStripMenuItem()
        Me.GarantíasToolStripMenuItem = New ToolStripMenuItem()
        Me.GeneralToolStripMenuItem2 = New ToolStripMenuItem()
        Me.PorSucursalToolStripMenuItem = New ToolStripMenuItem()
        Me.PerfilesYGarantíasToolStripMenuItem = New ToolStripMenuItem()
        Me.ReportesFiscalesToolStripMenuItem = New ToolStripMenuItem()
        Me.ReporteTrimestralSARToolStripMenuItem = New ToolStripMenuItem()
        Me.ReporteSARToolStripMenuItem = New ToolStripMenuItem()
        Me.IndicesToolStripMenuItem = New ToolStripMenuItem()
        Me.IndiceDeEficienciaToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator22 = New ToolStripSeparator()
        Me.CobradosDeVencidosToolStripMenuItem = New ToolStripMenuItem()
        Me.SaldadosPrematurosToolStripMenuItem = New ToolStripMenuItem()
        Me.SaldadosDeVencidosToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator12 = New ToolStripSeparator()
        Me.PromedioDePréstamosToolStripMenuItem = New ToolStripMenuItem()
        Me.PréstamosAtrasadosToolStripMenuItem = New ToolStripMenuItem()
        Me.PréstamosCumpliendoToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator13 = New ToolStripSeparator()
        Me.AtrasosPorTérminoToolStripMenuItem = New ToolStripMenuItem()
        Me.AtrasosPorCuotasToolStripMenuItem = New ToolStripMenuItem()
        Me.AtrasosPorMontosToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator2 = New ToolStripSeparator()
        Me.CumpliendoNetosToolStripMenuItem = New ToolStripMenuItem()
        Me.RendimientoEnCobrosToolStripMenuItem = New ToolStripMenuItem()
        Me.IndiceDeCobrosToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator21 = New ToolStripSeparator()
        Me.EstadisticasToolStripMenuItem = New ToolStripMenuItem()
        Me.PéstamosAtrasadosToolStripMenuItem = New ToolStripMenuItem()
        Me.PréstamosVencidosToolStripMenuItem = New ToolStripMenuItem()
        Me.PréstmosEnColecciónToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator19 = New ToolStripSeparator()
        Me.PréstamosRenegociadosToolStripMenuItem = New ToolStripMenuItem()
        Me.PréstamosSaldadosToolStripMenuItem = New ToolStripMenuItem()
        Me.PréstamosSPrematurosToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator20 = New ToolStripSeparator()
        Me.GruposToolStripMenuItem = New ToolStripMenuItem()
        Me.CrearGrupoToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripCrearGrupoTxt = New ToolStripTextBox()
        Me.GuardarToolStripMenuItem = New ToolStripMenuItem()
        Me.BorrarGrupoToolStripMenuItem1 = New ToolStripMenuItem()
        Me.ToolStriBorrarGrupoBox = New ToolStripComboBox()
        Me.RenombrarGrupoToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripRenombrarBox = New ToolStripComboBox()
        Me.ToolStripRenombrarTxt = New ToolStripTextBox()
        Me.RenombrarToolStripMenuItem = New ToolStripMenuItem()
        Me.CompartirGrupoToolStripMenuItem = New ToolStripMenuItem()
        Me.CopiarGrupoToolStripMenuItem = New ToolStripMenuItem()
        Me.UsuarioToolStripMenuItem = New ToolStripMenuItem()
        Me.TrancarSistemaToolStripMenuItem = New ToolStripMenuItem()
        Me.CambiarUsuarioToolStripMenuItem1 = New ToolStripMenuItem()
        Me.cerrarSesionToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator38 = New ToolStripSeparator()
        Me.CambiarUsuarioToolStripMenuItem = New ToolStripMenuItem()
        Me.CambiarClaveToolStripMenuItem = New ToolStripMenuItem()
        Me.EmailParaClaveToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator37 = New ToolStripSeparator()
        Me.AgregarUsuarioToolStripMenuItem = New ToolStripMenuItem()
        Me.BorrarUsuarioToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator24 = New ToolStripSeparator()
        Me.DatosToolStripMenuItem = New ToolStripMenuItem()
        Me.ExtraerDatosToolStripMenuItem = New ToolStripMenuItem()
        Me.IntegrarPagosToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator55 = New ToolStripSeparator()
        Me.RespaldarDatosToolStripMenuItem = New ToolStripMenuItem()
        Me.RestaurarDatosToolStripMenuItem = New ToolStripMenuItem()
        Me.RespaldosCreadosToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator8 = New ToolStripSeparator()
        Me.ArchivosGuardadosToolStripMenuItem = New ToolStripMenuItem()
        Me.CopyDBsToolStripMenuItem = New ToolStripMenuItem()
        Me.ImportarDatosMenuItem = New ToolStripMenuItem()
        Me.ToolStripMenuItem39 = New ToolStripMenuItem()
        Me.ToolStripMenuItem40 = New ToolStripMenuItem()
        Me.ToolStripMenuItem41 = New ToolStripMenuItem()
        Me.ToolStripMenuItem42 = New ToolStripMenuItem()
        Me.ToolStripMenuItem43 = New ToolStripMenuItem()
        Me.ToolStripMenuItem44 = New ToolStripMenuItem()
        Me.ToolStripSeparator70 = New ToolStripSeparator()
        Me.ToolStripMenuItem3 = New ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New ToolStripMenuItem()
        Me.ToolStripSeparator78 = New ToolStripSeparator()
        Me.ToolStripMenuItem8 = New ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New ToolStripMenuItem()
        Me.ToolStripImportarDeudores = New ToolStripMenuItem()
        Me.ToolStripSeparator79 = New ToolStripSeparator()
        Me.ToolStripMenuItem15 = New ToolStripMenuItem()
        Me.ToolStripMenuItem16 = New ToolStripMenuItem()
        Me.ToolStripMenuItem17 = New ToolStripMenuItem()
        Me.ProcesarPréstamoToolStripMenuItem = New ToolStripMenuItem()
        Me.ProcesarPréstamosExcelToolStripMenuItem = New ToolStripMenuItem()
        Me.ImportarPréstamoCompletoToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripMenuItem18 = New ToolStripMenuItem()
        Me.ToolStripMenuItem19 = New ToolStripMenuItem()
        Me.ToolStripMenuItem20 = New ToolStripMenuItem()
        Me.ToolStripSeparator80 = New ToolStripSeparator()
        Me.ToolStripMenuItem21 = New ToolStripMenuItem()
        Me.ToolStripMenuItem22 = New ToolStripMenuItem()
        Me.ToolStripMenuItem23 = New ToolStripMenuItem()
        Me.ToolStripMenuItem24 = New ToolStripMenuItem()
        Me.ToolStripMenuItem25 = New ToolStripMenuItem()
        Me.ToolStripMenuItem26 = New ToolStripMenuItem()
        Me.ToolStripMenuItem27 = New ToolStripMenuItem()
        Me.ToolStripMenuItem28 = New ToolStripMenuItem()
        Me.ToolStripMenuItem29 = New ToolStripMenuItem()
        Me.ToolStripSeparator81 = New ToolStripSeparator()
        Me.ToolStripMenuItem30 = New ToolStripMenuItem()
        Me.ToolStripMenuItem31 = New ToolStripMenuItem()
        Me.ToolStripMenuItem32 = New ToolStripMenuItem()
        Me.ToolStripSeparator82 = New ToolStripSeparator()
        Me.ToolStripMenuItem33 = New ToolStripMenuItem()
        Me.ToolStripMenuItem34 = New ToolStripMenuItem()
        Me.ToolStripMenuItem35 = New ToolStripMenuItem()
        Me.ToolStripMenuItem36 = New ToolStripMenuItem()
        Me.ToolStripMenuItem37 = New ToolStripMenuItem()
        Me.ToolStripMenuItem38 = New ToolStripMenuItem()
        Me.ToolStripSeparator83 = New ToolStripSeparator()
        Me.ToolStripMenuItem45 = New ToolStripMenuItem()
        Me.ToolStripMenuItem46 = New ToolStripMenuItem()
        Me.ToolStripMenuItem47 = New ToolStripMenuItem()
        Me.ToolStripSeparator69 = New ToolStripSeparator()
        Me.DeGarantíasToolStripMenuItem = New ToolStripMenuItem()
        Me.GarantíasExcelToolStripMenuItem = New ToolStripMenuItem()
        Me.ImportarGarantíasToolStripMenuItem = New ToolStripMenuItem()
        Me.PresTentToolStripMenuItem = New ToolStripMenuItem()
        Me.OtrosPlanesToolStripMenuItem = New ToolStripMenuItem()
        Me.AdquirirLicenciaGratisToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator56 = New ToolStripSeparator()
        Me.PlanCorrienteToolStripMenuItem = New ToolStripMenuItem()
        Me.ActivarToolStripMenuItem = New ToolStripMenuItem()
        Me.RegistrarPresTentToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator17 = New ToolStripSeparator()
        Me.ServiciosToolStripMenuItem = New ToolStripMenuItem()
        Me.RespaldosFTPToolStripMenuItem = New ToolStripMenuItem()
        Me.ServicioTécnicoToolStripMenuItem = New ToolStripMenuItem()
        Me.HospedajeDeDatosToolStripMenuItem = New ToolStripMenuItem()
        Me.SolicitudesWebToolStripMenuItem = New ToolStripMenuItem()
        Me.ServiciosWebToolStripMenuItem = New ToolStripMenuItem()
        Me.ActivarServicioToolStripMenuItem = New ToolStripMenuItem()
        Me.ExtenderCapacidadToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator31 = New ToolStripSeparator()
        Me.ExtenderSoporteToolStripMenuItem = New ToolStripMenuItem()
        Me.ActivarHospedajeDeDatosToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator32 = New ToolStripSeparator()
        Me.ActivarSoporteEquiposToolStripMenuItem = New ToolStripMenuItem()
        Me.ActivarSoporteAPIToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator61 = New ToolStripSeparator()
        Me.ActivarEquipoRemotoToolStripMenuItem = New ToolStripMenuItem()
        Me.RetirarEquipoRemotoToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator62 = New ToolStripSeparator()
        Me.ActivarEquipoMóvilToolStripMenuItem = New ToolStripMenuItem()
        Me.RetirarEquiposMóvilToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator28 = New ToolStripSeparator()
        Me.ActivarRespaldosRemotosToolStripMenuItem = New ToolStripMenuItem()
        Me.ActivarAppDEMOToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator23 = New ToolStripSeparator()
        Me.CambiarTamañoToolStripMenuItem = New ToolStripMenuItem()
        Me.AutomatizaciónDeOfficeToolStripMenuItem = New ToolStripMenuItem()
        Me.EncapsularToolStripMenuItem = New ToolStripMenuItem()
        Me.DesEncapsularToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator18 = New ToolStripSeparator()
        Me.AplicarParcheToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator35 = New ToolStripSeparator()
        Me.SerDistribuidorToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator66 = New ToolStripSeparator()
        Me.AyudaToolStripMenuItem = New ToolStripMenuItem()
        Me.VideosDeEntrenamientosToolStripMenuItem = New ToolStripMenuItem()
        Me.ManualDeUsoToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator59 = New ToolStripSeparator()
        Me.IniciarSesiónDeAsistenciaToolStripMenuItem = New ToolStripMenuItem()
        Me.AsistenciaRemotaToolStripMenuItem = New ToolStripMenuItem()
        Me.ContactarnosToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator25 = New ToolStripSeparator()
        Me.ParticiparEnMejorarToolStripMenuItem = New ToolStripMenuItem()
        Me.ACercaDeToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator11 = New ToolStripSeparator()
        Me.PréstamosCumpliendoToolStripMenuItem1 = New ToolStripMenuItem()
        Me.statusBar = New StatusStrip()
        Me.statusText = New ToolStripStatusLabel()
        Me.statusProgressBar = New ToolStripProgressBar()
        Me.tmrAutoClose = New Timer(Me.Components)
        Me.tmrCloseSplash = New Timer(Me.Components)
        Me.ldrTimer = New Timer(Me.Components)
        Me.tmrMessages = New Timer(Me.Components)
        Me.picRemoteServer = New PictureBox()
        Me.tmrBackup = New Timer(Me.Components)
        Me.oWebBrowser = New WebBrowser()
        Me.TextBox1 = New TextBox()
        Me.lblHistorialAlertasInformativas = New Label()
        Me.logoPictureBox = New PictureBox()
        Me.tmrWordCleanUp = New Timer(Me.Components)
        Me.tabFrame.SuspendLayout()
        Me.TabPrestamos.SuspendLayout()
        Me.TabClientes.SuspendLayout()
        Me.TabReHumanos.SuspendLayout()
        Me.TabSeguros.SuspendLayout()
        Me.TabContabilidad.SuspendLayout()
        Me.TabPOS.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabInicio.SuspendLayout()
        Me.presTentMenu.SuspendLayout()
        Me.statusBar.SuspendLayout()
        CType(Me.picRemoteServer, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.logoPictureBox, ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabFrame
        '
        Me.tabFrame.Controls.Add(Me.TabPrestamos)
        Me.tabFrame.Controls.Add(Me.TabClientes)
        Me.tabFrame.Controls.Add(Me.TabReHumanos)
        Me.tabFrame.Controls.Add(Me.TabSeguros)
        Me.tabFrame.Controls.Add(Me.TabContabilidad)
        Me.tabFrame.Controls.Add(Me.TabPOS)
        Me.tabFrame.Controls.Add(Me.TabInicio)
        Me.tabFrame.HotTrack = True
        Me.tabFrame.ItemSize = New Size(50, 20)
        Me.tabFrame.Location = New Point(0, 50)
        Me.tabFrame.Name = "tabFrame"
        Me.tabFrame.SelectedIndex = 0
        Me.tabFrame.Size = New Size(1100, 618)
        Me.tabFrame.TabIndex = 0
        '
        'TabPrestamos
        '
        Me.TabPrestamos.BackColor = SystemColors.GradientInactiveCaption
        Me.TabPrestamos.Controls.Add(Me.txtStatusLog)
        Me.TabPrestamos.Controls.Add(Me.ManageLoan)
        Me.TabPrestamos.Font = New Font("Microsoft Sans Serif", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.TabPrestamos.Location = New Point(4, 24)
        Me.TabPrestamos.Name = "TabPrestamos"
        Me.TabPrestamos.Size = New Size(1092, 590)
        Me.TabPrestamos.TabIndex = 0
        Me.TabPrestamos.Text = "Préstamos/Alquiler"
        '
        'txtStatusLog
        '
        Me.txtStatusLog.BackColor = SystemColors.Window
        Me.txtStatusLog.Location = New Point(850, 7)
        Me.txtStatusLog.Multiline = True
        Me.txtStatusLog.Name = "txtStatusLog"
        Me.txtStatusLog.ReadOnly = True
        Me.txtStatusLog.ScrollBars = ScrollBars.Vertical
        Me.txtStatusLog.Size = New Size(240, 175)
        Me.txtStatusLog.TabIndex = 28
        '
        'ManageLoan
        '
        Me.ManageLoan.BackColor = SystemColors.GradientInactiveCaption
        Me.ManageLoan.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.ManageLoan.Location = New Point(0, 0)
        Me.ManageLoan.Margin = New Padding(4)
        Me.ManageLoan.Name = "ManageLoan"
        Me.ManageLoan.Size = New Size(1096, 591)
        Me.ManageLoan.TabIndex = 0
        '
        'TabClientes
        '
        Me.TabClientes.BackColor = SystemColors.GradientInactiveCaption
        Me.TabClientes.Controls.Add(Me.oClientes)
        Me.TabClientes.Controls.Add(Me.txtStatusLog2)
        Me.TabClientes.Font = New Font("Microsoft Sans Serif", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.TabClientes.Location = New Point(4, 24)
        Me.TabClientes.Name = "TabClientes"
        Me.TabClientes.Size = New Size(1092, 590)
        Me.TabClientes.TabIndex = 3
        Me.TabClientes.Text = "Clientes"
        '
        'oClientes
        '
        Me.oClientes.BackColor = SystemColors.GradientInactiveCaption
        Me.oClientes.Font = New Font("Microsoft Sans Serif", 8.7!)
        Me.oClientes.Location = New Point(-2, 3)
        Me.oClientes.Margin = New Padding(4)
        Me.oClientes.Name = "oClientes"
        Me.oClientes.oLoans = Nothing
        Me.oClientes.Size = New Size(855, 609)
        Me.oClientes.TabIndex = 0
        '
        'txtStatusLog2
        '
        Me.txtStatusLog2.BackColor = SystemColors.Window
        Me.txtStatusLog2.Location = New Point(859, 0)
        Me.txtStatusLog2.Multiline = True
        Me.txtStatusLog2.Name = "txtStatusLog2"
        Me.txtStatusLog2.ReadOnly = True
        Me.txtStatusLog2.ScrollBars = ScrollBars.Vertical
        Me.txtStatusLog2.Size = New Size(230, 587)
        Me.txtStatusLog2.TabIndex = 29
        '
        'TabReHumanos
        '
        Me.TabReHumanos.BackColor = SystemColors.GradientInactiveCaption
        Me.TabReHumanos.Controls.Add(Me.oRecursosControl)
        Me.TabReHumanos.Controls.Add(Me.txtStatusLog3)
        Me.TabReHumanos.Font = New Font("Microsoft Sans Serif", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.TabReHumanos.Location = New Point(4, 24)
        Me.TabReHumanos.Name = "TabReHumanos"
        Me.TabReHumanos.Size = New Size(1092, 590)
        Me.TabReHumanos.TabIndex = 2
        Me.TabReHumanos.Text = "Recursos Humanos"
        '
        'oRecursosControl
        '
        Me.oRecursosControl.BackColor = SystemColors.GradientInactiveCaption
        Me.oRecursosControl.Font = New Font("Microsoft Sans Serif", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.oRecursosControl.Location = New Point(0, 0)
        Me.oRecursosControl.Margin = New Padding(4)
        Me.oRecursosControl.Name = "oRecursosControl"
        Me.oRecursosControl.referenteCel = Nothing
        Me.oRecursosControl.referenteNombre = Nothing
        Me.oRecursosControl.referenteTel = Nothing
        Me.oRecursosControl.referenteTelefono = Nothing
        Me.oRecursosControl.Size = New Size(856, 592)
        Me.oRecursosControl.TabIndex = 0
        '
        'txtStatusLog3
        '
        Me.txtStatusLog3.BackColor = SystemColors.Window
        Me.txtStatusLog3.Location = New Point(863, 1)
        Me.txtStatusLog3.Multiline = True
        Me.txtStatusLog3.Name = "txtStatusLog3"
        Me.txtStatusLog3.ReadOnly = True
        Me.txtStatusLog3.ScrollBars = ScrollBars.Vertical
        Me.txtStatusLog3.Size = New Size(227, 591)
        Me.txtStatusLog3.TabIndex = 29
        '
        'TabSeguros
        '
        Me.TabSeguros.BackColor = SystemColors.GradientInactiveCaption
        Me.TabSeguros.Controls.Add(Me.oSeguros)
        Me.TabSeguros.Controls.Add(Me.txtStatusLog4)
        Me.TabSeguros.Font = New Font("Microsoft Sans Serif", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.TabSeguros.Location = New Point(4, 24)
        Me.TabSeguros.Name = "TabSeguros"
        Me.TabSeguros.Size = New Size(1092, 590)
        Me.TabSeguros.TabIndex = 4
        Me.TabSeguros.Text = "Seguros"
        '
        'oSeguros
        '
        Me.oSeguros.BackColor = SystemColors.GradientInactiveCaption
        Me.oSeguros.Font = New Font("Microsoft Sans Serif", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.oSeguros.Location = New Point(1, 1)
        Me.oSeguros.Margin = New Padding(4)
        Me.oSeguros.Name = "oSeguros"
        Me.oSeguros.oLoansSeguros = Nothing
        Me.oSeguros.Size = New Size(855, 587)
        Me.oSeguros.TabIndex = 0
        '
        'txtStatusLog4
        '
        Me.txtStatusLog4.BackColor = SystemColors.Window
        Me.txtStatusLog4.Location = New Point(850, 1)
        Me.txtStatusLog4.Multiline = True
        Me.txtStatusLog4.Name = "txtStatusLog4"
        Me.txtStatusLog4.ReadOnly = True
        Me.txtStatusLog4.ScrollBars = ScrollBars.Vertical
        Me.txtStatusLog4.Size = New Size(240, 591)
        Me.txtStatusLog4.TabIndex = 29
        '
        'TabContabilidad
        '
        Me.TabContabilidad.BackColor = SystemColors.GradientInactiveCaption
        Me.TabContabilidad.Controls.Add(Me.oContabilidadControl)
        Me.TabContabilidad.Controls.Add(Me.txtStatusLog5)
        Me.TabContabilidad.Font = New Font("Microsoft Sans Serif", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.TabContabilidad.Location = New Point(4, 24)
        Me.TabContabilidad.Name = "TabContabilidad"
        Me.TabContabilidad.Size = New Size(1092, 590)
        Me.TabContabilidad.TabIndex = 5
        Me.TabContabilidad.Text = "Contabilidad"
        '
        'oContabilidadControl
        '
        Me.oContabilidadControl.BackColor = SystemColors.GradientInactiveCaption
        Me.oContabilidadControl.Font = New Font("Microsoft Sans Serif", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.oContabilidadControl.Location = New Point(0, 0)
        Me.oContabilidadControl.Margin = New Padding(4)
        Me.oContabilidadControl.Name = "oContabilidadControl"
        Me.oContabilidadControl.oLoans = Nothing
        Me.oContabilidadControl.Size = New Size(851, 588)
        Me.oContabilidadControl.TabIndex = 0
        '
        'txtStatusLog5
        '
        Me.txtStatusLog5.BackColor = SystemColors.Window
        Me.txtStatusLog5.Location = New Point(850, 1)
        Me.txtStatusLog5.Multiline = True
        Me.txtStatusLog5.Name = "txtStatusLog5"
        Me.txtStatusLog5.ReadOnly = True
        Me.txtStatusLog5.ScrollBars = ScrollBars.Vertical
        Me.txtStatusLog5.Size = New Size(240, 591)
        Me.txtStatusLog5.TabIndex = 29
        '
        'TabPOS
        '
        Me.TabPOS.BackColor = SystemColors.GradientInactiveCaption
        Me.TabPOS.Controls.Add(Me.txtStatusLog6)
        Me.TabPOS.Controls.Add(Me.GroupBox5)
        Me.TabPOS.Controls.Add(Me.GroupBox4)
        Me.TabPOS.Controls.Add(Me.GroupBox3)
        Me.TabPOS.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.TabPOS.Location = New Point(4, 24)
        Me.TabPOS.Name = "TabPOS"
        Me.TabPOS.Size = New Size(1092, 590)
        Me.TabPOS.TabIndex = 6
        Me.TabPOS.Text = "Inventario"
        '
        'txtStatusLog6
        '
        Me.txtStatusLog6.BackColor = SystemColors.Window
        Me.txtStatusLog6.Location = New Point(850, 1)
        Me.txtStatusLog6.Multiline = True
        Me.txtStatusLog6.Name = "txtStatusLog6"
        Me.txtStatusLog6.ReadOnly = True
        Me.txtStatusLog6.ScrollBars = ScrollBars.Vertical
        Me.txtStatusLog6.Size = New Size(240, 587)
        Me.txtStatusLog6.TabIndex = 29
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button27)
        Me.GroupBox5.Controls.Add(Me.Button28)
        Me.GroupBox5.Controls.Add(Me.Button25)
        Me.GroupBox5.Controls.Add(Me.Button26)
        Me.GroupBox5.Controls.Add(Me.Button23)
        Me.GroupBox5.Controls.Add(Me.Button24)
        Me.GroupBox5.Controls.Add(Me.Button21)
        Me.GroupBox5.Controls.Add(Me.Button22)
        Me.GroupBox5.Controls.Add(Me.Button19)
        Me.GroupBox5.Controls.Add(Me.Button20)
        Me.GroupBox5.Controls.Add(Me.Button17)
        Me.GroupBox5.Controls.Add(Me.Button18)
        Me.GroupBox5.Controls.Add(Me.Button15)
        Me.GroupBox5.Controls.Add(Me.Button16)
        Me.GroupBox5.Controls.Add(Me.Button13)
        Me.GroupBox5.Controls.Add(Me.Button14)
        Me.GroupBox5.Controls.Add(Me.Button12)
        Me.GroupBox5.Controls.Add(Me.Button11)
        Me.GroupBox5.Enabled = False
        Me.GroupBox5.Font = New Font("Microsoft Sans Serif", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New Point(9, 346)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New Size(830, 223)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Reportes"
        '
        'Button27
        '
        Me.Button27.Image = CType(resources.GetObject("Button27.Image"), Image)
        Me.Button27.Location = New Point(737, 91)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New Size(68, 66)
        Me.Button27.TabIndex = 19
        Me.Button27.UseVisualStyleBackColor = True
        Me.Button27.Visible = False
        '
        'Button28
        '
        Me.Button28.Image = CType(resources.GetObject("Button28.Image"), Image)
        Me.Button28.Location = New Point(737, 16)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New Size(68, 61)
        Me.Button28.TabIndex = 18
        Me.Button28.UseVisualStyleBackColor = True
        Me.Button28.Visible = False
        '
        'Button25
        '
        Me.Button25.Image = CType(resources.GetObject("Button25.Image"), Image)
        Me.Button25.Location = New Point(645, 91)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New Size(68, 66)
        Me.Button25.TabIndex = 17
        Me.Button25.UseVisualStyleBackColor = True
        Me.Button25.Visible = False
        '
        'Button26
        '
        Me.Button26.Image = CType(resources.GetObject("Button26.Image"), Image)
        Me.Button26.Location = New Point(645, 16)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New Size(68, 61)
        Me.Button26.TabIndex = 16
        Me.Button26.UseVisualStyleBackColor = True
        Me.Button26.Visible = False
        '
        'Button23
        '
        Me.Button23.Image = CType(resources.GetObject("Button23.Image"), Image)
        Me.Button23.Location = New Point(554, 91)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New Size(68, 66)
        Me.Button23.TabIndex = 15
        Me.Button23.UseVisualStyleBackColor = True
        Me.Button23.Visible = False
        '
        'Button24
        '
        Me.Button24.Image = CType(resources.GetObject("Button24.Image"), Image)
        Me.Button24.Location = New Point(554, 16)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New Size(68, 61)
        Me.Button24.TabIndex = 14
        Me.Button24.UseVisualStyleBackColor = True
        Me.Button24.Visible = False
        '
        'Button21
        '
        Me.Button21.Image = CType(resources.GetObject("Button21.Image"), Image)
        Me.Button21.Location = New Point(463, 91)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New Size(68, 66)
        Me.Button21.TabIndex = 13
        Me.Button21.UseVisualStyleBackColor = True
        Me.Button21.Visible = False
        '
        'Button22
        '
        Me.Button22.Image = CType(resources.GetObject("Button22.Image"), Image)
        Me.Button22.Location = New Point(463, 16)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New Size(68, 61)
        Me.Button22.TabIndex = 12
        Me.Button22.UseVisualStyleBackColor = True
        Me.Button22.Visible = False
        '
        'Button19
        '
        Me.Button19.Image = CType(resources.GetObject("Button19.Image"), Image)
        Me.Button19.Location = New Point(373, 91)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New Size(68, 66)
        Me.Button19.TabIndex = 11
        Me.Button19.UseVisualStyleBackColor = True
        Me.Button19.Visible = False
        '
        'Button20
        '
        Me.Button20.Image = CType(resources.GetObject("Button20.Image"), Image)
        Me.Button20.Location = New Point(373, 16)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New Size(68, 61)
        Me.Button20.TabIndex = 10
        Me.Button20.UseVisualStyleBackColor = True
        Me.Button20.Visible = False
        '
        'Button17
        '
        Me.Button17.Image = CType(resources.GetObject("Button17.Image"), Image)
        Me.Button17.Location = New Point(279, 91)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New Size(68, 66)
        Me.Button17.TabIndex = 9
        Me.Button17.UseVisualStyleBackColor = True
        Me.Button17.Visible = False
        '
        'Button18
        '
        Me.Button18.Image = CType(resources.GetObject("Button18.Image"), Image)
        Me.Button18.Location = New Point(279, 16)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New Size(68, 61)
        Me.Button18.TabIndex = 8
        Me.Button18.UseVisualStyleBackColor = True
        Me.Button18.Visible = False
        '
        'Button15
        '
        Me.Button15.Image = My.Resources.Resources.chart25
        Me.Button15.Location = New Point(195, 91)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New Size(68, 66)
        Me.Button15.TabIndex = 7
        Me.Button15.UseVisualStyleBackColor = True
        Me.Button15.Visible = False
        '
        'Button16
        '
        Me.Button16.Image = My.Resources.Resources.chart25
        Me.Button16.Location = New Point(195, 16)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New Size(68, 61)
        Me.Button16.TabIndex = 6
        Me.Button16.UseVisualStyleBackColor = True
        Me.Button16.Visible = False
        '
        'Button13
        '
        Me.Button13.Image = My.Resources.Resources.chart25
        Me.Button13.Location = New Point(105, 91)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New Size(68, 66)
        Me.Button13.TabIndex = 5
        Me.Button13.UseVisualStyleBackColor = True
        Me.Button13.Visible = False
        '
        'Button14
        '
        Me.Button14.Image = My.Resources.Resources.chart25
        Me.Button14.Location = New Point(105, 16)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New Size(68, 61)
        Me.Button14.TabIndex = 4
        Me.Button14.UseVisualStyleBackColor = True
        Me.Button14.Visible = False
        '
        'Button12
        '
        Me.Button12.Image = My.Resources.Resources.chart25
        Me.Button12.Location = New Point(16, 91)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New Size(68, 66)
        Me.Button12.TabIndex = 3
        Me.Button12.UseVisualStyleBackColor = True
        Me.Button12.Visible = False
        '
        'Button11
        '
        Me.Button11.Image = My.Resources.Resources.chart25
        Me.Button11.Location = New Point(16, 16)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New Size(68, 61)
        Me.Button11.TabIndex = 2
        Me.Button11.UseVisualStyleBackColor = True
        Me.Button11.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Button29)
        Me.GroupBox4.Controls.Add(Me.cmdTipoDeProductos)
        Me.GroupBox4.Controls.Add(Me.Button9)
        Me.GroupBox4.Controls.Add(Me.Button8)
        Me.GroupBox4.Controls.Add(Me.cmdUnidades)
        Me.GroupBox4.Controls.Add(Me.Button6)
        Me.GroupBox4.Controls.Add(Me.cmdFacturaciones)
        Me.GroupBox4.Font = New Font("Microsoft Sans Serif", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New Point(9, 193)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New Size(830, 134)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Actividades  Adicionales"
        '
        'Button29
        '
        Me.Button29.BackColor = SystemColors.Window
        Me.Button29.Enabled = False
        Me.Button29.Image = My.Resources.Resources.chart30
        Me.Button29.Location = New Point(724, 24)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New Size(100, 100)
        Me.Button29.TabIndex = 7
        Me.descriptionTip.SetToolTip(Me.Button29, "Manejo de Márgenes")
        Me.Button29.UseVisualStyleBackColor = False
        Me.Button29.Visible = False
        '
        'cmdTipoDeProductos
        '
        Me.cmdTipoDeProductos.BackColor = SystemColors.Window
        Me.cmdTipoDeProductos.Image = My.Resources.Resources.Apliances100p
        Me.cmdTipoDeProductos.Location = New Point(132, 24)
        Me.cmdTipoDeProductos.Name = "cmdTipoDeProductos"
        Me.cmdTipoDeProductos.Size = New Size(100, 100)
        Me.cmdTipoDeProductos.TabIndex = 6
        Me.descriptionTip.SetToolTip(Me.cmdTipoDeProductos, "Tipo De Productos")
        Me.cmdTipoDeProductos.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = SystemColors.Window
        Me.Button9.Enabled = False
        Me.Button9.Image = My.Resources.Resources.chart30
        Me.Button9.Location = New Point(604, 24)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New Size(100, 100)
        Me.Button9.TabIndex = 5
        Me.descriptionTip.SetToolTip(Me.Button9, "Manejo de Márgenes")
        Me.Button9.UseVisualStyleBackColor = False
        Me.Button9.Visible = False
        '
        'Button8
        '
        Me.Button8.BackColor = SystemColors.Window
        Me.Button8.Enabled = False
        Me.Button8.Image = My.Resources.Resources.chart30
        Me.Button8.Location = New Point(487, 24)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New Size(100, 100)
        Me.Button8.TabIndex = 4
        Me.descriptionTip.SetToolTip(Me.Button8, "Devoluciones")
        Me.Button8.UseVisualStyleBackColor = False
        Me.Button8.Visible = False
        '
        'cmdUnidades
        '
        Me.cmdUnidades.BackColor = SystemColors.Window
        Me.cmdUnidades.Image = My.Resources.Resources.truck
        Me.cmdUnidades.Location = New Point(247, 24)
        Me.cmdUnidades.Name = "cmdUnidades"
        Me.cmdUnidades.Size = New Size(100, 100)
        Me.cmdUnidades.TabIndex = 3
        Me.descriptionTip.SetToolTip(Me.cmdUnidades, "Tipo De Unidades")
        Me.cmdUnidades.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = SystemColors.Window
        Me.Button6.Enabled = False
        Me.Button6.Image = My.Resources.Resources.chart30
        Me.Button6.Location = New Point(368, 24)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New Size(100, 100)
        Me.Button6.TabIndex = 2
        Me.descriptionTip.SetToolTip(Me.Button6, "Cualidades Asignadas")
        Me.Button6.UseVisualStyleBackColor = False
        Me.Button6.Visible = False
        '
        'cmdFacturaciones
        '
        Me.cmdFacturaciones.Image = My.Resources.Resources.PCcartjpg
        Me.cmdFacturaciones.Location = New Point(16, 24)
        Me.cmdFacturaciones.Name = "cmdFacturaciones"
        Me.cmdFacturaciones.Size = New Size(100, 100)
        Me.cmdFacturaciones.TabIndex = 1
        Me.descriptionTip.SetToolTip(Me.cmdFacturaciones, "Desglose de Facturas")
        Me.cmdFacturaciones.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.cmdCotizacion)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.lblAgregarProductos)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.cmdVentas)
        Me.GroupBox3.Controls.Add(Me.cmdProductos)
        Me.GroupBox3.Controls.Add(Me.cmdAgregarProductos)
        Me.GroupBox3.Controls.Add(Me.cmdSuplidores)
        Me.GroupBox3.Font = New Font("Microsoft Sans Serif", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New Point(9, 18)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New Size(830, 169)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Actividades Principales"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Font = New Font("Microsoft Sans Serif", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = SystemColors.HotTrack
        Me.Label2.Location = New Point(539, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New Size(59, 20)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Cotizar"
        '
        'cmdCotizacion
        '
        Me.cmdCotizacion.BackColor = SystemColors.HighlightText
        Me.cmdCotizacion.Image = My.Resources.Resources.Moto
        Me.cmdCotizacion.Location = New Point(502, 46)
        Me.cmdCotizacion.Name = "cmdCotizacion"
        Me.cmdCotizacion.Size = New Size(135, 106)
        Me.cmdCotizacion.TabIndex = 8
        Me.cmdCotizacion.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Enabled = False
        Me.Label10.Font = New Font("Microsoft Sans Serif", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = SystemColors.HotTrack
        Me.Label10.Location = New Point(704, 23)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New Size(69, 20)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "Facturar"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New Font("Microsoft Sans Serif", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = SystemColors.HotTrack
        Me.Label9.Location = New Point(375, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New Size(81, 20)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Productos"
        '
        'lblAgregarProductos
        '
        Me.lblAgregarProductos.AutoSize = True
        Me.lblAgregarProductos.Font = New Font("Microsoft Sans Serif", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.lblAgregarProductos.ForeColor = SystemColors.HotTrack
        Me.lblAgregarProductos.Location = New Point(178, 23)
        Me.lblAgregarProductos.Name = "lblAgregarProductos"
        Me.lblAgregarProductos.Size = New Size(142, 20)
        Me.lblAgregarProductos.TabIndex = 5
        Me.lblAgregarProductos.Text = "Agregar Productos"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New Font("Microsoft Sans Serif", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = SystemColors.HotTrack
        Me.Label5.Location = New Point(57, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New Size(84, 20)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Suplidores"
        '
        'cmdVentas
        '
        Me.cmdVentas.BackColor = SystemColors.Window
        Me.cmdVentas.Image = My.Resources.Resources.Car
        Me.cmdVentas.Location = New Point(667, 46)
        Me.cmdVentas.Name = "cmdVentas"
        Me.cmdVentas.Size = New Size(135, 106)
        Me.cmdVentas.TabIndex = 3
        Me.cmdVentas.UseVisualStyleBackColor = False
        '
        'cmdProductos
        '
        Me.cmdProductos.Image = My.Resources.Resources.Suplidores5_150
        Me.cmdProductos.Location = New Point(342, 46)
        Me.cmdProductos.Name = "cmdProductos"
        Me.cmdProductos.Size = New Size(135, 106)
        Me.cmdProductos.TabIndex = 2
        Me.cmdProductos.UseVisualStyleBackColor = True
        '
        'cmdAgregarProductos
        '
        Me.cmdAgregarProductos.Image = My.Resources.Resources.Suplidores2_150
        Me.cmdAgregarProductos.Location = New Point(182, 46)
        Me.cmdAgregarProductos.Name = "cmdAgregarProductos"
        Me.cmdAgregarProductos.Size = New Size(135, 106)
        Me.cmdAgregarProductos.TabIndex = 1
        Me.cmdAgregarProductos.UseVisualStyleBackColor = True
        '
        'cmdSuplidores
        '
        Me.cmdSuplidores.Image = My.Resources.Resources.SuplidoresTrucks2
        Me.cmdSuplidores.Location = New Point(28, 46)
        Me.cmdSuplidores.Name = "cmdSuplidores"
        Me.cmdSuplidores.Size = New Size(135, 106)
        Me.cmdSuplidores.TabIndex = 0
        Me.cmdSuplidores.UseVisualStyleBackColor = True
        '
        'TabInicio
        '
        Me.TabInicio.BackColor = SystemColors.GradientInactiveCaption
        Me.TabInicio.Controls.Add(Me.oInicioControl)
        Me.TabInicio.Font = New Font("Microsoft Sans Serif", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.TabInicio.Location = New Point(4, 24)
        Me.TabInicio.Name = "TabInicio"
        Me.TabInicio.Size = New Size(1092, 590)
        Me.TabInicio.TabIndex = 7
        Me.TabInicio.Text = "Inicio"
        '
        'oInicioControl
        '
        Me.oInicioControl.BackColor = SystemColors.GradientInactiveCaption
        Me.oInicioControl.Font = New Font("Microsoft Sans Serif", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.oInicioControl.Location = New Point(4, 4)
        Me.oInicioControl.Name = "oInicioControl"
        Me.oInicioControl.oConfig = Nothing
        Me.oInicioControl.oLoans = Nothing
        Me.oInicioControl.Size = New Size(1092, 584)
        Me.oInicioControl.TabIndex = 0
        '
        'PresTentImageList
        '
        Me.PresTentImageList.ImageStream = CType(resources.GetObject("PresTentImageList.ImageStream"), ImageListStreamer)
        Me.PresTentImageList.TransparentColor = Color.Transparent
        Me.PresTentImageList.Images.SetKeyName(0, "")
        Me.PresTentImageList.Images.SetKeyName(1, "CLIP06.ICO")
        Me.PresTentImageList.Images.SetKeyName(2, "cash_pile1.jpg")
        Me.PresTentImageList.Images.SetKeyName(3, "billonline_ico.gif")
        Me.PresTentImageList.Images.SetKeyName(4, "ico_make_money_002.gif")
        Me.PresTentImageList.Images.SetKeyName(5, "ico_savethousands.gif")
        Me.PresTentImageList.Images.SetKeyName(6, "GRAPH14.ICO")
        Me.PresTentImageList.Images.SetKeyName(7, "shoulderFace3.JPG")
        Me.PresTentImageList.Images.SetKeyName(8, "EMPLY.ICO")
        Me.PresTentImageList.Images.SetKeyName(9, "globe calendar.ICO")
        Me.PresTentImageList.Images.SetKeyName(10, "NOTEL.ICO")
        Me.PresTentImageList.Images.SetKeyName(11, "NOTE18.ICO")
        Me.PresTentImageList.Images.SetKeyName(12, "100_141.ico")
        Me.PresTentImageList.Images.SetKeyName(13, "134_21.ico")
        Me.PresTentImageList.Images.SetKeyName(14, "NOTE13.ICO")
        Me.PresTentImageList.Images.SetKeyName(15, "c101.ico")
        Me.PresTentImageList.Images.SetKeyName(16, "CHECKMRK.ICO")
        Me.PresTentImageList.Images.SetKeyName(17, "DISTLSTL.ICO")
        Me.PresTentImageList.Images.SetKeyName(18, "DRAG2PG.ICO")
        Me.PresTentImageList.Images.SetKeyName(19, "HANDSHAK.ICO")
        Me.PresTentImageList.Images.SetKeyName(20, "c102.ico")
        Me.PresTentImageList.Images.SetKeyName(21, "DRAG2PG.ICO")
        Me.PresTentImageList.Images.SetKeyName(22, "FRIENDS.ICO")
        Me.PresTentImageList.Images.SetKeyName(23, "ShoulderFace48.ico")
        Me.PresTentImageList.Images.SetKeyName(24, "status_success.gif")
        Me.PresTentImageList.Images.SetKeyName(25, "status_outbid.gif")
        Me.PresTentImageList.Images.SetKeyName(26, "currency sign.jpg")
        Me.PresTentImageList.Images.SetKeyName(27, "Chat.ico")
        Me.PresTentImageList.Images.SetKeyName(28, "Chat_01.ico")
        Me.PresTentImageList.Images.SetKeyName(29, "User.ico")
        Me.PresTentImageList.Images.SetKeyName(30, "ERASE01.ICO")
        '
        'descriptionTip
        '
        Me.descriptionTip.AutomaticDelay = 100
        Me.descriptionTip.AutoPopDelay = 3000
        Me.descriptionTip.BackColor = Color.BlanchedAlmond
        Me.descriptionTip.ForeColor = SystemColors.ControlText
        Me.descriptionTip.InitialDelay = 100
        Me.descriptionTip.IsBalloon = True
        Me.descriptionTip.ReshowDelay = 10
        Me.descriptionTip.ToolTipIcon = ToolTipIcon.Info
        '
        'presTentMenu
        '
        Me.presTentMenu.BackColor = SystemColors.GradientInactiveCaption
        Me.presTentMenu.ImageScalingSize = New Size(20, 20)
        Me.presTentMenu.Items.AddRange(New ToolStripItem() {Me.InicioToolStripMenuItem, Me.EmpresaToolStripMenuItem, Me.PrestamosToolStripMenuItem, Me.InformesToolStripMenuItem, Me.Web, Me.EstadosToolStripMenuItem, Me.GruposToolStripMenuItem, Me.UsuarioToolStripMenuItem, Me.DatosToolStripMenuItem, Me.ImportarDatosMenuItem, Me.PresTentToolStripMenuItem, Me.AyudaToolStripMenuItem})
        Me.presTentMenu.Location = New Point(0, 0)
        Me.presTentMenu.Name = "presTentMenu"
        Me.presTentMenu.Size = New Size(1100, 43)
        Me.presTentMenu.TabIndex = 8
        Me.presTentMenu.Text = "PresTentMenu"
        '
        'InicioToolStripMenuItem
        '
        Me.InicioToolStripMenuItem.BackColor = SystemColors.GradientActiveCaption
        Me.InicioToolStripMenuItem.Image = My.Resources.Resources.towers
        Me.InicioToolStripMenuItem.Name = "InicioToolStripMenuItem"
        Me.InicioToolStripMenuItem.Size = New Size(43, 39)
        Me.InicioToolStripMenuItem.Text = "        "
        Me.InicioToolStripMenuItem.TextImageRelation = TextImageRelation.Overlay
        '
        'EmpresaToolStripMenuItem
        '
        Me.EmpresaToolStripMenuItem.BackColor = SystemColors.GradientInactiveCaption
        Me.EmpresaToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.EmpresaDatosToolStripMenuItem, Me.OficinasToolStripMenuItem, Me.ToolStripSeparator26, Me.OpcionesToolStripMenuItem, Me.FormularioDeSolicitudToolStripMenuItem, Me.MonedasToolStripMenuItem, Me.CambiosDeMonedasToolStripMenuItem, Me.ToolStripSeparator6, Me.AutorizacionesToolStripMenuItem, Me.EncargadosToolStripMenuItem, Me.ToolStripSeparator47, Me.CajasToolStripMenuItem, Me.TiposDeCobrosToolStripMenuItem, Me.TipoDeCostosToolStripMenuItem, Me.ToolStripSeparator50, Me.ComprobantesFiscalesToolStripMenuItem, Me.RegistrarOtrosIngresosToolStripMenuItem, Me.OtrosIngresosToolStripMenuItem, Me.ToolStripSeparator33, Me.FormatosDeIDsToolStripMenuItem, Me.DiasFeriadosToolStripMenuItem, Me.ToolStripSeparator40, Me.EmpleadosToolStripMenuItem, Me.CrearSolicitudToolStripMenuItem, Me.ToolStripSeparator27, Me.MensajesToolStripMenuItem, Me.DocumentosToolStripMenuItem, Me.RecibosToolStripMenuItem, Me.ToolStripSeparator29, Me.MantenimientosToolStripMenuItem, Me.AlertasSMSToolStripMenuItem, Me.ToolStripSeparator7})
        Me.EmpresaToolStripMenuItem.Image = CType(resources.GetObject("EmpresaToolStripMenuItem.Image"), Image)
        Me.EmpresaToolStripMenuItem.Name = "EmpresaToolStripMenuItem"
        Me.EmpresaToolStripMenuItem.Size = New Size(64, 39)
        Me.EmpresaToolStripMenuItem.Text = "Empresa"
        Me.EmpresaToolStripMenuItem.TextImageRelation = TextImageRelation.ImageAboveText
        '
        'EmpresaDatosToolStripMenuItem
        '
        Me.EmpresaDatosToolStripMenuItem.AccessibleDescription = "Displays frmEmpresa.  Let update empresa info."
        Me.EmpresaDatosToolStripMenuItem.Enabled = False
        Me.EmpresaDatosToolStripMenuItem.Name = "EmpresaDatosToolStripMenuItem"
        Me.EmpresaDatosToolStripMenuItem.Size = New Size(235, 22)
        Me.EmpresaDatosToolStripMenuItem.Text = "Información"
        '
        'OficinasToolStripMenuItem
        '
        Me.OficinasToolStripMenuItem.Enabled = False
        Me.OficinasToolStripMenuItem.Name = "OficinasToolStripMenuItem"
        Me.OficinasToolStripMenuItem.Size = New Size(235, 22)
        Me.OficinasToolStripMenuItem.Text = "Sucursales"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New Size(232, 6)
        '
        'OpcionesToolStripMenuItem
        '
        Me.OpcionesToolStripMenuItem.Enabled = False
        Me.OpcionesToolStripMenuItem.Name = "OpcionesToolStripMenuItem"
        Me.OpcionesToolStripMenuItem.Size = New Size(235, 22)
        Me.OpcionesToolStripMenuItem.Text = "Opciones"
        '
        'FormularioDeSolicitudToolStripMenuItem
        '
        Me.FormularioDeSolicitudToolStripMenuItem.Name = "FormularioDeSolicitudToolStripMenuItem"
        Me.FormularioDeSolicitudToolStripMenuItem.Size = New Size(235, 22)
        Me.FormularioDeSolicitudToolStripMenuItem.Text = "Formulario de Solicitud"
        '
        'MonedasToolStripMenuItem
        '
        Me.MonedasToolStripMenuItem.Enabled = False
        Me.MonedasToolStripMenuItem.Name = "MonedasToolStripMenuItem"
        Me.MonedasToolStripMenuItem.Size = New Size(235, 22)
        Me.MonedasToolStripMenuItem.Text = "Monedas"
        '
        'CambiosDeMonedasToolStripMenuItem
        '
        Me.CambiosDeMonedasToolStripMenuItem.Enabled = False
        Me.CambiosDeMonedasToolStripMenuItem.Name = "CambiosDeMonedasToolStripMenuItem"
        Me.CambiosDeMonedasToolStripMenuItem.Size = New Size(235, 22)
        Me.CambiosDeMonedasToolStripMenuItem.Text = "Cambios de Monedas"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New Size(232, 6)
        '
        'AutorizacionesToolStripMenuItem
        '
        Me.AutorizacionesToolStripMenuItem.Enabled = False
        Me.AutorizacionesToolStripMenuItem.Name = "AutorizacionesToolStripMenuItem"
        Me.AutorizacionesToolStripMenuItem.Size = New Size(235, 22)
        Me.AutorizacionesToolStripMenuItem.Text = "Autorizaciones"
        '
        'EncargadosToolStripMenuItem
        '
        Me.EncargadosToolStripMenuItem.Enabled = False
        Me.EncargadosToolStripMenuItem.Name = "EncargadosToolStripMenuItem"
        Me.EncargadosToolStripMenuItem.Size = New Size(235, 22)
        Me.EncargadosToolStripMenuItem.Text = "Encargados"
        '
        'ToolStripSeparator47
        '
        Me.ToolStripSeparator47.Name = "ToolStripSeparator47"
        Me.ToolStripSeparator47.Size = New Size(232, 6)
        '
        'CajasToolStripMenuItem
        '
        Me.CajasToolStripMenuItem.Enabled = False
        Me.CajasToolStripMenuItem.Name = "CajasToolStripMenuItem"
        Me.CajasToolStripMenuItem.Size = New Size(235, 22)
        Me.CajasToolStripMenuItem.Text = "Cajas Chicas"
        Me.CajasToolStripMenuItem.Visible = False
        '
        'TiposDeCobrosToolStripMenuItem
        '
        Me.TiposDeCobrosToolStripMenuItem.Name = "TiposDeCobrosToolStripMenuItem"
        Me.TiposDeCobrosToolStripMenuItem.Size = New Size(235, 22)
        Me.TiposDeCobrosToolStripMenuItem.Text = "Tipos De Cobros/Desembolsos"
        '
        'TipoDeCostosToolStripMenuItem
        '
        Me.TipoDeCostosToolStripMenuItem.Enabled = False
        Me.TipoDeCostosToolStripMenuItem.Name = "TipoDeCostosToolStripMenuItem"
        Me.TipoDeCostosToolStripMenuItem.Size = New Size(235, 22)
        Me.TipoDeCostosToolStripMenuItem.Text = "Tipo De Cargos"
        '
        'ToolStripSeparator50
        '
        Me.ToolStripSeparator50.Name = "ToolStripSeparator50"
        Me.ToolStripSeparator50.Size = New Size(232, 6)
        '
        'ComprobantesFiscalesToolStripMenuItem
        '
        Me.ComprobantesFiscalesToolStripMenuItem.Enabled = False
        Me.ComprobantesFiscalesToolStripMenuItem.Name = "ComprobantesFiscalesToolStripMenuItem"
        Me.ComprobantesFiscalesToolStripMenuItem.Size = New Size(235, 22)
        Me.ComprobantesFiscalesToolStripMenuItem.Text = "Facturas Fiscales"
        '
        'RegistrarOtrosIngresosToolStripMenuItem
        '
        Me.RegistrarOtrosIngresosToolStripMenuItem.Enabled = False
        Me.RegistrarOtrosIngresosToolStripMenuItem.Name = "RegistrarOtrosIngresosToolStripMenuItem"
        Me.RegistrarOtrosIngresosToolStripMenuItem.Size = New Size(235, 22)
        Me.RegistrarOtrosIngresosToolStripMenuItem.Text = "Registrar Otros Ingresos"
        '
        'OtrosIngresosToolStripMenuItem
        '
        Me.OtrosIngresosToolStripMenuItem.Name = "OtrosIngresosToolStripMenuItem"
        Me.OtrosIngresosToolStripMenuItem.Size = New Size(235, 22)
        Me.OtrosIngresosToolStripMenuItem.Text = "Otros Ingresos"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        Me.ToolStripSeparator33.Size = New Size(232, 6)
        '
        'FormatosDeIDsToolStripMenuItem
        '
        Me.FormatosDeIDsToolStripMenuItem.Enabled = False
        Me.FormatosDeIDsToolStripMenuItem.Name = "FormatosDeIDsToolStripMenuItem"
        Me.FormatosDeIDsToolStripMenuItem.Size = New Size(235, 22)
        Me.FormatosDeIDsToolStripMenuItem.Text = "Formatos de IDs"
        '
        'DiasFeriadosToolStripMenuItem
        '
        Me.DiasFeriadosToolStripMenuItem.Enabled = False
        Me.DiasFeriadosToolStripMenuItem.Name = "DiasFeriadosToolStripMenuItem"
        Me.DiasFeriadosToolStripMenuItem.Size = New Size(235, 22)
        Me.DiasFeriadosToolStripMenuItem.Text = "Dias Festivos"
        '
        'ToolStripSeparator40
        '
        Me.ToolStripSeparator40.Name = "ToolStripSeparator40"
        Me.ToolStripSeparator40.Size = New Size(232, 6)
        '
        'EmpleadosToolStripMenuItem
        '
        Me.EmpleadosToolStripMenuItem.Name = "EmpleadosToolStripMenuItem"
        Me.EmpleadosToolStripMenuItem.Size = New Size(235, 22)
        Me.EmpleadosToolStripMenuItem.Text = "Empleados"
        Me.EmpleadosToolStripMenuItem.Visible = False
        '
        'CrearSolicitudToolStripMenuItem
        '
        Me.CrearSolicitudToolStripMenuItem.Name = "CrearSolicitudToolStripMenuItem"
        Me.CrearSolicitudToolStripMenuItem.Size = New Size(235, 22)
        Me.CrearSolicitudToolStripMenuItem.Text = "Crear Solicitud"
        Me.CrearSolicitudToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New Size(232, 6)
        Me.ToolStripSeparator27.Visible = False
        '
        'MensajesToolStripMenuItem
        '
        Me.MensajesToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.TextosDeSMSToolStripMenuItem, Me.TextosDeEmailToolStripMenuItem, Me.TextosDeVozToolStripMenuItem})
        Me.MensajesToolStripMenuItem.Name = "MensajesToolStripMenuItem"
        Me.MensajesToolStripMenuItem.Size = New Size(235, 22)
        Me.MensajesToolStripMenuItem.Text = "Mensajes"
        Me.MensajesToolStripMenuItem.Visible = False
        '
        'TextosDeSMSToolStripMenuItem
        '
        Me.TextosDeSMSToolStripMenuItem.Name = "TextosDeSMSToolStripMenuItem"
        Me.TextosDeSMSToolStripMenuItem.Size = New Size(156, 22)
        Me.TextosDeSMSToolStripMenuItem.Text = "Textos De SMS"
        Me.TextosDeSMSToolStripMenuItem.Visible = False
        '
        'TextosDeEmailToolStripMenuItem
        '
        Me.TextosDeEmailToolStripMenuItem.Name = "TextosDeEmailToolStripMenuItem"
        Me.TextosDeEmailToolStripMenuItem.Size = New Size(156, 22)
        Me.TextosDeEmailToolStripMenuItem.Text = "Textos De Email"
        Me.TextosDeEmailToolStripMenuItem.Visible = False
        '
        'TextosDeVozToolStripMenuItem
        '
        Me.TextosDeVozToolStripMenuItem.Name = "TextosDeVozToolStripMenuItem"
        Me.TextosDeVozToolStripMenuItem.Size = New Size(156, 22)
        Me.TextosDeVozToolStripMenuItem.Text = "Textos de Voz"
        Me.TextosDeVozToolStripMenuItem.Visible = False
        '
        'DocumentosToolStripMenuItem
        '
        Me.DocumentosToolStripMenuItem.Enabled = False
        Me.DocumentosToolStripMenuItem.Name = "DocumentosToolStripMenuItem"
        Me.DocumentosToolStripMenuItem.Size = New Size(235, 22)
        Me.DocumentosToolStripMenuItem.Text = "Documentos"
        '
        'RecibosToolStripMenuItem
        '
        Me.RecibosToolStripMenuItem.Enabled = False
        Me.RecibosToolStripMenuItem.Name = "RecibosToolStripMenuItem"
        Me.RecibosToolStripMenuItem.Size = New Size(235, 22)
        Me.RecibosToolStripMenuItem.Text = "Recibos"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New Size(232, 6)
        '
        'MantenimientosToolStripMenuItem
        '
        Me.MantenimientosToolStripMenuItem.Enabled = False
        Me.MantenimientosToolStripMenuItem.Name = "MantenimientosToolStripMenuItem"
        Me.MantenimientosToolStripMenuItem.Size = New Size(235, 22)
        Me.MantenimientosToolStripMenuItem.Text = "Mantenimientos"
        '
        'AlertasSMSToolStripMenuItem
        '
        Me.AlertasSMSToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.PromocionesToolStripMenuItem, Me.ProgramarSMSToolStripMenuItem, Me.ProcesarSMSToolStripMenuItem, Me.EstadoDeUsoSMSToolStripMenuItem})
        Me.AlertasSMSToolStripMenuItem.Enabled = False
        Me.AlertasSMSToolStripMenuItem.Name = "AlertasSMSToolStripMenuItem"
        Me.AlertasSMSToolStripMenuItem.Size = New Size(235, 22)
        Me.AlertasSMSToolStripMenuItem.Text = "Alertas SMS"
        '
        'PromocionesToolStripMenuItem
        '
        Me.PromocionesToolStripMenuItem.Name = "PromocionesToolStripMenuItem"
        Me.PromocionesToolStripMenuItem.Size = New Size(175, 22)
        Me.PromocionesToolStripMenuItem.Text = "Envios Manuales"
        '
        'ProgramarSMSToolStripMenuItem
        '
        Me.ProgramarSMSToolStripMenuItem.Name = "ProgramarSMSToolStripMenuItem"
        Me.ProgramarSMSToolStripMenuItem.Size = New Size(175, 22)
        Me.ProgramarSMSToolStripMenuItem.Text = "Programar SMS"
        '
        'ProcesarSMSToolStripMenuItem
        '
        Me.ProcesarSMSToolStripMenuItem.Name = "ProcesarSMSToolStripMenuItem"
        Me.ProcesarSMSToolStripMenuItem.Size = New Size(175, 22)
        Me.ProcesarSMSToolStripMenuItem.Text = "Procesar SMS"
        '
        'EstadoDeUsoSMSToolStripMenuItem
        '
        Me.EstadoDeUsoSMSToolStripMenuItem.Name = "EstadoDeUsoSMSToolStripMenuItem"
        Me.EstadoDeUsoSMSToolStripMenuItem.Size = New Size(175, 22)
        Me.EstadoDeUsoSMSToolStripMenuItem.Text = "Estado De Uso SMS"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New Size(232, 6)
        '
        'PrestamosToolStripMenuItem
        '
        Me.PrestamosToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.PréstamoToolStripMenuItem, Me.ManejarSolicitudesToolStripMenuItem, Me.ToolStripSeparator44, Me.CalcularPréstamosToolStripMenuItem, Me.AgregarPréstamoToolStripMenuItem, Me.IngresarPagoToolStripMenuItem, Me.ToolStripSeparator51, Me.ManejarCréditosToolStripMenuItem, Me.ManejarPréstamoToolStripMenuItem, Me.ToolStripSeparator16, Me.ImplementarMorasToolStripMenuItem, Me.TipoDePréstamosToolStripMenuItem, Me.ModoDeGestiónToolStripMenuItem, Me.ToolStripSeparator5, Me.ReasignarRepToolStripMenuItem, Me.ReasignarSuperiorToolStripMenuItem, Me.RecalcularMorasToolStripMenuItem})
        Me.PrestamosToolStripMenuItem.Image = My.Resources.Resources.NOTE16
        Me.PrestamosToolStripMenuItem.Name = "PrestamosToolStripMenuItem"
        Me.PrestamosToolStripMenuItem.Size = New Size(74, 39)
        Me.PrestamosToolStripMenuItem.Text = "Préstamos"
        Me.PrestamosToolStripMenuItem.TextImageRelation = TextImageRelation.ImageAboveText
        '
        'PréstamoToolStripMenuItem
        '
        Me.PréstamoToolStripMenuItem.Enabled = False
        Me.PréstamoToolStripMenuItem.Name = "PréstamoToolStripMenuItem"
        Me.PréstamoToolStripMenuItem.Size = New Size(246, 22)
        Me.PréstamoToolStripMenuItem.Text = "Someter Solicitud de Préstamo"
        '
        'ManejarSolicitudesToolStripMenuItem
        '
        Me.ManejarSolicitudesToolStripMenuItem.Enabled = False
        Me.ManejarSolicitudesToolStripMenuItem.Name = "ManejarSolicitudesToolStripMenuItem"
        Me.ManejarSolicitudesToolStripMenuItem.Size = New Size(246, 22)
        Me.ManejarSolicitudesToolStripMenuItem.Text = "Manejar Solicitudes de Préstamo"
        '
        'ToolStripSeparator44
        '
        Me.ToolStripSeparator44.Name = "ToolStripSeparator44"
        Me.ToolStripSeparator44.Size = New Size(243, 6)
        '
        'CalcularPréstamosToolStripMenuItem
        '
        Me.CalcularPréstamosToolStripMenuItem.Name = "CalcularPréstamosToolStripMenuItem"
        Me.CalcularPréstamosToolStripMenuItem.Size = New Size(246, 22)
        Me.CalcularPréstamosToolStripMenuItem.Text = "Calcular Préstamo"
        '
        'AgregarPréstamoToolStripMenuItem
        '
        Me.AgregarPréstamoToolStripMenuItem.Enabled = False
        Me.AgregarPréstamoToolStripMenuItem.Name = "AgregarPréstamoToolStripMenuItem"
        Me.AgregarPréstamoToolStripMenuItem.Size = New Size(246, 22)
        Me.AgregarPréstamoToolStripMenuItem.Text = "Agregar Préstamo"
        '
        'IngresarPagoToolStripMenuItem
        '
        Me.IngresarPagoToolStripMenuItem.Enabled = False
        Me.IngresarPagoToolStripMenuItem.Name = "IngresarPagoToolStripMenuItem"
        Me.IngresarPagoToolStripMenuItem.Size = New Size(246, 22)
        Me.IngresarPagoToolStripMenuItem.Text = "Ingresar Pago"
        '
        'ToolStripSeparator51
        '
        Me.ToolStripSeparator51.Name = "ToolStripSeparator51"
        Me.ToolStripSeparator51.Size = New Size(243, 6)
        '
        'ManejarCréditosToolStripMenuItem
        '
        Me.ManejarCréditosToolStripMenuItem.Enabled = False
        Me.ManejarCréditosToolStripMenuItem.Name = "ManejarCréditosToolStripMenuItem"
        Me.ManejarCréditosToolStripMenuItem.Size = New Size(246, 22)
        Me.ManejarCréditosToolStripMenuItem.Text = "Límite de Créditos"
        '
        'ManejarPréstamoToolStripMenuItem
        '
        Me.ManejarPréstamoToolStripMenuItem.Name = "ManejarPréstamoToolStripMenuItem"
        Me.ManejarPréstamoToolStripMenuItem.Size = New Size(246, 22)
        Me.ManejarPréstamoToolStripMenuItem.Text = "Manejar Préstamo"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New Size(243, 6)
        '
        'ImplementarMorasToolStripMenuItem
        '
        Me.ImplementarMorasToolStripMenuItem.Name = "ImplementarMorasToolStripMenuItem"
        Me.ImplementarMorasToolStripMenuItem.Size = New Size(246, 22)
        Me.ImplementarMorasToolStripMenuItem.Text = "Implementar Moras"
        Me.ImplementarMorasToolStripMenuItem.Visible = False
        '
        'TipoDePréstamosToolStripMenuItem
        '
        Me.TipoDePréstamosToolStripMenuItem.Name = "TipoDePréstamosToolStripMenuItem"
        Me.TipoDePréstamosToolStripMenuItem.Size = New Size(246, 22)
        Me.TipoDePréstamosToolStripMenuItem.Text = "Tipo De Préstamos"
        '
        'ModoDeGestiónToolStripMenuItem
        '
        Me.ModoDeGestiónToolStripMenuItem.Enabled = False
        Me.ModoDeGestiónToolStripMenuItem.Name = "ModoDeGestiónToolStripMenuItem"
        Me.ModoDeGestiónToolStripMenuItem.Size = New Size(246, 22)
        Me.ModoDeGestiónToolStripMenuItem.Text = "Modo De Gestión"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New Size(243, 6)
        '
        'ReasignarRepToolStripMenuItem
        '
        Me.ReasignarRepToolStripMenuItem.Enabled = False
        Me.ReasignarRepToolStripMenuItem.Name = "ReasignarRepToolStripMenuItem"
        Me.ReasignarRepToolStripMenuItem.Size = New Size(246, 22)
        Me.ReasignarRepToolStripMenuItem.Text = "Reasignar Préstamo entre Rep"
        '
        'ReasignarSuperiorToolStripMenuItem
        '
        Me.ReasignarSuperiorToolStripMenuItem.Enabled = False
        Me.ReasignarSuperiorToolStripMenuItem.Name = "ReasignarSuperiorToolStripMenuItem"
        Me.ReasignarSuperiorToolStripMenuItem.Size = New Size(246, 22)
        Me.ReasignarSuperiorToolStripMenuItem.Text = "Reasignar Préstamo Encargados"
        '
        'RecalcularMorasToolStripMenuItem
        '
        Me.RecalcularMorasToolStripMenuItem.Name = "RecalcularMorasToolStripMenuItem"
        Me.RecalcularMorasToolStripMenuItem.Size = New Size(246, 22)
        Me.RecalcularMorasToolStripMenuItem.Text = "Recalcular Moras"
        '
        'InformesToolStripMenuItem
        '
        Me.InformesToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.SeguimientosPorWhatsAppToolStripMenuItem, Me.SeguimeintosPorWhatsAppEnToolStripMenuItem, Me.InformeParaCobrosToolStripMenuItem, Me.InformeDeCobroDeGrupoToolStripMenuItem, Me.ToolStripSeparator9, Me.InformeParaCobrosHastaToolStripMenuItem, Me.CobrableEnCarteraToolStripMenuItem, Me.InformeDeCobroHastaPorSucursalToolStripMenuItem, Me.ToolStripSeparator14, Me.InformesNóminasHastaToolStripMenuItem, Me.NóminasPorCarterasToolStripMenuItem, Me.ToolStripSeparator58, Me.InformeDeCuotasVencidasToolStripMenuItem, Me.SegumientosPendientesToolStripMenuItem, Me.SeguimientosDeGrupoToolStripMenuItem, Me.ToolStripSeparator30, Me.ListaDeClientesToolStripMenuItem, Me.ToolStripSeparator15, Me.TotalAtrasadosToolStripMenuItem, Me.MontoPorCobrarToolStripMenuItem, Me.InfoDeCobrosGeneralToolStripMenuItem, Me.ToolStripSeparator1, Me.CuadrarCajeroToolStripMenuItem, Me.InformeDeCobrosPotencialesToolStripMenuItem, Me.InformeDeCobrosDetalladosToolStripMenuItem})
        Me.InformesToolStripMenuItem.Enabled = False
        Me.InformesToolStripMenuItem.Image = CType(resources.GetObject("InformesToolStripMenuItem.Image"), Image)
        Me.InformesToolStripMenuItem.Name = "InformesToolStripMenuItem"
        Me.InformesToolStripMenuItem.Size = New Size(66, 39)
        Me.InformesToolStripMenuItem.Text = "Informes"
        Me.InformesToolStripMenuItem.TextImageRelation = TextImageRelation.ImageAboveText
        '
        'SeguimientosPorWhatsAppToolStripMenuItem
        '
        Me.SeguimientosPorWhatsAppToolStripMenuItem.Name = "SeguimientosPorWhatsAppToolStripMenuItem"
        Me.SeguimientosPorWhatsAppToolStripMenuItem.Size = New Size(269, 22)
        Me.SeguimientosPorWhatsAppToolStripMenuItem.Text = "Seguimientos Por WhatsApp"
        '
        'SeguimeintosPorWhatsAppEnToolStripMenuItem
        '
        Me.SeguimeintosPorWhatsAppEnToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.SegWhatsAppToolStripComboBox})
        Me.SeguimeintosPorWhatsAppEnToolStripMenuItem.Name = "SeguimeintosPorWhatsAppEnToolStripMenuItem"
        Me.SeguimeintosPorWhatsAppEnToolStripMenuItem.Size = New Size(269, 22)
        Me.SeguimeintosPorWhatsAppEnToolStripMenuItem.Text = "Seguimientos Por WhatsApp en"
        '
        'SegWhatsAppToolStripComboBox
        '
        Me.SegWhatsAppToolStripComboBox.Name = "SegWhatsAppToolStripComboBox"
        Me.SegWhatsAppToolStripComboBox.Size = New Size(200, 23)
        '
        'InformeParaCobrosToolStripMenuItem
        '
        Me.InformeParaCobrosToolStripMenuItem.Name = "InformeParaCobrosToolStripMenuItem"
        Me.InformeParaCobrosToolStripMenuItem.Size = New Size(269, 22)
        Me.InformeParaCobrosToolStripMenuItem.Text = "Informe para Cobros Vencidos"
        '
        'InformeDeCobroDeGrupoToolStripMenuItem
        '
        Me.InformeDeCobroDeGrupoToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.infoCobrosComboBox})
        Me.InformeDeCobroDeGrupoToolStripMenuItem.Name = "InformeDeCobroDeGrupoToolStripMenuItem"
        Me.InformeDeCobroDeGrupoToolStripMenuItem.Size = New Size(269, 22)
        Me.InformeDeCobroDeGrupoToolStripMenuItem.Text = "Informe de Cobro en Cartera"
        '
        'infoCobrosComboBox
        '
        Me.infoCobrosComboBox.Name = "infoCobrosComboBox"
        Me.infoCobrosComboBox.Size = New Size(200, 23)
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New Size(266, 6)
        '
        'InformeParaCobrosHastaToolStripMenuItem
        '
        Me.InformeParaCobrosHastaToolStripMenuItem.Name = "InformeParaCobrosHastaToolStripMenuItem"
        Me.InformeParaCobrosHastaToolStripMenuItem.Size = New Size(269, 22)
        Me.InformeParaCobrosHastaToolStripMenuItem.Text = "Informe para Cobros Hasta"
        '
        'CobrableEnCarteraToolStripMenuItem
        '
        Me.CobrableEnCarteraToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.infoCobrosHastaComboBox})
        Me.CobrableEnCarteraToolStripMenuItem.Name = "CobrableEnCarteraToolStripMenuItem"
        Me.CobrableEnCarteraToolStripMenuItem.Size = New Size(269, 22)
        Me.CobrableEnCarteraToolStripMenuItem.Text = "Cobrable en Cartera"
        '
        'infoCobrosHastaComboBox
        '
        Me.infoCobrosHastaComboBox.Name = "infoCobrosHastaComboBox"
        Me.infoCobrosHastaComboBox.Size = New Size(200, 23)
        '
        'InformeDeCobroHastaPorSucursalToolStripMenuItem
        '
        Me.InformeDeCobroHastaPorSucursalToolStripMenuItem.Name = "InformeDeCobroHastaPorSucursalToolStripMenuItem"
        Me.InformeDeCobroHastaPorSucursalToolStripMenuItem.Size = New Size(269, 22)
        Me.InformeDeCobroHastaPorSucursalToolStripMenuItem.Text = "Informe de Cobro Hasta Por Sucursal"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New Size(266, 6)
        '
        'InformesNóminasHastaToolStripMenuItem
        '
        Me.InformesNóminasHastaToolStripMenuItem.Name = "InformesNóminasHastaToolStripMenuItem"
        Me.InformesNóminasHastaToolStripMenuItem.Size = New Size(269, 22)
        Me.InformesNóminasHastaToolStripMenuItem.Text = "Informes Nóminas Hasta"
        '
        'NóminasPorCarterasToolStripMenuItem
        '
        Me.NóminasPorCarterasToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.nominasCarterasComboBox})
        Me.NóminasPorCarterasToolStripMenuItem.Name = "NóminasPorCarterasToolStripMenuItem"
        Me.NóminasPorCarterasToolStripMenuItem.Size = New Size(269, 22)
        Me.NóminasPorCarterasToolStripMenuItem.Text = "Nóminas Por Carteras"
        '
        'nominasCarterasComboBox
        '
        Me.nominasCarterasComboBox.Name = "nominasCarterasComboBox"
        Me.nominasCarterasComboBox.Size = New Size(200, 23)
        '
        'ToolStripSeparator58
        '
        Me.ToolStripSeparator58.Name = "ToolStripSeparator58"
        Me.ToolStripSeparator58.Size = New Size(266, 6)
        '
        'InformeDeCuotasVencidasToolStripMenuItem
        '
        Me.InformeDeCuotasVencidasToolStripMenuItem.Name = "InformeDeCuotasVencidasToolStripMenuItem"
        Me.InformeDeCuotasVencidasToolStripMenuItem.Size = New Size(269, 22)
        Me.InformeDeCuotasVencidasToolStripMenuItem.Text = "Informe De Cuotas Vencidas"
        '
        'SegumientosPendientesToolStripMenuItem
        '
        Me.SegumientosPendientesToolStripMenuItem.Name = "SegumientosPendientesToolStripMenuItem"
        Me.SegumientosPendientesToolStripMenuItem.Size = New Size(269, 22)
        Me.SegumientosPendientesToolStripMenuItem.Text = "Seguimientos Pendientes"
        '
        'SeguimientosDeGrupoToolStripMenuItem
        '
        Me.SeguimientosDeGrupoToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.SegDeCarterasComboBox})
        Me.SeguimientosDeGrupoToolStripMenuItem.Name = "SeguimientosDeGrupoToolStripMenuItem"
        Me.SeguimientosDeGrupoToolStripMenuItem.Size = New Size(269, 22)
        Me.SeguimientosDeGrupoToolStripMenuItem.Text = "Seguimientos en Cartera"
        '
        'SegDeCarterasComboBox
        '
        Me.SegDeCarterasComboBox.Name = "SegDeCarterasComboBox"
        Me.SegDeCarterasComboBox.Size = New Size(200, 23)
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New Size(266, 6)
        '
        'ListaDeClientesToolStripMenuItem
        '
        Me.ListaDeClientesToolStripMenuItem.Name = "ListaDeClientesToolStripMenuItem"
        Me.ListaDeClientesToolStripMenuItem.Size = New Size(269, 22)
        Me.ListaDeClientesToolStripMenuItem.Text = "Lista De Clientes"
        Me.ListaDeClientesToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New Size(266, 6)
        Me.ToolStripSeparator15.Visible = False
        '
        'TotalAtrasadosToolStripMenuItem
        '
        Me.TotalAtrasadosToolStripMenuItem.Enabled = False
        Me.TotalAtrasadosToolStripMenuItem.Name = "TotalAtrasadosToolStripMenuItem"
        Me.TotalAtrasadosToolStripMenuItem.Size = New Size(269, 22)
        Me.TotalAtrasadosToolStripMenuItem.Text = "Total Atrasados"
        Me.TotalAtrasadosToolStripMenuItem.Visible = False
        '
        'MontoPorCobrarToolStripMenuItem
        '
        Me.MontoPorCobrarToolStripMenuItem.Enabled = False
        Me.MontoPorCobrarToolStripMenuItem.Name = "MontoPorCobrarToolStripMenuItem"
        Me.MontoPorCobrarToolStripMenuItem.Size = New Size(269, 22)
        Me.MontoPorCobrarToolStripMenuItem.Text = "Monto por Cobrar"
        Me.MontoPorCobrarToolStripMenuItem.Visible = False
        '
        'InfoDeCobrosGeneralToolStripMenuItem
        '
        Me.InfoDeCobrosGeneralToolStripMenuItem.Enabled = False
        Me.InfoDeCobrosGeneralToolStripMenuItem.Name = "InfoDeCobrosGeneralToolStripMenuItem"
        Me.InfoDeCobrosGeneralToolStripMenuItem.Size = New Size(269, 22)
        Me.InfoDeCobrosGeneralToolStripMenuItem.Text = "Info de Cobros General"
        Me.InfoDeCobrosGeneralToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New Size(266, 6)
        Me.ToolStripSeparator1.Visible = False
        '
        'CuadrarCajeroToolStripMenuItem
        '
        Me.CuadrarCajeroToolStripMenuItem.Enabled = False
        Me.CuadrarCajeroToolStripMenuItem.Name = "CuadrarCajeroToolStripMenuItem"
        Me.CuadrarCajeroToolStripMenuItem.Size = New Size(269, 22)
        Me.CuadrarCajeroToolStripMenuItem.Text = "Cuadrar Cajero"
        Me.CuadrarCajeroToolStripMenuItem.Visible = False
        '
        'InformeDeCobrosPotencialesToolStripMenuItem
        '
        Me.InformeDeCobrosPotencialesToolStripMenuItem.Name = "InformeDeCobrosPotencialesToolStripMenuItem"
        Me.InformeDeCobrosPotencialesToolStripMenuItem.Size = New Size(269, 22)
        Me.InformeDeCobrosPotencialesToolStripMenuItem.Text = "Informe de Cobros Potenciales"
        '
        'InformeDeCobrosDetalladosToolStripMenuItem
        '
        Me.InformeDeCobrosDetalladosToolStripMenuItem.Name = "InformeDeCobrosDetalladosToolStripMenuItem"
        Me.InformeDeCobrosDetalladosToolStripMenuItem.Size = New Size(269, 22)
        Me.InformeDeCobrosDetalladosToolStripMenuItem.Text = "Informe de Cobros Detallados"
        '
        'Web
        '
        Me.Web.DropDownItems.AddRange(New ToolStripItem() {Me.VisitarWebToolStripMenuItem, Me.EnviarPorEmailToolStripMenuItem, Me.ToolStripSeparator39, Me.CrearWebToolStripMenuItem, Me.BorrarWebToolStripMenuItem, Me.ToolStripSeparator36, Me.CargarSolicitudesToolStripMenuItem, Me.WebDemoToolStripMenuItem, Me.LocalizarClienteToolStripMenuItem, Me.CambiarWebToolStripMenuItem})
        Me.Web.Image = My.Resources.Resources.Network
        Me.Web.Name = "Web"
        Me.Web.Size = New Size(43, 39)
        Me.Web.Text = "Web"
        Me.Web.TextImageRelation = TextImageRelation.ImageAboveText
        '
        'VisitarWebToolStripMenuItem
        '
        Me.VisitarWebToolStripMenuItem.Name = "VisitarWebToolStripMenuItem"
        Me.VisitarWebToolStripMenuItem.Size = New Size(205, 22)
        Me.VisitarWebToolStripMenuItem.Text = "Visitar Página de Internet"
        '
        'EnviarPorEmailToolStripMenuItem
        '
        Me.EnviarPorEmailToolStripMenuItem.Name = "EnviarPorEmailToolStripMenuItem"
        Me.EnviarPorEmailToolStripMenuItem.Size = New Size(205, 22)
        Me.EnviarPorEmailToolStripMenuItem.Text = "Enviar Enlace por Email"
        '
        'ToolStripSeparator39
        '
        Me.ToolStripSeparator39.Name = "ToolStripSeparator39"
        Me.ToolStripSeparator39.Size = New Size(202, 6)
        '
        'CrearWebToolStripMenuItem
        '
        Me.CrearWebToolStripMenuItem.Enabled = False
        Me.CrearWebToolStripMenuItem.Name = "CrearWebToolStripMenuItem"
        Me.CrearWebToolStripMenuItem.Size = New Size(205, 22)
        Me.CrearWebToolStripMenuItem.Text = "Crear Página de Internet"
        '
        'BorrarWebToolStripMenuItem
        '
        Me.BorrarWebToolStripMenuItem.Enabled = False
        Me.BorrarWebToolStripMenuItem.Name = "BorrarWebToolStripMenuItem"
        Me.BorrarWebToolStripMenuItem.Size = New Size(205, 22)
        Me.BorrarWebToolStripMenuItem.Text = "Borrar Página de Internet"
        '
        'ToolStripSeparator36
        '
        Me.ToolStripSeparator36.Name = "ToolStripSeparator36"
        Me.ToolStripSeparator36.Size = New Size(202, 6)
        '
        'CargarSolicitudesToolStripMenuItem
        '
        Me.CargarSolicitudesToolStripMenuItem.Enabled = False
        Me.CargarSolicitudesToolStripMenuItem.Name = "CargarSolicitudesToolStripMenuItem"
        Me.CargarSolicitudesToolStripMenuItem.Size = New Size(205, 22)
        Me.CargarSolicitudesToolStripMenuItem.Text = "Cargar Solicitudes"
        '
        'WebDemoToolStripMenuItem
        '
        Me.WebDemoToolStripMenuItem.Name = "WebDemoToolStripMenuItem"
        Me.WebDemoToolStripMenuItem.Size = New Size(205, 22)
        Me.WebDemoToolStripMenuItem.Text = "Página de Internet Demo"
        '
        'LocalizarClienteToolStripMenuItem
        '
        Me.LocalizarClienteToolStripMenuItem.Enabled = False
        Me.LocalizarClienteToolStripMenuItem.Name = "LocalizarClienteToolStripMenuItem"
        Me.LocalizarClienteToolStripMenuItem.Size = New Size(205, 22)
        Me.LocalizarClienteToolStripMenuItem.Text = "Localizar Cliente"
        Me.LocalizarClienteToolStripMenuItem.Visible = False
        '
        'CambiarWebToolStripMenuItem
        '
        Me.CambiarWebToolStripMenuItem.Name = "CambiarWebToolStripMenuItem"
        Me.CambiarWebToolStripMenuItem.Size = New Size(205, 22)
        Me.CambiarWebToolStripMenuItem.Text = "Cambiar Web"
        '
        'EstadosToolStripMenuItem
        '
        Me.EstadosToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.IngresosCobradosToolStripMenuItem, Me.PagosCobrablesToolStripMenuItem, Me.ToolStripSeparator48, Me.CobrosDeOficinaToolStripMenuItem, Me.CobradosPorEmpleadoToolStripMenuItem, Me.IngresosGeneralesToolStripMenuItem, Me.ToolStripSeparator3, Me.PrestamosPorMesToolStripMenuItem, Me.PrestamosSaldadosToolStripMenuItem, Me.ToolStripSeparator4, Me.DesgloseDePréstamosToolStripMenuItem, Me.DesgloseDeCobrosToolStripMenuItem, Me.DesglosesExcelToolStripMenuItem, Me.DesgloseCambioDeMonedaToolStripMenuItem, Me.ToolStripSeparator53, Me.ContabilidadToolStripMenuItem, Me.ToolStripSeparator54, Me.DesgloseDeCostosYGastosToolStripMenuItem, Me.reportarDataCredito, Me.HistorialDeCréditosCortoToolStripMenuItem, Me.ToolStripSeparator68, Me.EstadoDeEmpleadosToolStripMenuItem, Me.GarantíasToolStripMenuItem, Me.ReportesFiscalesToolStripMenuItem, Me.IndicesToolStripMenuItem, Me.EstadisticasToolStripMenuItem})
        Me.EstadosToolStripMenuItem.Enabled = False
        Me.EstadosToolStripMenuItem.Image = My.Resources.Resources.GRAPH11
        Me.EstadosToolStripMenuItem.Name = "EstadosToolStripMenuItem"
        Me.EstadosToolStripMenuItem.Size = New Size(65, 39)
        Me.EstadosToolStripMenuItem.Text = "Reportes"
        Me.EstadosToolStripMenuItem.TextImageRelation = TextImageRelation.ImageAboveText
        '
        'IngresosCobradosToolStripMenuItem
        '
        Me.IngresosCobradosToolStripMenuItem.Name = "IngresosCobradosToolStripMenuItem"
        Me.IngresosCobradosToolStripMenuItem.Size = New Size(251, 22)
        Me.IngresosCobradosToolStripMenuItem.Text = "Relación de Cobrados"
        '
        'PagosCobrablesToolStripMenuItem
        '
        Me.PagosCobrablesToolStripMenuItem.Name = "PagosCobrablesToolStripMenuItem"
        Me.PagosCobrablesToolStripMenuItem.Size = New Size(251, 22)
        Me.PagosCobrablesToolStripMenuItem.Text = "Pagos Cobrables"
        '
        'ToolStripSeparator48
        '
        Me.ToolStripSeparator48.Name = "ToolStripSeparator48"
        Me.ToolStripSeparator48.Size = New Size(248, 6)
        '
        'CobrosDeOficinaToolStripMenuItem
        '
        Me.CobrosDeOficinaToolStripMenuItem.Name = "CobrosDeOficinaToolStripMenuItem"
        Me.CobrosDeOficinaToolStripMenuItem.Size = New Size(251, 22)
        Me.CobrosDeOficinaToolStripMenuItem.Text = "Cobros por Sucursal"
        '
        'CobradosPorEmpleadoToolStripMenuItem
        '
        Me.CobradosPorEmpleadoToolStripMenuItem.Name = "CobradosPorEmpleadoToolStripMenuItem"
        Me.CobradosPorEmpleadoToolStripMenuItem.Size = New Size(251, 22)
        Me.CobradosPorEmpleadoToolStripMenuItem.Text = "Cobrados Por Empleado"
        '
        'IngresosGeneralesToolStripMenuItem
        '
        Me.IngresosGeneralesToolStripMenuItem.Name = "IngresosGeneralesToolStripMenuItem"
        Me.IngresosGeneralesToolStripMenuItem.Size = New Size(251, 22)
        Me.IngresosGeneralesToolStripMenuItem.Text = "Relación de Ingresos"
        Me.IngresosGeneralesToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New Size(248, 6)
        '
        'PrestamosPorMesToolStripMenuItem
        '
        Me.PrestamosPorMesToolStripMenuItem.Name = "PrestamosPorMesToolStripMenuItem"
        Me.PrestamosPorMesToolStripMenuItem.Size = New Size(251, 22)
        Me.PrestamosPorMesToolStripMenuItem.Text = "Préstamos Gestionados"
        '
        'PrestamosSaldadosToolStripMenuItem
        '
        Me.PrestamosSaldadosToolStripMenuItem.Name = "PrestamosSaldadosToolStripMenuItem"
        Me.PrestamosSaldadosToolStripMenuItem.Size = New Size(251, 22)
        Me.PrestamosSaldadosToolStripMenuItem.Text = "Préstamos Saldados (Cancelados)"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New Size(248, 6)
        '
        'DesgloseDePréstamosToolStripMenuItem
        '
        Me.DesgloseDePréstamosToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.GestionadosToolStripMenuItem, Me.ActivosToolStripMenuItem, Me.PorSucursalesToolStripMenuItem, Me.PorEncargadoToolStripMenuItem, Me.ToolStripSeparator49, Me.GeneralesToolStripMenuItem, Me.SucusalesToolStripMenuItem, Me.EncargadoToolStripMenuItem, Me.ToolStripSeparator41, Me.SaldadosToolStripMenuItem, Me.GeneralesToolStripMenuItem1, Me.SucursalesToolStripMenuItem, Me.EncargadoToolStripMenuItem1, Me.ToolStripSeparator43, Me.TodosToolStripMenuItem, Me.GeneralesToolStripMenuItem2, Me.SucursalesToolStripMenuItem1, Me.EncargadoToolStripMenuItem2, Me.ToolStripSeparator45, Me.PréstamosAlCorteToolStripMenuItem, Me.SaldosCorrientesToolStripMenuItem})
        Me.DesgloseDePréstamosToolStripMenuItem.Name = "DesgloseDePréstamosToolStripMenuItem"
        Me.DesgloseDePréstamosToolStripMenuItem.Size = New Size(251, 22)
        Me.DesgloseDePréstamosToolStripMenuItem.Text = "Desglose de Préstamos"
        '
        'GestionadosToolStripMenuItem
        '
        Me.GestionadosToolStripMenuItem.BackColor = SystemColors.GradientActiveCaption
        Me.GestionadosToolStripMenuItem.Enabled = False
        Me.GestionadosToolStripMenuItem.Font = New Font("Segoe UI", 9.0!, FontStyle.Bold)
        Me.GestionadosToolStripMenuItem.Name = "GestionadosToolStripMenuItem"
        Me.GestionadosToolStripMenuItem.Size = New Size(186, 22)
        Me.GestionadosToolStripMenuItem.Text = "Gestionados Activos"
        '
        'ActivosToolStripMenuItem
        '
        Me.ActivosToolStripMenuItem.Name = "ActivosToolStripMenuItem"
        Me.ActivosToolStripMenuItem.Size = New Size(186, 22)
        Me.ActivosToolStripMenuItem.Text = "Activos"
        '
        'PorSucursalesToolStripMenuItem
        '
        Me.PorSucursalesToolStripMenuItem.Name = "PorSucursalesToolStripMenuItem"
        Me.PorSucursalesToolStripMenuItem.Size = New Size(186, 22)
        Me.PorSucursalesToolStripMenuItem.Text = "Por Sucursal"
        '
        'PorEncargadoToolStripMenuItem
        '
        Me.PorEncargadoToolStripMenuItem.Name = "PorEncargadoToolStripMenuItem"
        Me.PorEncargadoToolStripMenuItem.Size = New Size(186, 22)
        Me.PorEncargadoToolStripMenuItem.Text = "Por Encargado"
        '
        'ToolStripSeparator49
        '
        Me.ToolStripSeparator49.Name = "ToolStripSeparator49"
        Me.ToolStripSeparator49.Size = New Size(183, 6)
        '
        'GeneralesToolStripMenuItem
        '
        Me.GeneralesToolStripMenuItem.Name = "GeneralesToolStripMenuItem"
        Me.GeneralesToolStripMenuItem.Size = New Size(186, 22)
        Me.GeneralesToolStripMenuItem.Text = "Activos En..."
        '
        'SucusalesToolStripMenuItem
        '
        Me.SucusalesToolStripMenuItem.Name = "SucusalesToolStripMenuItem"
        Me.SucusalesToolStripMenuItem.Size = New Size(186, 22)
        Me.SucusalesToolStripMenuItem.Text = "Sucusales En..."
        '
        'EncargadoToolStripMenuItem
        '
        Me.EncargadoToolStripMenuItem.Name = "EncargadoToolStripMenuItem"
        Me.EncargadoToolStripMenuItem.Size = New Size(186, 22)
        Me.EncargadoToolStripMenuItem.Text = "Encargado En..."
        '
        'ToolStripSeparator41
        '
        Me.ToolStripSeparator41.Name = "ToolStripSeparator41"
        Me.ToolStripSeparator41.Size = New Size(183, 6)
        '
        'SaldadosToolStripMenuItem
        '
        Me.SaldadosToolStripMenuItem.BackColor = SystemColors.GradientActiveCaption
        Me.SaldadosToolStripMenuItem.Enabled = False
        Me.SaldadosToolStripMenuItem.Font = New Font("Segoe UI", 9.0!, FontStyle.Bold)
        Me.SaldadosToolStripMenuItem.Name = "SaldadosToolStripMenuItem"
        Me.SaldadosToolStripMenuItem.Size = New Size(186, 22)
        Me.SaldadosToolStripMenuItem.Text = "Saldados"
        '
        'GeneralesToolStripMenuItem1
        '
        Me.GeneralesToolStripMenuItem1.Name = "GeneralesToolStripMenuItem1"
        Me.GeneralesToolStripMenuItem1.Size = New Size(186, 22)
        Me.GeneralesToolStripMenuItem1.Text = "Saldados En..."
        '
        'SucursalesToolStripMenuItem
        '
        Me.SucursalesToolStripMenuItem.Name = "SucursalesToolStripMenuItem"
        Me.SucursalesToolStripMenuItem.Size = New Size(186, 22)
        Me.SucursalesToolStripMenuItem.Text = "Sucursales En..."
        '
        'EncargadoToolStripMenuItem1
        '
        Me.EncargadoToolStripMenuItem1.Name = "EncargadoToolStripMenuItem1"
        Me.EncargadoToolStripMenuItem1.Size = New Size(186, 22)
        Me.EncargadoToolStripMenuItem1.Text = "Encargado En..."
        '
        'ToolStripSeparator43
        '
        Me.ToolStripSeparator43.Name = "ToolStripSeparator43"
        Me.ToolStripSeparator43.Size = New Size(183, 6)
        '
        'TodosToolStripMenuItem
        '
        Me.TodosToolStripMenuItem.BackColor = SystemColors.GradientActiveCaption
        Me.TodosToolStripMenuItem.Enabled = False
        Me.TodosToolStripMenuItem.Font = New Font("Segoe UI", 9.0!, FontStyle.Bold)
        Me.TodosToolStripMenuItem.Name = "TodosToolStripMenuItem"
        Me.TodosToolStripMenuItem.Size = New Size(186, 22)
        Me.TodosToolStripMenuItem.Text = "Todos"
        '
        'GeneralesToolStripMenuItem2
        '
        Me.GeneralesToolStripMenuItem2.Name = "GeneralesToolStripMenuItem2"
        Me.GeneralesToolStripMenuItem2.Size = New Size(186, 22)
        Me.GeneralesToolStripMenuItem2.Text = "Generales"
        '
        'SucursalesToolStripMenuItem1
        '
        Me.SucursalesToolStripMenuItem1.Name = "SucursalesToolStripMenuItem1"
        Me.SucursalesToolStripMenuItem1.Size = New Size(186, 22)
        Me.SucursalesToolStripMenuItem1.Text = "Sucursales"
        '
        'EncargadoToolStripMenuItem2
        '
        Me.EncargadoToolStripMenuItem2.Name = "EncargadoToolStripMenuItem2"
        Me.EncargadoToolStripMenuItem2.Size = New Size(186, 22)
        Me.EncargadoToolStripMenuItem2.Text = "Encargado"
        '
        'ToolStripSeparator45
        '
        Me.ToolStripSeparator45.Name = "ToolStripSeparator45"
        Me.ToolStripSeparator45.Size = New Size(183, 6)
        '
        'PréstamosAlCorteToolStripMenuItem
        '
        Me.PréstamosAlCorteToolStripMenuItem.Name = "PréstamosAlCorteToolStripMenuItem"
        Me.PréstamosAlCorteToolStripMenuItem.Size = New Size(186, 22)
        Me.PréstamosAlCorteToolStripMenuItem.Text = "contratos Al Corte"
        Me.PréstamosAlCorteToolStripMenuItem.Visible = False
        '
        'SaldosCorrientesToolStripMenuItem
        '
        Me.SaldosCorrientesToolStripMenuItem.Name = "SaldosCorrientesToolStripMenuItem"
        Me.SaldosCorrientesToolStripMenuItem.Size = New Size(186, 22)
        Me.SaldosCorrientesToolStripMenuItem.Text = "Saldos Corrientes"
        Me.SaldosCorrientesToolStripMenuItem.Visible = False
        '
        'DesgloseDeCobrosToolStripMenuItem
        '
        Me.DesgloseDeCobrosToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.PorRecibosToolStripMenuItem, Me.GeneralToolStripMenuItem, Me.SucursalToolStripMenuItem, Me.EmpleadoToolStripMenuItem, Me.ToolStripSeparator34, Me.DesgloseExcelToolStripMenuItem, Me.AnuladosToolStripMenuItem, Me.ToolStripSeparator42, Me.PorPréstamosToolStripMenuItem, Me.GeneralToolStripMenuItem1, Me.SucursalToolStripMenuItem1, Me.EmpleadoToolStripMenuItem1, Me.ToolStripSeparator46, Me.IngresosAlCorteToolStripMenuItem, Me.ToolStripSeparator60, Me.PorClientesToolStripMenuItem, Me.ActivosToolStripMenuItem1, Me.EnExcelToolStripMenuItem, Me.TotalToolStripMenuItem})
        Me.DesgloseDeCobrosToolStripMenuItem.Name = "DesgloseDeCobrosToolStripMenuItem"
        Me.DesgloseDeCobrosToolStripMenuItem.Size = New Size(251, 22)
        Me.DesgloseDeCobrosToolStripMenuItem.Text = "Desglose de Cobros"
        '
        'PorRecibosToolStripMenuItem
        '
        Me.PorRecibosToolStripMenuItem.BackColor = SystemColors.GradientActiveCaption
        Me.PorRecibosToolStripMenuItem.Enabled = False
        Me.PorRecibosToolStripMenuItem.Font = New Font("Segoe UI", 9.0!, FontStyle.Bold)
        Me.PorRecibosToolStripMenuItem.Name = "PorRecibosToolStripMenuItem"
        Me.PorRecibosToolStripMenuItem.Size = New Size(164, 22)
        Me.PorRecibosToolStripMenuItem.Text = "Por Recibos"
        '
        'GeneralToolStripMenuItem
        '
        Me.GeneralToolStripMenuItem.Name = "GeneralToolStripMenuItem"
        Me.GeneralToolStripMenuItem.Size = New Size(164, 22)
        Me.GeneralToolStripMenuItem.Text = "General"
        '
        'SucursalToolStripMenuItem
        '
        Me.SucursalToolStripMenuItem.Name = "SucursalToolStripMenuItem"
        Me.SucursalToolStripMenuItem.Size = New Size(164, 22)
        Me.SucursalToolStripMenuItem.Text = "Sucursal"
        '
        'EmpleadoToolStripMenuItem
        '
        Me.EmpleadoToolStripMenuItem.Name = "EmpleadoToolStripMenuItem"
        Me.EmpleadoToolStripMenuItem.Size = New Size(164, 22)
        Me.EmpleadoToolStripMenuItem.Text = "Empleado"
        '
        'ToolStripSeparator34
        '
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        Me.ToolStripSeparator34.Size = New Size(161, 6)
        '
        'DesgloseExcelToolStripMenuItem
        '
        Me.DesgloseExcelToolStripMenuItem.Name = "DesgloseExcelToolStripMenuItem"
        Me.DesgloseExcelToolStripMenuItem.Size = New Size(164, 22)
        Me.DesgloseExcelToolStripMenuItem.Text = "Desglose Excel"
        '
        'AnuladosToolStripMenuItem
        '
        Me.AnuladosToolStripMenuItem.Name = "AnuladosToolStripMenuItem"
        Me.AnuladosToolStripMenuItem.Size = New Size(164, 22)
        Me.AnuladosToolStripMenuItem.Text = "Anulados"
        '
        'ToolStripSeparator42
        '
        Me.ToolStripSeparator42.Name = "ToolStripSeparator42"
        Me.ToolStripSeparator42.Size = New Size(161, 6)
        '
        'PorPréstamosToolStripMenuItem
        '
        Me.PorPréstamosToolStripMenuItem.BackColor = SystemColors.GradientActiveCaption
        Me.PorPréstamosToolStripMenuItem.Enabled = False
        Me.PorPréstamosToolStripMenuItem.Font = New Font("Segoe UI", 9.0!, FontStyle.Bold)
        Me.PorPréstamosToolStripMenuItem.Name = "PorPréstamosToolStripMenuItem"
        Me.PorPréstamosToolStripMenuItem.Size = New Size(164, 22)
        Me.PorPréstamosToolStripMenuItem.Text = "Por contratos"
        '
        'GeneralToolStripMenuItem1
        '
        Me.GeneralToolStripMenuItem1.Name = "GeneralToolStripMenuItem1"
        Me.GeneralToolStripMenuItem1.Size = New Size(164, 22)
        Me.GeneralToolStripMenuItem1.Text = "General"
        '
        'SucursalToolStripMenuItem1
        '
        Me.SucursalToolStripMenuItem1.Name = "SucursalToolStripMenuItem1"
        Me.SucursalToolStripMenuItem1.Size = New Size(164, 22)
        Me.SucursalToolStripMenuItem1.Text = "Sucursal"
        '
        'EmpleadoToolStripMenuItem1
        '
        Me.EmpleadoToolStripMenuItem1.Name = "EmpleadoToolStripMenuItem1"
        Me.EmpleadoToolStripMenuItem1.Size = New Size(164, 22)
        Me.EmpleadoToolStripMenuItem1.Text = "Empleado"
        '
        'ToolStripSeparator46
        '
        Me.ToolStripSeparator46.Name = "ToolStripSeparator46"
        Me.ToolStripSeparator46.Size = New Size(161, 6)
        '
        'IngresosAlCorteToolStripMenuItem
        '
        Me.IngresosAlCorteToolStripMenuItem.Name = "IngresosAlCorteToolStripMenuItem"
        Me.IngresosAlCorteToolStripMenuItem.Size = New Size(164, 22)
        Me.IngresosAlCorteToolStripMenuItem.Text = "Ingresos Al Corte"
        Me.IngresosAlCorteToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator60
        '
        Me.ToolStripSeparator60.Name = "ToolStripSeparator60"
        Me.ToolStripSeparator60.Size = New Size(161, 6)
        '
        'PorClientesToolStripMenuItem
        '
        Me.PorClientesToolStripMenuItem.BackColor = SystemColors.GradientActiveCaption
        Me.PorClientesToolStripMenuItem.Enabled = False
        Me.PorClientesToolStripMenuItem.Font = New Font("Segoe UI", 9.0!, FontStyle.Bold)
        Me.PorClientesToolStripMenuItem.Name = "PorClientesToolStripMenuItem"
        Me.PorClientesToolStripMenuItem.Size = New Size(164, 22)
        Me.PorClientesToolStripMenuItem.Text = "Por Clientes"
        '
        'ActivosToolStripMenuItem1
        '
        Me.ActivosToolStripMenuItem1.Name = "ActivosToolStripMenuItem1"
        Me.ActivosToolStripMenuItem1.Size = New Size(164, 22)
        Me.ActivosToolStripMenuItem1.Text = "Activos"
        '
        'EnExcelToolStripMenuItem
        '
        Me.EnExcelToolStripMenuItem.Name = "EnExcelToolStripMenuItem"
        Me.EnExcelToolStripMenuItem.Size = New Size(164, 22)
        Me.EnExcelToolStripMenuItem.Text = "En Excel"
        '
        'TotalToolStripMenuItem
        '
        Me.TotalToolStripMenuItem.Name = "TotalToolStripMenuItem"
        Me.TotalToolStripMenuItem.Size = New Size(164, 22)
        Me.TotalToolStripMenuItem.Text = "Total"
        '
        'DesglosesExcelToolStripMenuItem
        '
        Me.DesglosesExcelToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.SaldosCorrientesToolStripMenuItem1, Me.EstadosAlCorteToolStripMenuItem, Me.SaldosCorrientesHastaToolStripMenuItem, Me.ToolStripSeparator52, Me.RelaciónDePerfilesToolStripMenuItem, Me.RelaciónDePerfilesYCapitalToolStripMenuItem, Me.RelaciónDeValoresDeCuotasToolStripMenuItem, Me.ToolStripSeparator10, Me.MontosAlCorteToolStripMenuItem, Me.SaldosProyectadosPorPagosToolStripMenuItem, Me.ToolStripSeparator57, Me.SaldosAcumuladosAlCorteToolStripMenuItem, Me.QPLayoutSistemaNominasToolStripMenuItem, Me.InformeTrimestralPRToolStripMenuItem, Me.RecapitulationOfContractsToolStripMenuItem, Me.ToolStripSeparator65, Me.reporteDeCartera})
        Me.DesglosesExcelToolStripMenuItem.Name = "DesglosesExcelToolStripMenuItem"
        Me.DesglosesExcelToolStripMenuItem.Size = New Size(251, 22)
        Me.DesglosesExcelToolStripMenuItem.Text = "Desgloses Excel"
        '
        'SaldosCorrientesToolStripMenuItem1
        '
        Me.SaldosCorrientesToolStripMenuItem1.Name = "SaldosCorrientesToolStripMenuItem1"
        Me.SaldosCorrientesToolStripMenuItem1.Size = New Size(232, 22)
        Me.SaldosCorrientesToolStripMenuItem1.Text = "Saldos Corrientes Por Pagos"
        '
        'EstadosAlCorteToolStripMenuItem
        '
        Me.EstadosAlCorteToolStripMenuItem.Name = "EstadosAlCorteToolStripMenuItem"
        Me.EstadosAlCorteToolStripMenuItem.Size = New Size(232, 22)
        Me.EstadosAlCorteToolStripMenuItem.Text = "Saldos Al Corte Por Pagos"
        '
        'SaldosCorrientesHastaToolStripMenuItem
        '
        Me.SaldosCorrientesHastaToolStripMenuItem.Name = "SaldosCorrientesHastaToolStripMenuItem"
        Me.SaldosCorrientesHastaToolStripMenuItem.Size = New Size(232, 22)
        Me.SaldosCorrientesHastaToolStripMenuItem.Text = "Saldos Corrientes Hasta"
        '
        'ToolStripSeparator52
        '
        Me.ToolStripSeparator52.Name = "ToolStripSeparator52"
        Me.ToolStripSeparator52.Size = New Size(229, 6)
        '
        'RelaciónDePerfilesToolStripMenuItem
        '
        Me.RelaciónDePerfilesToolStripMenuItem.Name = "RelaciónDePerfilesToolStripMenuItem"
        Me.RelaciónDePerfilesToolStripMenuItem.Size = New Size(232, 22)
        Me.RelaciónDePerfilesToolStripMenuItem.Text = "Relación de Perfiles y Atrasos"
        '
        'RelaciónDePerfilesYCapitalToolStripMenuItem
        '
        Me.RelaciónDePerfilesYCapitalToolStripMenuItem.Name = "RelaciónDePerfilesYCapitalToolStripMenuItem"
        Me.RelaciónDePerfilesYCapitalToolStripMenuItem.Size = New Size(232, 22)
        Me.RelaciónDePerfilesYCapitalToolStripMenuItem.Text = "Relación de Perfiles y Capital"
        '
        'RelaciónDeValoresDeCuotasToolStripMenuItem
        '
        Me.RelaciónDeValoresDeCuotasToolStripMenuItem.Name = "RelaciónDeValoresDeCuotasToolStripMenuItem"
        Me.RelaciónDeValoresDeCuotasToolStripMenuItem.Size = New Size(232, 22)
        Me.RelaciónDeValoresDeCuotasToolStripMenuItem.Text = "Relación de Valores De Cuotas"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New Size(229, 6)
        '
        'MontosAlCorteToolStripMenuItem
        '
        Me.MontosAlCorteToolStripMenuItem.Name = "MontosAlCorteToolStripMenuItem"
        Me.MontosAlCorteToolStripMenuItem.Size = New Size(232, 22)
        Me.MontosAlCorteToolStripMenuItem.Text = "Montos Incurribles Al Corte..."
        '
        'SaldosProyectadosPorPagosToolStripMenuItem
        '
        Me.SaldosProyectadosPorPagosToolStripMenuItem.Name = "SaldosProyectadosPorPagosToolStripMenuItem"
        Me.SaldosProyectadosPorPagosToolStripMenuItem.Size = New Size(232, 22)
        Me.SaldosProyectadosPorPagosToolStripMenuItem.Text = "Saldos Proyectados Por Pagos"
        '
        'ToolStripSeparator57
        '
        Me.ToolStripSeparator57.Name = "ToolStripSeparator57"
        Me.ToolStripSeparator57.Size = New Size(229, 6)
        '
        'SaldosAcumuladosAlCorteToolStripMenuItem
        '
        Me.SaldosAcumuladosAlCorteToolStripMenuItem.Name = "SaldosAcumuladosAlCorteToolStripMenuItem"
        Me.SaldosAcumuladosAlCorteToolStripMenuItem.Size = New Size(232, 22)
        Me.SaldosAcumuladosAlCorteToolStripMenuItem.Text = "Saldos Acumulados Al Corte"
        '
        'QPLayoutSistemaNominasToolStripMenuItem
        '
        Me.QPLayoutSistemaNominasToolStripMenuItem.Name = "QPLayoutSistemaNominasToolStripMenuItem"
        Me.QPLayoutSistemaNominasToolStripMenuItem.Size = New Size(232, 22)
        Me.QPLayoutSistemaNominasToolStripMenuItem.Text = "QP Layout Sistema Nominas"
        '
        'InformeTrimestralPRToolStripMenuItem
        '
        Me.InformeTrimestralPRToolStripMenuItem.Name = "InformeTrimestralPRToolStripMenuItem"
        Me.InformeTrimestralPRToolStripMenuItem.Size = New Size(232, 22)
        Me.InformeTrimestralPRToolStripMenuItem.Text = "Informe Trimestral PR"
        '
        'RecapitulationOfContractsToolStripMenuItem
        '
        Me.RecapitulationOfContractsToolStripMenuItem.Name = "RecapitulationOfContractsToolStripMenuItem"
        Me.RecapitulationOfContractsToolStripMenuItem.Size = New Size(232, 22)
        Me.RecapitulationOfContractsToolStripMenuItem.Text = "Recapitulation of Contracts"
        Me.RecapitulationOfContractsToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator65
        '
        Me.ToolStripSeparator65.Name = "ToolStripSeparator65"
        Me.ToolStripSeparator65.Size = New Size(229, 6)
        '
        'reporteDeCartera
        '
        Me.reporteDeCartera.Name = "reporteDeCartera"
        Me.reporteDeCartera.Size = New Size(232, 22)
        Me.reporteDeCartera.Text = "Reporte De Cartera"
        '
        'DesgloseCambioDeMonedaToolStripMenuItem
        '
        Me.DesgloseCambioDeMonedaToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.GeneralToolStripMenuItem3, Me.PorSucursalToolStripMenuItem1, Me.PorEmpleadoToolStripMenuItem})
        Me.DesgloseCambioDeMonedaToolStripMenuItem.Name = "DesgloseCambioDeMonedaToolStripMenuItem"
        Me.DesgloseCambioDeMonedaToolStripMenuItem.Size = New Size(251, 22)
        Me.DesgloseCambioDeMonedaToolStripMenuItem.Text = "Desglose Cambio de Moneda"
        '
        'GeneralToolStripMenuItem3
        '
        Me.GeneralToolStripMenuItem3.Name = "GeneralToolStripMenuItem3"
        Me.GeneralToolStripMenuItem3.Size = New Size(148, 22)
        Me.GeneralToolStripMenuItem3.Text = "General"
        '
        'PorSucursalToolStripMenuItem1
        '
        Me.PorSucursalToolStripMenuItem1.Name = "PorSucursalToolStripMenuItem1"
        Me.PorSucursalToolStripMenuItem1.Size = New Size(148, 22)
        Me.PorSucursalToolStripMenuItem1.Text = "Por Sucursal"
        '
        'PorEmpleadoToolStripMenuItem
        '
        Me.PorEmpleadoToolStripMenuItem.Name = "PorEmpleadoToolStripMenuItem"
        Me.PorEmpleadoToolStripMenuItem.Size = New Size(148, 22)
        Me.PorEmpleadoToolStripMenuItem.Text = "Por Empleado"
        '
        'ToolStripSeparator53
        '
        Me.ToolStripSeparator53.Name = "ToolStripSeparator53"
        Me.ToolStripSeparator53.Size = New Size(248, 6)
        '
        'ContabilidadToolStripMenuItem
        '
        Me.ContabilidadToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.TransaccionesDesglosadasToolStripMenuItem, Me.TransaccionesResumidasToolStripMenuItem, Me.ToolStripSeparator63, Me.EntradasDesglosadasToolStripMenuItem, Me.EntradasAutomatizablesToolStripMenuItem, Me.CatálogoDeCuentasToolStripMenuItem, Me.ToolStripSeparator64, Me.CatálogoDeBalancesToolStripMenuItem, Me.EstadoDeResultadosHastaToolStripMenuItem})
        Me.ContabilidadToolStripMenuItem.Name = "ContabilidadToolStripMenuItem"
        Me.ContabilidadToolStripMenuItem.Size = New Size(251, 22)
        Me.ContabilidadToolStripMenuItem.Text = "Contabilidad"
        '
        'TransaccionesDesglosadasToolStripMenuItem
        '
        Me.TransaccionesDesglosadasToolStripMenuItem.Name = "TransaccionesDesglosadasToolStripMenuItem"
        Me.TransaccionesDesglosadasToolStripMenuItem.Size = New Size(220, 22)
        Me.TransaccionesDesglosadasToolStripMenuItem.Text = "Transacciones Desglosadas"
        '
        'TransaccionesResumidasToolStripMenuItem
        '
        Me.TransaccionesResumidasToolStripMenuItem.Name = "TransaccionesResumidasToolStripMenuItem"
        Me.TransaccionesResumidasToolStripMenuItem.Size = New Size(220, 22)
        Me.TransaccionesResumidasToolStripMenuItem.Text = "Transacciones Resumidas"
        Me.TransaccionesResumidasToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator63
        '
        Me.ToolStripSeparator63.Name = "ToolStripSeparator63"
        Me.ToolStripSeparator63.Size = New Size(217, 6)
        '
        'EntradasDesglosadasToolStripMenuItem
        '
        Me.EntradasDesglosadasToolStripMenuItem.Name = "EntradasDesglosadasToolStripMenuItem"
        Me.EntradasDesglosadasToolStripMenuItem.Size = New Size(220, 22)
        Me.EntradasDesglosadasToolStripMenuItem.Text = "Entradas Desglosadas"
        '
        'EntradasAutomatizablesToolStripMenuItem
        '
        Me.EntradasAutomatizablesToolStripMenuItem.Name = "EntradasAutomatizablesToolStripMenuItem"
        Me.EntradasAutomatizablesToolStripMenuItem.Size = New Size(220, 22)
        Me.EntradasAutomatizablesToolStripMenuItem.Text = "Entradas Automatizables"
        '
        'CatálogoDeCuentasToolStripMenuItem
        '
        Me.CatálogoDeCuentasToolStripMenuItem.Name = "CatálogoDeCuentasToolStripMenuItem"
        Me.CatálogoDeCuentasToolStripMenuItem.Size = New Size(220, 22)
        Me.CatálogoDeCuentasToolStripMenuItem.Text = "Catálogo de Cuentas"
        '
        'ToolStripSeparator64
        '
        Me.ToolStripSeparator64.Name = "ToolStripSeparator64"
        Me.ToolStripSeparator64.Size = New Size(217, 6)
        '
        'CatálogoDeBalancesToolStripMenuItem
        '
        Me.CatálogoDeBalancesToolStripMenuItem.Name = "CatálogoDeBalancesToolStripMenuItem"
        Me.CatálogoDeBalancesToolStripMenuItem.Size = New Size(220, 22)
        Me.CatálogoDeBalancesToolStripMenuItem.Text = "Catálogo de Balances Hasta"
        '
        'EstadoDeResultadosHastaToolStripMenuItem
        '
        Me.EstadoDeResultadosHastaToolStripMenuItem.Name = "EstadoDeResultadosHastaToolStripMenuItem"
        Me.EstadoDeResultadosHastaToolStripMenuItem.Size = New Size(220, 22)
        Me.EstadoDeResultadosHastaToolStripMenuItem.Text = "Estado De Resultados Hasta"
        '
        'ToolStripSeparator54
        '
        Me.ToolStripSeparator54.Name = "ToolStripSeparator54"
        Me.ToolStripSeparator54.Size = New Size(248, 6)
        '
        'DesgloseDeCostosYGastosToolStripMenuItem
        '
        Me.DesgloseDeCostosYGastosToolStripMenuItem.Name = "DesgloseDeCostosYGastosToolStripMenuItem"
        Me.DesgloseDeCostosYGastosToolStripMenuItem.Size = New Size(251, 22)
        Me.DesgloseDeCostosYGastosToolStripMenuItem.Text = "Desglose de Costos y Gastos"
        '
        'reportarDataCredito
        '
        Me.reportarDataCredito.Enabled = False
        Me.reportarDataCredito.Name = "reportarDataCredito"
        Me.reportarDataCredito.Size = New Size(251, 22)
        Me.reportarDataCredito.Text = "Reportar Historiales de Créditos"
        '
        'HistorialDeCréditosCortoToolStripMenuItem
        '
        Me.HistorialDeCréditosCortoToolStripMenuItem.Name = "HistorialDeCréditosCortoToolStripMenuItem"
        Me.HistorialDeCréditosCortoToolStripMenuItem.Size = New Size(251, 22)
        Me.HistorialDeCréditosCortoToolStripMenuItem.Text = "Historial De Créditos Corto"
        '
        'ToolStripSeparator68
        '
        Me.ToolStripSeparator68.Name = "ToolStripSeparator68"
        Me.ToolStripSeparator68.Size = New Size(248, 6)
        '
        'EstadoDeEmpleadosToolStripMenuItem
        '
        Me.EstadoDeEmpleadosToolStripMenuItem.Name = "EstadoDeEmpleadosToolStripMenuItem"
        Me.EstadoDeEmpleadosToolStripMenuItem.Size = New Size(251, 22)
        Me.EstadoDeEmpleadosToolStripMenuItem.Text = " Estado de Empleados"
        '
        'GarantíasToolStripMenuItem
        '
        Me.GarantíasToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.GeneralToolStripMenuItem2, Me.PorSucursalToolStripMenuItem, Me.PerfilesYGarantíasToolStripMenuItem})
        Me.GarantíasToolStripMenuItem.Name = "GarantíasToolStripMenuItem"
        Me.GarantíasToolStripMenuItem.Size = New Size(251, 22)
        Me.GarantíasToolStripMenuItem.Text = "Garantías"
        '
        'GeneralToolStripMenuItem2
        '
        Me.GeneralToolStripMenuItem2.Name = "GeneralToolStripMenuItem2"
        Me.GeneralToolStripMenuItem2.Size = New Size(173, 22)
        Me.GeneralToolStripMenuItem2.Text = "General"
        '
        'PorSucursalToolStripMenuItem
        '
        Me.PorSucursalToolStripMenuItem.Name = "PorSucursalToolStripMenuItem"
        Me.PorSucursalToolStripMenuItem.Size = New Size(173, 22)
        Me.PorSucursalToolStripMenuItem.Text = "Por Sucursal"
        '
        'PerfilesYGarantíasToolStripMenuItem
        '
        Me.PerfilesYGarantíasToolStripMenuItem.Name = "PerfilesYGarantíasToolStripMenuItem"
        Me.PerfilesYGarantíasToolStripMenuItem.Size = New Size(173, 22)
        Me.PerfilesYGarantíasToolStripMenuItem.Text = "Perfiles y Garantías"
        '
        'ReportesFiscalesToolStripMenuItem
        '
        Me.ReportesFiscalesToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.ReporteTrimestralSARToolStripMenuItem, Me.ReporteSARToolStripMenuItem})
        Me.ReportesFiscalesToolStripMenuItem.Name = "ReportesFiscalesToolStripMenuItem"
        Me.ReportesFiscalesToolStripMenuItem.Size = New Size(251, 22)
        Me.ReportesFiscalesToolStripMenuItem.Text = "Reportes Fiscales"
        '
        'ReporteTrimestralSARToolStripMenuItem
        '
        Me.ReporteTrimestralSARToolStripMenuItem.Name = "ReporteTrimestralSARToolStripMenuItem"
        Me.ReporteTrimestralSARToolStripMenuItem.Size = New Size(193, 22)
        Me.ReporteTrimestralSARToolStripMenuItem.Text = "Reporte Trimestral SAR"
        '
        'ReporteSARToolStripMenuItem
        '
        Me.ReporteSARToolStripMenuItem.Name = "ReporteSARToolStripMenuItem"
        Me.ReporteSARToolStripMenuItem.Size = New Size(193, 22)
        Me.ReporteSARToolStripMenuItem.Text = "Reporte SAR"
        '
        'IndicesToolStripMenuItem
        '
        Me.IndicesToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.IndiceDeEficienciaToolStripMenuItem, Me.ToolStripSeparator22, Me.CobradosDeVencidosToolStripMenuItem, Me.SaldadosPrematurosToolStripMenuItem, Me.SaldadosDeVencidosToolStripMenuItem, Me.ToolStripSeparator12, Me.PromedioDePréstamosToolStripMenuItem, Me.PréstamosAtrasadosToolStripMenuItem, Me.PréstamosCumpliendoToolStripMenuItem, Me.ToolStripSeparator13, Me.AtrasosPorTérminoToolStripMenuItem, Me.AtrasosPorCuotasToolStripMenuItem, Me.AtrasosPorMontosToolStripMenuItem, Me.ToolStripSeparator2, Me.CumpliendoNetosToolStripMenuItem, Me.RendimientoEnCobrosToolStripMenuItem, Me.IndiceDeCobrosToolStripMenuItem, Me.ToolStripSeparator21})
        Me.IndicesToolStripMenuItem.Image = CType(resources.GetObject("IndicesToolStripMenuItem.Image"), Image)
        Me.IndicesToolStripMenuItem.Name = "IndicesToolStripMenuItem"
        Me.IndicesToolStripMenuItem.Size = New Size(251, 22)
        Me.IndicesToolStripMenuItem.Text = "Indices"
        Me.IndicesToolStripMenuItem.Visible = False
        '
        'IndiceDeEficienciaToolStripMenuItem
        '
        Me.IndiceDeEficienciaToolStripMenuItem.Name = "IndiceDeEficienciaToolStripMenuItem"
        Me.IndiceDeEficienciaToolStripMenuItem.Size = New Size(199, 22)
        Me.IndiceDeEficienciaToolStripMenuItem.Text = "Indice De Eficiencia"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New Size(196, 6)
        '
        'CobradosDeVencidosToolStripMenuItem
        '
        Me.CobradosDeVencidosToolStripMenuItem.Enabled = False
        Me.CobradosDeVencidosToolStripMenuItem.Name = "CobradosDeVencidosToolStripMenuItem"
        Me.CobradosDeVencidosToolStripMenuItem.Size = New Size(199, 22)
        Me.CobradosDeVencidosToolStripMenuItem.Text = "Cobrados De Vencidos"
        '
        'SaldadosPrematurosToolStripMenuItem
        '
        Me.SaldadosPrematurosToolStripMenuItem.Enabled = False
        Me.SaldadosPrematurosToolStripMenuItem.Name = "SaldadosPrematurosToolStripMenuItem"
        Me.SaldadosPrematurosToolStripMenuItem.Size = New Size(199, 22)
        Me.SaldadosPrematurosToolStripMenuItem.Text = "Saldados Prematuros"
        '
        'SaldadosDeVencidosToolStripMenuItem
        '
        Me.SaldadosDeVencidosToolStripMenuItem.Enabled = False
        Me.SaldadosDeVencidosToolStripMenuItem.Name = "SaldadosDeVencidosToolStripMenuItem"
        Me.SaldadosDeVencidosToolStripMenuItem.Size = New Size(199, 22)
        Me.SaldadosDeVencidosToolStripMenuItem.Text = "Saldados De Vencidos"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New Size(196, 6)
        '
        'PromedioDePréstamosToolStripMenuItem
        '
        Me.PromedioDePréstamosToolStripMenuItem.Enabled = False
        Me.PromedioDePréstamosToolStripMenuItem.Name = "PromedioDePréstamosToolStripMenuItem"
        Me.PromedioDePréstamosToolStripMenuItem.Size = New Size(199, 22)
        Me.PromedioDePréstamosToolStripMenuItem.Text = "Promedio de contratos"
        '
        'PréstamosAtrasadosToolStripMenuItem
        '
        Me.PréstamosAtrasadosToolStripMenuItem.Enabled = False
        Me.PréstamosAtrasadosToolStripMenuItem.Name = "PréstamosAtrasadosToolStripMenuItem"
        Me.PréstamosAtrasadosToolStripMenuItem.Size = New Size(199, 22)
        Me.PréstamosAtrasadosToolStripMenuItem.Text = "contratos Atrasados"
        '
        'PréstamosCumpliendoToolStripMenuItem
        '
        Me.PréstamosCumpliendoToolStripMenuItem.Enabled = False
        Me.PréstamosCumpliendoToolStripMenuItem.Name = "PréstamosCumpliendoToolStripMenuItem"
        Me.PréstamosCumpliendoToolStripMenuItem.Size = New Size(199, 22)
        Me.PréstamosCumpliendoToolStripMenuItem.Text = "contratos Cumpliendo"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New Size(196, 6)
        '
        'AtrasosPorTérminoToolStripMenuItem
        '
        Me.AtrasosPorTérminoToolStripMenuItem.Enabled = False
        Me.AtrasosPorTérminoToolStripMenuItem.Name = "AtrasosPorTérminoToolStripMenuItem"
        Me.AtrasosPorTérminoToolStripMenuItem.Size = New Size(199, 22)
        Me.AtrasosPorTérminoToolStripMenuItem.Text = "Atrasos por Término"
        '
        'AtrasosPorCuotasToolStripMenuItem
        '
        Me.AtrasosPorCuotasToolStripMenuItem.Enabled = False
        Me.AtrasosPorCuotasToolStripMenuItem.Name = "AtrasosPorCuotasToolStripMenuItem"
        Me.AtrasosPorCuotasToolStripMenuItem.Size = New Size(199, 22)
        Me.AtrasosPorCuotasToolStripMenuItem.Text = "Atrasos por Cuotas"
        '
        'AtrasosPorMontosToolStripMenuItem
        '
        Me.AtrasosPorMontosToolStripMenuItem.Enabled = False
        Me.AtrasosPorMontosToolStripMenuItem.Name = "AtrasosPorMontosToolStripMenuItem"
        Me.AtrasosPorMontosToolStripMenuItem.Size = New Size(199, 22)
        Me.AtrasosPorMontosToolStripMenuItem.Text = "Atrasos por Montos"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New Size(196, 6)
        '
        'CumpliendoNetosToolStripMenuItem
        '
        Me.CumpliendoNetosToolStripMenuItem.Enabled = False
        Me.CumpliendoNetosToolStripMenuItem.Name = "CumpliendoNetosToolStripMenuItem"
        Me.CumpliendoNetosToolStripMenuItem.Size = New Size(199, 22)
        Me.CumpliendoNetosToolStripMenuItem.Text = "Cumpliendo Netos"
        '
        'RendimientoEnCobrosToolStripMenuItem
        '
        Me.RendimientoEnCobrosToolStripMenuItem.Enabled = False
        Me.RendimientoEnCobrosToolStripMenuItem.Name = "RendimientoEnCobrosToolStripMenuItem"
        Me.RendimientoEnCobrosToolStripMenuItem.Size = New Size(199, 22)
        Me.RendimientoEnCobrosToolStripMenuItem.Text = "Rendimiento en Cobros"
        '
        'IndiceDeCobrosToolStripMenuItem
        '
        Me.IndiceDeCobrosToolStripMenuItem.Enabled = False
        Me.IndiceDeCobrosToolStripMenuItem.Name = "IndiceDeCobrosToolStripMenuItem"
        Me.IndiceDeCobrosToolStripMenuItem.Size = New Size(199, 22)
        Me.IndiceDeCobrosToolStripMenuItem.Text = "Indice De Cobros"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New Size(196, 6)
        '
        'EstadisticasToolStripMenuItem
        '
        Me.EstadisticasToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.PéstamosAtrasadosToolStripMenuItem, Me.PréstamosVencidosToolStripMenuItem, Me.PréstmosEnColecciónToolStripMenuItem, Me.ToolStripSeparator19, Me.PréstamosRenegociadosToolStripMenuItem, Me.PréstamosSaldadosToolStripMenuItem, Me.PréstamosSPrematurosToolStripMenuItem, Me.ToolStripSeparator20})
        Me.EstadisticasToolStripMenuItem.Image = CType(resources.GetObject("EstadisticasToolStripMenuItem.Image"), Image)
        Me.EstadisticasToolStripMenuItem.Name = "EstadisticasToolStripMenuItem"
        Me.EstadisticasToolStripMenuItem.Size = New Size(251, 22)
        Me.EstadisticasToolStripMenuItem.Text = "Estadisticas"
        Me.EstadisticasToolStripMenuItem.Visible = False
        '
        'PéstamosAtrasadosToolStripMenuItem
        '
        Me.PéstamosAtrasadosToolStripMenuItem.Name = "PéstamosAtrasadosToolStripMenuItem"
        Me.PéstamosAtrasadosToolStripMenuItem.Size = New Size(203, 22)
        Me.PéstamosAtrasadosToolStripMenuItem.Text = "Péstamos Atrasados"
        '
        'PréstamosVencidosToolStripMenuItem
        '
        Me.PréstamosVencidosToolStripMenuItem.Enabled = False
        Me.PréstamosVencidosToolStripMenuItem.Name = "PréstamosVencidosToolStripMenuItem"
        Me.PréstamosVencidosToolStripMenuItem.Size = New Size(203, 22)
        Me.PréstamosVencidosToolStripMenuItem.Text = "contratos Vencidos"
        '
        'PréstmosEnColecciónToolStripMenuItem
        '
        Me.PréstmosEnColecciónToolStripMenuItem.Enabled = False
        Me.PréstmosEnColecciónToolStripMenuItem.Name = "PréstmosEnColecciónToolStripMenuItem"
        Me.PréstmosEnColecciónToolStripMenuItem.Size = New Size(203, 22)
        Me.PréstmosEnColecciónToolStripMenuItem.Text = "Préstmos En Colección"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New Size(200, 6)
        '
        'PréstamosRenegociadosToolStripMenuItem
        '
        Me.PréstamosRenegociadosToolStripMenuItem.Enabled = False
        Me.PréstamosRenegociadosToolStripMenuItem.Name = "PréstamosRenegociadosToolStripMenuItem"
        Me.PréstamosRenegociadosToolStripMenuItem.Size = New Size(203, 22)
        Me.PréstamosRenegociadosToolStripMenuItem.Text = "Contratos Renegociados"
        '
        'PréstamosSaldadosToolStripMenuItem
        '
        Me.PréstamosSaldadosToolStripMenuItem.Enabled = False
        Me.PréstamosSaldadosToolStripMenuItem.Name = "PréstamosSaldadosToolStripMenuItem"
        Me.PréstamosSaldadosToolStripMenuItem.Size = New Size(203, 22)
        Me.PréstamosSaldadosToolStripMenuItem.Text = "Contratos Saldados"
        '
        'PréstamosSPrematurosToolStripMenuItem
        '
        Me.PréstamosSPrematurosToolStripMenuItem.Enabled = False
        Me.PréstamosSPrematurosToolStripMenuItem.Name = "PréstamosSPrematurosToolStripMenuItem"
        Me.PréstamosSPrematurosToolStripMenuItem.Size = New Size(203, 22)
        Me.PréstamosSPrematurosToolStripMenuItem.Text = "Contratos S Prematuros"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New Size(200, 6)
        '
        'GruposToolStripMenuItem
        '
        Me.GruposToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.CrearGrupoToolStripMenuItem, Me.BorrarGrupoToolStripMenuItem1, Me.RenombrarGrupoToolStripMenuItem, Me.CompartirGrupoToolStripMenuItem, Me.CopiarGrupoToolStripMenuItem})
        Me.GruposToolStripMenuItem.Image = My.Resources.Resources.GRAPH14
        Me.GruposToolStripMenuItem.Name = "GruposToolStripMenuItem"
        Me.GruposToolStripMenuItem.Size = New Size(62, 39)
        Me.GruposToolStripMenuItem.Text = "Carteras"
        Me.GruposToolStripMenuItem.TextImageRelation = TextImageRelation.ImageAboveText
        '
        'CrearGrupoToolStripMenuItem
        '
        Me.CrearGrupoToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.ToolStripCrearGrupoTxt, Me.GuardarToolStripMenuItem})
        Me.CrearGrupoToolStripMenuItem.Name = "CrearGrupoToolStripMenuItem"
        Me.CrearGrupoToolStripMenuItem.Size = New Size(174, 22)
        Me.CrearGrupoToolStripMenuItem.Text = "Crear Cartera"
        Me.CrearGrupoToolStripMenuItem.ToolTipText = "Crear grupo para categorisar los Contratos"
        '
        'ToolStripCrearGrupoTxt
        '
        Me.ToolStripCrearGrupoTxt.BackColor = SystemColors.Info
        Me.ToolStripCrearGrupoTxt.BorderStyle = BorderStyle.FixedSingle
        Me.ToolStripCrearGrupoTxt.MaxLength = 32
        Me.ToolStripCrearGrupoTxt.Name = "ToolStripCrearGrupoTxt"
        Me.ToolStripCrearGrupoTxt.Size = New Size(150, 23)
        Me.ToolStripCrearGrupoTxt.ToolTipText = "Entre el nombre del nuevo grupo"
        '
        'GuardarToolStripMenuItem
        '
        Me.GuardarToolStripMenuItem.Image = CType(resources.GetObject("GuardarToolStripMenuItem.Image"), Image)
        Me.GuardarToolStripMenuItem.Name = "GuardarToolStripMenuItem"
        Me.GuardarToolStripMenuItem.Size = New Size(214, 26)
        Me.GuardarToolStripMenuItem.Text = "Crear"
        Me.GuardarToolStripMenuItem.ToolTipText = "Ejecute para guardar el nombre escrito arriba"
        '
        'BorrarGrupoToolStripMenuItem1
        '
        Me.BorrarGrupoToolStripMenuItem1.DropDownItems.AddRange(New ToolStripItem() {Me.ToolStriBorrarGrupoBox})
        Me.BorrarGrupoToolStripMenuItem1.Name = "BorrarGrupoToolStripMenuItem1"
        Me.BorrarGrupoToolStripMenuItem1.Size = New Size(174, 22)
        Me.BorrarGrupoToolStripMenuItem1.Text = "Borrar Cartera"
        '
        'ToolStriBorrarGrupoBox
        '
        Me.ToolStriBorrarGrupoBox.AutoSize = False
        Me.ToolStriBorrarGrupoBox.FlatStyle = FlatStyle.System
        Me.ToolStriBorrarGrupoBox.Name = "ToolStriBorrarGrupoBox"
        Me.ToolStriBorrarGrupoBox.Size = New Size(150, 23)
        Me.ToolStriBorrarGrupoBox.ToolTipText = "Elija el grupo para borrar."
        '
        'RenombrarGrupoToolStripMenuItem
        '
        Me.RenombrarGrupoToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.ToolStripRenombrarBox, Me.ToolStripRenombrarTxt, Me.RenombrarToolStripMenuItem})
        Me.RenombrarGrupoToolStripMenuItem.Name = "RenombrarGrupoToolStripMenuItem"
        Me.RenombrarGrupoToolStripMenuItem.Size = New Size(174, 22)
        Me.RenombrarGrupoToolStripMenuItem.Text = "Renombrar Cartera"
        '
        'ToolStripRenombrarBox
        '
        Me.ToolStripRenombrarBox.FlatStyle = FlatStyle.System
        Me.ToolStripRenombrarBox.Name = "ToolStripRenombrarBox"
        Me.ToolStripRenombrarBox.Size = New Size(150, 23)
        Me.ToolStripRenombrarBox.ToolTipText = "Elija el grupo para renombrar"
        '
        'ToolStripRenombrarTxt
        '
        Me.ToolStripRenombrarTxt.BackColor = SystemColors.Info
        Me.ToolStripRenombrarTxt.BorderStyle = BorderStyle.FixedSingle
        Me.ToolStripRenombrarTxt.Name = "ToolStripRenombrarTxt"
        Me.ToolStripRenombrarTxt.Size = New Size(150, 23)
        Me.ToolStripRenombrarTxt.ToolTipText = "Entre el nombre nuevo"
        '
        'RenombrarToolStripMenuItem
        '
        Me.RenombrarToolStripMenuItem.Image = CType(resources.GetObject("RenombrarToolStripMenuItem.Image"), Image)
        Me.RenombrarToolStripMenuItem.Name = "RenombrarToolStripMenuItem"
        Me.RenombrarToolStripMenuItem.Size = New Size(214, 26)
        Me.RenombrarToolStripMenuItem.Text = "Renombrar"
        Me.RenombrarToolStripMenuItem.ToolTipText = "Ejecute para cambiar el nombre"
        '
        'CompartirGrupoToolStripMenuItem
        '
        Me.CompartirGrupoToolStripMenuItem.Name = "CompartirGrupoToolStripMenuItem"
        Me.CompartirGrupoToolStripMenuItem.Size = New Size(174, 22)
        Me.CompartirGrupoToolStripMenuItem.Text = "Compartir Cartera"
        Me.CompartirGrupoToolStripMenuItem.Visible = False
        '
        'CopiarGrupoToolStripMenuItem
        '
        Me.CopiarGrupoToolStripMenuItem.Name = "CopiarGrupoToolStripMenuItem"
        Me.CopiarGrupoToolStripMenuItem.Size = New Size(174, 22)
        Me.CopiarGrupoToolStripMenuItem.Text = "Copiar Cartera"
        Me.CopiarGrupoToolStripMenuItem.Visible = False
        '
        'UsuarioToolStripMenuItem
        '
        Me.UsuarioToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.TrancarSistemaToolStripMenuItem, Me.CambiarUsuarioToolStripMenuItem1, Me.cerrarSesionToolStripMenuItem, Me.ToolStripSeparator38, Me.CambiarUsuarioToolStripMenuItem, Me.CambiarClaveToolStripMenuItem, Me.EmailParaClaveToolStripMenuItem, Me.ToolStripSeparator37, Me.AgregarUsuarioToolStripMenuItem, Me.BorrarUsuarioToolStripMenuItem, Me.ToolStripSeparator24})
        Me.UsuarioToolStripMenuItem.Image = CType(resources.GetObject("UsuarioToolStripMenuItem.Image"), Image)
        Me.UsuarioToolStripMenuItem.Name = "UsuarioToolStripMenuItem"
        Me.UsuarioToolStripMenuItem.Size = New Size(59, 39)
        Me.UsuarioToolStripMenuItem.Text = "Usuario"
        Me.UsuarioToolStripMenuItem.TextImageRelation = TextImageRelation.ImageAboveText
        '
        'TrancarSistemaToolStripMenuItem
        '
        Me.TrancarSistemaToolStripMenuItem.Image = CType(resources.GetObject("TrancarSistemaToolStripMenuItem.Image"), Image)
        Me.TrancarSistemaToolStripMenuItem.Name = "TrancarSistemaToolStripMenuItem"
        Me.TrancarSistemaToolStripMenuItem.Size = New Size(189, 22)
        Me.TrancarSistemaToolStripMenuItem.Text = "Bloquear Acceso"
        '
        'CambiarUsuarioToolStripMenuItem1
        '
        Me.CambiarUsuarioToolStripMenuItem1.Image = My.Resources.Resources.SCDREQL
        Me.CambiarUsuarioToolStripMenuItem1.Name = "CambiarUsuarioToolStripMenuItem1"
        Me.CambiarUsuarioToolStripMenuItem1.Size = New Size(189, 22)
        Me.CambiarUsuarioToolStripMenuItem1.Text = "Cambiar Sesión"
        '
        'cerrarSesionToolStripMenuItem
        '
        Me.cerrarSesionToolStripMenuItem.Image = My.Resources.Resources.yellow_door
        Me.cerrarSesionToolStripMenuItem.Name = "cerrarSesionToolStripMenuItem"
        Me.cerrarSesionToolStripMenuItem.Size = New Size(189, 22)
        Me.cerrarSesionToolStripMenuItem.Text = "Cerrar Sesión"
        '
        'ToolStripSeparator38
        '
        Me.ToolStripSeparator38.Name = "ToolStripSeparator38"
        Me.ToolStripSeparator38.Size = New Size(186, 6)
        '
        'CambiarUsuarioToolStripMenuItem
        '
        Me.CambiarUsuarioToolStripMenuItem.Image = CType(resources.GetObject("CambiarUsuarioToolStripMenuItem.Image"), Image)
        Me.CambiarUsuarioToolStripMenuItem.Name = "CambiarUsuarioToolStripMenuItem"
        Me.CambiarUsuarioToolStripMenuItem.Size = New Size(189, 22)
        Me.CambiarUsuarioToolStripMenuItem.Text = "Cambiar Mi Usuario"
        Me.CambiarUsuarioToolStripMenuItem.Visible = False
        '
        'CambiarClaveToolStripMenuItem
        '
        Me.CambiarClaveToolStripMenuItem.Image = CType(resources.GetObject("CambiarClaveToolStripMenuItem.Image"), Image)
        Me.CambiarClaveToolStripMenuItem.Name = "CambiarClaveToolStripMenuItem"
        Me.CambiarClaveToolStripMenuItem.Size = New Size(189, 22)
        Me.CambiarClaveToolStripMenuItem.Text = "Cambiar Credenciales"
        '
        'EmailParaClaveToolStripMenuItem
        '
        Me.EmailParaClaveToolStripMenuItem.Image = My.Resources.Resources.NOTEL
        Me.EmailParaClaveToolStripMenuItem.Name = "EmailParaClaveToolStripMenuItem"
        Me.EmailParaClaveToolStripMenuItem.Size = New Size(189, 22)
        Me.EmailParaClaveToolStripMenuItem.Text = "Email Para Clave"
        Me.EmailParaClaveToolStripMenuItem.ToolTipText = "Entre el correo electrónico para ser utilizado en el evento que necesite recuper" &
    "ar su clave"
        '
        'ToolStripSeparator37
        '
        Me.ToolStripSeparator37.Name = "ToolStripSeparator37"
        Me.ToolStripSeparator37.Size = New Size(186, 6)
        '
        'AgregarUsuarioToolStripMenuItem
        '
        Me.AgregarUsuarioToolStripMenuItem.Enabled = False
        Me.AgregarUsuarioToolStripMenuItem.Image = CType(resources.GetObject("AgregarUsuarioToolStripMenuItem.Image"), Image)
        Me.AgregarUsuarioToolStripMenuItem.Name = "AgregarUsuarioToolStripMenuItem"
        Me.AgregarUsuarioToolStripMenuItem.Size = New Size(189, 22)
        Me.AgregarUsuarioToolStripMenuItem.Text = "Agregar Usuario"
        '
        'BorrarUsuarioToolStripMenuItem
        '
        Me.BorrarUsuarioToolStripMenuItem.Enabled = False
        Me.BorrarUsuarioToolStripMenuItem.Image = My.Resources.Resources.SCDRESNL
        Me.BorrarUsuarioToolStripMenuItem.Name = "BorrarUsuarioToolStripMenuItem"
        Me.BorrarUsuarioToolStripMenuItem.Size = New Size(189, 22)
        Me.BorrarUsuarioToolStripMenuItem.Text = "Borrar Usuario"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New Size(186, 6)
        '
        'DatosToolStripMenuItem
        '
        Me.DatosToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.ExtraerDatosToolStripMenuItem, Me.IntegrarPagosToolStripMenuItem, Me.ToolStripSeparator55, Me.RespaldarDatosToolStripMenuItem, Me.RestaurarDatosToolStripMenuItem, Me.RespaldosCreadosToolStripMenuItem, Me.ToolStripSeparator8, Me.ArchivosGuardadosToolStripMenuItem, Me.CopyDBsToolStripMenuItem})
        Me.DatosToolStripMenuItem.Enabled = False
        Me.DatosToolStripMenuItem.Image = My.Resources.Resources.ACTIVITL
        Me.DatosToolStripMenuItem.Name = "DatosToolStripMenuItem"
        Me.DatosToolStripMenuItem.Size = New Size(49, 39)
        Me.DatosToolStripMenuItem.Text = "Datos"
        Me.DatosToolStripMenuItem.TextImageRelation = TextImageRelation.ImageAboveText
        '
        'ExtraerDatosToolStripMenuItem
        '
        Me.ExtraerDatosToolStripMenuItem.Enabled = False
        Me.ExtraerDatosToolStripMenuItem.Name = "ExtraerDatosToolStripMenuItem"
        Me.ExtraerDatosToolStripMenuItem.Size = New Size(180, 22)
        Me.ExtraerDatosToolStripMenuItem.Text = "Extraer Datos"
        Me.ExtraerDatosToolStripMenuItem.Visible = False
        '
        'IntegrarPagosToolStripMenuItem
        '
        Me.IntegrarPagosToolStripMenuItem.Name = "IntegrarPagosToolStripMenuItem"
        Me.IntegrarPagosToolStripMenuItem.Size = New Size(180, 22)
        Me.IntegrarPagosToolStripMenuItem.Text = "Integrar Pagos"
        Me.IntegrarPagosToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator55
        '
        Me.ToolStripSeparator55.Name = "ToolStripSeparator55"
        Me.ToolStripSeparator55.Size = New Size(177, 6)
        '
        'RespaldarDatosToolStripMenuItem
        '
        Me.RespaldarDatosToolStripMenuItem.Enabled = False
        Me.RespaldarDatosToolStripMenuItem.Name = "RespaldarDatosToolStripMenuItem"
        Me.RespaldarDatosToolStripMenuItem.Size = New Size(180, 22)
        Me.RespaldarDatosToolStripMenuItem.Text = "Respaldar Datos"
        '
        'RestaurarDatosToolStripMenuItem
        '
        Me.RestaurarDatosToolStripMenuItem.Enabled = False
        Me.RestaurarDatosToolStripMenuItem.Name = "RestaurarDatosToolStripMenuItem"
        Me.RestaurarDatosToolStripMenuItem.Size = New Size(180, 22)
        Me.RestaurarDatosToolStripMenuItem.Text = "Restaurar Datos"
        '
        'RespaldosCreadosToolStripMenuItem
        '
        Me.RespaldosCreadosToolStripMenuItem.Enabled = False
        Me.RespaldosCreadosToolStripMenuItem.Name = "RespaldosCreadosToolStripMenuItem"
        Me.RespaldosCreadosToolStripMenuItem.Size = New Size(180, 22)
        Me.RespaldosCreadosToolStripMenuItem.Text = "Respaldos Creados"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New Size(177, 6)
        '
        'ArchivosGuardadosToolStripMenuItem
        '
        Me.ArchivosGuardadosToolStripMenuItem.Name = "ArchivosGuardadosToolStripMenuItem"
        Me.ArchivosGuardadosToolStripMenuItem.Size = New Size(180, 22)
        Me.ArchivosGuardadosToolStripMenuItem.Text = "Archivos Guardados"
        '
        'CopyDBsToolStripMenuItem
        '
        Me.CopyDBsToolStripMenuItem.Name = "CopyDBsToolStripMenuItem"
        Me.CopyDBsToolStripMenuItem.Size = New Size(180, 22)
        Me.CopyDBsToolStripMenuItem.Text = "Copy DBs"
        Me.CopyDBsToolStripMenuItem.Visible = False
        '
        'ImportarDatosMenuItem
        '
        Me.ImportarDatosMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.ToolStripMenuItem39, Me.ToolStripMenuItem42, Me.ToolStripSeparator70, Me.ToolStripMenuItem3, Me.ToolStripSeparator78, Me.ToolStripMenuItem8, Me.ToolStripSeparator79, Me.ToolStripMenuItem15, Me.ProcesarPréstamoToolStripMenuItem, Me.ToolStripMenuItem18, Me.ToolStripSeparator80, Me.ToolStripMenuItem21, Me.ToolStripMenuItem24, Me.ToolStripMenuItem27, Me.ToolStripSeparator81, Me.ToolStripMenuItem30, Me.ToolStripMenuItem31, Me.ToolStripMenuItem32, Me.ToolStripSeparator82, Me.ToolStripMenuItem33, Me.ToolStripMenuItem36, Me.ToolStripSeparator83, Me.ToolStripMenuItem45, Me.ToolStripSeparator69, Me.DeGarantíasToolStripMenuItem})
        Me.ImportarDatosMenuItem.Enabled = False
        Me.ImportarDatosMenuItem.Image = My.Resources.Resources._101_114
        Me.ImportarDatosMenuItem.Name = "ImportarDatosMenuItem"
        Me.ImportarDatosMenuItem.Size = New Size(98, 39)
        Me.ImportarDatosMenuItem.Text = "Importar Datos"
        Me.ImportarDatosMenuItem.TextImageRelation = TextImageRelation.ImageAboveText
        '
        'ToolStripMenuItem39
        '
        Me.ToolStripMenuItem39.DropDownItems.AddRange(New ToolStripItem() {Me.ToolStripMenuItem40, Me.ToolStripMenuItem41})
        Me.ToolStripMenuItem39.Name = "ToolStripMenuItem39"
        Me.ToolStripMenuItem39.Size = New Size(229, 22)
        Me.ToolStripMenuItem39.Text = "De Pagos (Nóminas Externas)"
        '
        'ToolStripMenuItem40
        '
        Me.ToolStripMenuItem40.Name = "ToolStripMenuItem40"
        Me.ToolStripMenuItem40.Size = New Size(155, 22)
        Me.ToolStripMenuItem40.Text = "Pagos Excel"
        '
        'ToolStripMenuItem41
        '
        Me.ToolStripMenuItem41.Name = "ToolStripMenuItem41"
        Me.ToolStripMenuItem41.Size = New Size(155, 22)
        Me.ToolStripMenuItem41.Text = "Importar Pagos"
        '
        'ToolStripMenuItem42
        '
        Me.ToolStripMenuItem42.DropDownItems.AddRange(New ToolStripItem() {Me.ToolStripMenuItem43, Me.ToolStripMenuItem44})
        Me.ToolStripMenuItem42.Name = "ToolStripMenuItem42"
        Me.ToolStripMenuItem42.Size = New Size(229, 22)
        Me.ToolStripMenuItem42.Text = "De Nómina Externas Por ID"
        '
        'ToolStripMenuItem43
        '
        Me.ToolStripMenuItem43.Name = "ToolStripMenuItem43"
        Me.ToolStripMenuItem43.Size = New Size(166, 22)
        Me.ToolStripMenuItem43.Text = "Nómina Excel"
        '
        'ToolStripMenuItem44
        '
        Me.ToolStripMenuItem44.Name = "ToolStripMenuItem44"
        Me.ToolStripMenuItem44.Size = New Size(166, 22)
        Me.ToolStripMenuItem44.Text = "Importar Nómina"
        '
        'ToolStripSeparator70
        '
        Me.ToolStripSeparator70.Name = "ToolStripSeparator70"
        Me.ToolStripSeparator70.Size = New Size(226, 6)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.DropDownItems.AddRange(New ToolStripItem() {Me.ToolStripMenuItem4, Me.ToolStripMenuItem7})
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New Size(229, 22)
        Me.ToolStripMenuItem3.Text = "De Empleados"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New Size(181, 22)
        Me.ToolStripMenuItem4.Text = "Empleados Excel"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New Size(181, 22)
        Me.ToolStripMenuItem7.Text = "Importar Empleados"
        '
        'ToolStripSeparator78
        '
        Me.ToolStripSeparator78.Name = "ToolStripSeparator78"
        Me.ToolStripSeparator78.Size = New Size(226, 6)
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.DropDownItems.AddRange(New ToolStripItem() {Me.ToolStripMenuItem9, Me.ToolStripImportarDeudores})
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New Size(229, 22)
        Me.ToolStripMenuItem8.Text = "De Clientes"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New Size(165, 22)
        Me.ToolStripMenuItem9.Text = "Clientes Excel"
        '
        'ToolStripImportarDeudores
        '
        Me.ToolStripImportarDeudores.Name = "ToolStripImportarDeudores"
        Me.ToolStripImportarDeudores.Size = New Size(165, 22)
        Me.ToolStripImportarDeudores.Text = "Importar Clientes"
        '
        'ToolStripSeparator79
        '
        Me.ToolStripSeparator79.Name = "ToolStripSeparator79"
        Me.ToolStripSeparator79.Size = New Size(226, 6)
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.DropDownItems.AddRange(New ToolStripItem() {Me.ToolStripMenuItem16, Me.ToolStripMenuItem17})
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New Size(229, 22)
        Me.ToolStripMenuItem15.Text = "De Préstamos"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New Size(178, 22)
        Me.ToolStripMenuItem16.Text = "Préstamos Excel"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New Size(178, 22)
        Me.ToolStripMenuItem17.Text = "Importar Préstamos"
        '
        'ProcesarPréstamoToolStripMenuItem
        '
        Me.ProcesarPréstamoToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.ProcesarPréstamosExcelToolStripMenuItem, Me.ImportarPréstamoCompletoToolStripMenuItem})
        Me.ProcesarPréstamoToolStripMenuItem.Name = "ProcesarPréstamoToolStripMenuItem"
        Me.ProcesarPréstamoToolStripMenuItem.Size = New Size(229, 22)
        Me.ProcesarPréstamoToolStripMenuItem.Text = "Procesar Préstamo"
        '
        'ProcesarPréstamosExcelToolStripMenuItem
        '
        Me.ProcesarPréstamosExcelToolStripMenuItem.Name = "ProcesarPréstamosExcelToolStripMenuItem"
        Me.ProcesarPréstamosExcelToolStripMenuItem.Size = New Size(229, 22)
        Me.ProcesarPréstamosExcelToolStripMenuItem.Text = "Procesar Préstamos Excel"
        '
        'ImportarPréstamoCompletoToolStripMenuItem
        '
        Me.ImportarPréstamoCompletoToolStripMenuItem.Name = "ImportarPréstamoCompletoToolStripMenuItem"
        Me.ImportarPréstamoCompletoToolStripMenuItem.Size = New Size(229, 22)
        Me.ImportarPréstamoCompletoToolStripMenuItem.Text = "Importar Préstamo Completo"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.DropDownItems.AddRange(New ToolStripItem() {Me.ToolStripMenuItem19, Me.ToolStripMenuItem20})
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New Size(229, 22)
        Me.ToolStripMenuItem18.Text = "De Cuotas"
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New Size(160, 22)
        Me.ToolStripMenuItem19.Text = "Cuotas Excel"
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New Size(160, 22)
        Me.ToolStripMenuItem20.Text = "Importar Cuotas"
        '
        'ToolStripSeparator80
        '
        Me.ToolStripSeparator80.Name = "ToolStripSeparator80"
        Me.ToolStripSeparator80.Size = New Size(226, 6)
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.DropDownItems.AddRange(New ToolStripItem() {Me.ToolStripMenuItem22, Me.ToolStripMenuItem23})
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New Size(229, 22)
        Me.ToolStripMenuItem21.Text = "De Moras"
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New Size(156, 22)
        Me.ToolStripMenuItem22.Text = "Moras Excel"
        '
        'ToolStripMenuItem23
        '
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Size = New Size(156, 22)
        Me.ToolStripMenuItem23.Text = "Importar Moras"
        '
        'ToolStripMenuItem24
        '
        Me.ToolStripMenuItem24.DropDownItems.AddRange(New ToolStripItem() {Me.ToolStripMenuItem25, Me.ToolStripMenuItem26})
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem24.Size = New Size(229, 22)
        Me.ToolStripMenuItem24.Text = "De Costos o Cargos"
        '
        'ToolStripMenuItem25
        '
        Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        Me.ToolStripMenuItem25.Size = New Size(209, 22)
        Me.ToolStripMenuItem25.Text = "Costos Excel"
        '
        'ToolStripMenuItem26
        '
        Me.ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        Me.ToolStripMenuItem26.Size = New Size(209, 22)
        Me.ToolStripMenuItem26.Text = "Importar Costos o Cargos"
        '
        'ToolStripMenuItem27
        '
        Me.ToolStripMenuItem27.DropDownItems.AddRange(New ToolStripItem() {Me.ToolStripMenuItem28, Me.ToolStripMenuItem29})
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Size = New Size(229, 22)
        Me.ToolStripMenuItem27.Text = "De Seguros"
        '
        'ToolStripMenuItem28
        '
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Size = New Size(165, 22)
        Me.ToolStripMenuItem28.Text = "Seguros Excel"
        '
        'ToolStripMenuItem29
        '
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Size = New Size(165, 22)
        Me.ToolStripMenuItem29.Text = "Importar Seguros"
        '
        'ToolStripSeparator81
        '
        Me.ToolStripSeparator81.Name = "ToolStripSeparator81"
        Me.ToolStripSeparator81.Size = New Size(226, 6)
        '
        'ToolStripMenuItem30
        '
        Me.ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        Me.ToolStripMenuItem30.Size = New Size(229, 22)
        Me.ToolStripMenuItem30.Text = "De Seguimientos"
        Me.ToolStripMenuItem30.Visible = False
        '
        'ToolStripMenuItem31
        '
        Me.ToolStripMenuItem31.Name = "ToolStripMenuItem31"
        Me.ToolStripMenuItem31.Size = New Size(229, 22)
        Me.ToolStripMenuItem31.Text = "De Grupos"
        Me.ToolStripMenuItem31.Visible = False
        '
        'ToolStripMenuItem32
        '
        Me.ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        Me.ToolStripMenuItem32.Size = New Size(229, 22)
        Me.ToolStripMenuItem32.Text = "De Agrupaciones"
        Me.ToolStripMenuItem32.Visible = False
        '
        'ToolStripSeparator82
        '
        Me.ToolStripSeparator82.Name = "ToolStripSeparator82"
        Me.ToolStripSeparator82.Size = New Size(226, 6)
        Me.ToolStripSeparator82.Visible = False
        '
        'ToolStripMenuItem33
        '
        Me.ToolStripMenuItem33.DropDownItems.AddRange(New ToolStripItem() {Me.ToolStripMenuItem34, Me.ToolStripMenuItem35})
        Me.ToolStripMenuItem33.Name = "ToolStripMenuItem33"
        Me.ToolStripMenuItem33.Size = New Size(229, 22)
        Me.ToolStripMenuItem33.Text = "De Cuentas de Aportes"
        '
        'ToolStripMenuItem34
        '
        Me.ToolStripMenuItem34.Name = "ToolStripMenuItem34"
        Me.ToolStripMenuItem34.Size = New Size(226, 22)
        Me.ToolStripMenuItem34.Text = "Cuentas de Aportes Excel"
        '
        'ToolStripMenuItem35
        '
        Me.ToolStripMenuItem35.Name = "ToolStripMenuItem35"
        Me.ToolStripMenuItem35.Size = New Size(226, 22)
        Me.ToolStripMenuItem35.Text = "Importar Cuentas de Aportes"
        '
        'ToolStripMenuItem36
        '
        Me.ToolStripMenuItem36.DropDownItems.AddRange(New ToolStripItem() {Me.ToolStripMenuItem37, Me.ToolStripMenuItem38})
        Me.ToolStripMenuItem36.Name = "ToolStripMenuItem36"
        Me.ToolStripMenuItem36.Size = New Size(229, 22)
        Me.ToolStripMenuItem36.Text = "De Transacciones de Aportes"
        '
        'ToolStripMenuItem37
        '
        Me.ToolStripMenuItem37.Name = "ToolStripMenuItem37"
        Me.ToolStripMenuItem37.Size = New Size(256, 22)
        Me.ToolStripMenuItem37.Text = "Transacciones de Aportes Excel"
        '
        'ToolStripMenuItem38
        '
        Me.ToolStripMenuItem38.Name = "ToolStripMenuItem38"
        Me.ToolStripMenuItem38.Size = New Size(256, 22)
        Me.ToolStripMenuItem38.Text = "Importar Transacciones de Aportes"
        '
        'ToolStripSeparator83
        '
        Me.ToolStripSeparator83.Name = "ToolStripSeparator83"
        Me.ToolStripSeparator83.Size = New Size(226, 6)
        '
        'ToolStripMenuItem45
        '
        Me.ToolStripMenuItem45.DropDownItems.AddRange(New ToolStripItem() {Me.ToolStripMenuItem46, Me.ToolStripMenuItem47})
        Me.ToolStripMenuItem45.Name = "ToolStripMenuItem45"
        Me.ToolStripMenuItem45.Size = New Size(229, 22)
        Me.ToolStripMenuItem45.Text = "De Pagos Por Desglose"
        '
        'ToolStripMenuItem46
        '
        Me.ToolStripMenuItem46.Name = "ToolStripMenuItem46"
        Me.ToolStripMenuItem46.Size = New Size(226, 22)
        Me.ToolStripMenuItem46.Text = "Pagos por Desglose Excel"
        '
        'ToolStripMenuItem47
        '
        Me.ToolStripMenuItem47.Name = "ToolStripMenuItem47"
        Me.ToolStripMenuItem47.Size = New Size(226, 22)
        Me.ToolStripMenuItem47.Text = "Importar Pagos Por Desglose"
        '
        'ToolStripSeparator69
        '
        Me.ToolStripSeparator69.Name = "ToolStripSeparator69"
        Me.ToolStripSeparator69.Size = New Size(226, 6)
        '
        'DeGarantíasToolStripMenuItem
        '
        Me.DeGarantíasToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.GarantíasExcelToolStripMenuItem, Me.ImportarGarantíasToolStripMenuItem})
        Me.DeGarantíasToolStripMenuItem.Name = "DeGarantíasToolStripMenuItem"
        Me.DeGarantíasToolStripMenuItem.Size = New Size(229, 22)
        Me.DeGarantíasToolStripMenuItem.Text = "De Garantías"
        '
        'GarantíasExcelToolStripMenuItem
        '
        Me.GarantíasExcelToolStripMenuItem.Name = "GarantíasExcelToolStripMenuItem"
        Me.GarantíasExcelToolStripMenuItem.Size = New Size(172, 22)
        Me.GarantíasExcelToolStripMenuItem.Text = "Garantías Excel"
        '
        'ImportarGarantíasToolStripMenuItem
        '
        Me.ImportarGarantíasToolStripMenuItem.Name = "ImportarGarantíasToolStripMenuItem"
        Me.ImportarGarantíasToolStripMenuItem.Size = New Size(172, 22)
        Me.ImportarGarantíasToolStripMenuItem.Text = "Importar Garantías"
        '
        'PresTentToolStripMenuItem
        '
        Me.PresTentToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.OtrosPlanesToolStripMenuItem, Me.AdquirirLicenciaGratisToolStripMenuItem, Me.ToolStripSeparator56, Me.PlanCorrienteToolStripMenuItem, Me.ActivarToolStripMenuItem, Me.RegistrarPresTentToolStripMenuItem, Me.ToolStripSeparator17, Me.ServiciosToolStripMenuItem, Me.ActivarServicioToolStripMenuItem, Me.ToolStripSeparator23, Me.CambiarTamañoToolStripMenuItem, Me.AutomatizaciónDeOfficeToolStripMenuItem, Me.EncapsularToolStripMenuItem, Me.DesEncapsularToolStripMenuItem, Me.ToolStripSeparator18, Me.AplicarParcheToolStripMenuItem, Me.ToolStripSeparator35, Me.SerDistribuidorToolStripMenuItem, Me.ToolStripSeparator66})
        Me.PresTentToolStripMenuItem.Image = My.Resources.Resources.c101
        Me.PresTentToolStripMenuItem.Name = "PresTentToolStripMenuItem"
        Me.PresTentToolStripMenuItem.Size = New Size(60, 39)
        Me.PresTentToolStripMenuItem.Text = "Sistema"
        Me.PresTentToolStripMenuItem.TextImageRelation = TextImageRelation.ImageAboveText
        '
        'OtrosPlanesToolStripMenuItem
        '
        Me.OtrosPlanesToolStripMenuItem.Name = "OtrosPlanesToolStripMenuItem"
        Me.OtrosPlanesToolStripMenuItem.Size = New Size(210, 22)
        Me.OtrosPlanesToolStripMenuItem.Text = "Ver Precios"
        Me.OtrosPlanesToolStripMenuItem.Visible = False
        '
        'AdquirirLicenciaGratisToolStripMenuItem
        '
        Me.AdquirirLicenciaGratisToolStripMenuItem.Name = "AdquirirLicenciaGratisToolStripMenuItem"
        Me.AdquirirLicenciaGratisToolStripMenuItem.Size = New Size(210, 22)
        Me.AdquirirLicenciaGratisToolStripMenuItem.Text = "Adquirir Licencia Gratis"
        Me.AdquirirLicenciaGratisToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator56
        '
        Me.ToolStripSeparator56.Name = "ToolStripSeparator56"
        Me.ToolStripSeparator56.Size = New Size(207, 6)
        '
        'PlanCorrienteToolStripMenuItem
        '
        Me.PlanCorrienteToolStripMenuItem.Enabled = False
        Me.PlanCorrienteToolStripMenuItem.Name = "PlanCorrienteToolStripMenuItem"
        Me.PlanCorrienteToolStripMenuItem.Size = New Size(210, 22)
        Me.PlanCorrienteToolStripMenuItem.Text = "Licencia Corriente"
        '
        'ActivarToolStripMenuItem
        '
        Me.ActivarToolStripMenuItem.Enabled = False
        Me.ActivarToolStripMenuItem.Name = "ActivarToolStripMenuItem"
        Me.ActivarToolStripMenuItem.Size = New Size(210, 22)
        Me.ActivarToolStripMenuItem.Text = "Activar Licencia"
        '
        'RegistrarPresTentToolStripMenuItem
        '
        Me.RegistrarPresTentToolStripMenuItem.Enabled = False
        Me.RegistrarPresTentToolStripMenuItem.Name = "RegistrarPresTentToolStripMenuItem"
        Me.RegistrarPresTentToolStripMenuItem.Size = New Size(210, 22)
        Me.RegistrarPresTentToolStripMenuItem.Text = "Registrar TalteNo"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New Size(207, 6)
        '
        'ServiciosToolStripMenuItem
        '
        Me.ServiciosToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.RespaldosFTPToolStripMenuItem, Me.ServicioTécnicoToolStripMenuItem, Me.HospedajeDeDatosToolStripMenuItem, Me.SolicitudesWebToolStripMenuItem, Me.ServiciosWebToolStripMenuItem})
        Me.ServiciosToolStripMenuItem.Name = "ServiciosToolStripMenuItem"
        Me.ServiciosToolStripMenuItem.Size = New Size(210, 22)
        Me.ServiciosToolStripMenuItem.Text = "Servicios"
        '
        'RespaldosFTPToolStripMenuItem
        '
        Me.RespaldosFTPToolStripMenuItem.Name = "RespaldosFTPToolStripMenuItem"
        Me.RespaldosFTPToolStripMenuItem.Size = New Size(191, 22)
        Me.RespaldosFTPToolStripMenuItem.Text = "Seguridad De Backups"
        Me.RespaldosFTPToolStripMenuItem.Visible = False
        '
        'ServicioTécnicoToolStripMenuItem
        '
        Me.ServicioTécnicoToolStripMenuItem.Name = "ServicioTécnicoToolStripMenuItem"
        Me.ServicioTécnicoToolStripMenuItem.Size = New Size(191, 22)
        Me.ServicioTécnicoToolStripMenuItem.Text = "Servicio Técnico"
        '
        'HospedajeDeDatosToolStripMenuItem
        '
        Me.HospedajeDeDatosToolStripMenuItem.Name = "HospedajeDeDatosToolStripMenuItem"
        Me.HospedajeDeDatosToolStripMenuItem.Size = New Size(191, 22)
        Me.HospedajeDeDatosToolStripMenuItem.Text = "Datos En Nube"
        '
        'SolicitudesWebToolStripMenuItem
        '
        Me.SolicitudesWebToolStripMenuItem.Name = "SolicitudesWebToolStripMenuItem"
        Me.SolicitudesWebToolStripMenuItem.Size = New Size(191, 22)
        Me.SolicitudesWebToolStripMenuItem.Text = "Solicitudes Web"
        '
        'ServiciosWebToolStripMenuItem
        '
        Me.ServiciosWebToolStripMenuItem.Name = "ServiciosWebToolStripMenuItem"
        Me.ServiciosWebToolStripMenuItem.Size = New Size(191, 22)
        Me.ServiciosWebToolStripMenuItem.Text = "Servicios Web"
        '
        'ActivarServicioToolStripMenuItem
        '
        Me.ActivarServicioToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.ExtenderCapacidadToolStripMenuItem, Me.ToolStripSeparator31, Me.ExtenderSoporteToolStripMenuItem, Me.ActivarHospedajeDeDatosToolStripMenuItem, Me.ToolStripSeparator32, Me.ActivarSoporteEquiposToolStripMenuItem, Me.ActivarSoporteAPIToolStripMenuItem, Me.ToolStripSeparator61, Me.ActivarEquipoRemotoToolStripMenuItem, Me.RetirarEquipoRemotoToolStripMenuItem, Me.ToolStripSeparator62, Me.ActivarEquipoMóvilToolStripMenuItem, Me.RetirarEquiposMóvilToolStripMenuItem, Me.ToolStripSeparator28, Me.ActivarRespaldosRemotosToolStripMenuItem, Me.ActivarAppDEMOToolStripMenuItem})
        Me.ActivarServicioToolStripMenuItem.Name = "ActivarServicioToolStripMenuItem"
        Me.ActivarServicioToolStripMenuItem.Size = New Size(210, 22)
        Me.ActivarServicioToolStripMenuItem.Text = "Activar Servicio"
        '
        'ExtenderCapacidadToolStripMenuItem
        '
        Me.ExtenderCapacidadToolStripMenuItem.Name = "ExtenderCapacidadToolStripMenuItem"
        Me.ExtenderCapacidadToolStripMenuItem.Size = New Size(220, 22)
        Me.ExtenderCapacidadToolStripMenuItem.Text = "Extender Capacidad"
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New Size(217, 6)
        '
        'ExtenderSoporteToolStripMenuItem
        '
        Me.ExtenderSoporteToolStripMenuItem.Name = "ExtenderSoporteToolStripMenuItem"
        Me.ExtenderSoporteToolStripMenuItem.Size = New Size(220, 22)
        Me.ExtenderSoporteToolStripMenuItem.Text = "Activar Soporte Técnico"
        '
        'ActivarHospedajeDeDatosToolStripMenuItem
        '
        Me.ActivarHospedajeDeDatosToolStripMenuItem.Name = "ActivarHospedajeDeDatosToolStripMenuItem"
        Me.ActivarHospedajeDeDatosToolStripMenuItem.Size = New Size(220, 22)
        Me.ActivarHospedajeDeDatosToolStripMenuItem.Text = "Activar Hospedaje De Datos"
        '
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        Me.ToolStripSeparator32.Size = New Size(217, 6)
        '
        'ActivarSoporteEquiposToolStripMenuItem
        '
        Me.ActivarSoporteEquiposToolStripMenuItem.Name = "ActivarSoporteEquiposToolStripMenuItem"
        Me.ActivarSoporteEquiposToolStripMenuItem.Size = New Size(220, 22)
        Me.ActivarSoporteEquiposToolStripMenuItem.Text = "Activar Soporte Equipos"
        '
        'ActivarSoporteAPIToolStripMenuItem
        '
        Me.ActivarSoporteAPIToolStripMenuItem.Name = "ActivarSoporteAPIToolStripMenuItem"
        Me.ActivarSoporteAPIToolStripMenuItem.Size = New Size(220, 22)
        Me.ActivarSoporteAPIToolStripMenuItem.Text = "Activar Soporte API"
        '
        'ToolStripSeparator61
        '
        Me.ToolStripSeparator61.Name = "ToolStripSeparator61"
        Me.ToolStripSeparator61.Size = New Size(217, 6)
        '
        'ActivarEquipoRemotoToolStripMenuItem
        '
        Me.ActivarEquipoRemotoToolStripMenuItem.Name = "ActivarEquipoRemotoToolStripMenuItem"
        Me.ActivarEquipoRemotoToolStripMenuItem.Size = New Size(220, 22)
        Me.ActivarEquipoRemotoToolStripMenuItem.Text = "Activar Equipo Remoto"
        '
        'RetirarEquipoRemotoToolStripMenuItem
        '
        Me.RetirarEquipoRemotoToolStripMenuItem.Name = "RetirarEquipoRemotoToolStripMenuItem"
        Me.RetirarEquipoRemotoToolStripMenuItem.Size = New Size(220, 22)
        Me.RetirarEquipoRemotoToolStripMenuItem.Text = "Retirar Equipos Remoto"
        '
        'ToolStripSeparator62
        '
        Me.ToolStripSeparator62.Name = "ToolStripSeparator62"
        Me.ToolStripSeparator62.Size = New Size(217, 6)
        '
        'ActivarEquipoMóvilToolStripMenuItem
        '
        Me.ActivarEquipoMóvilToolStripMenuItem.Name = "ActivarEquipoMóvilToolStripMenuItem"
        Me.ActivarEquipoMóvilToolStripMenuItem.Size = New Size(220, 22)
        Me.ActivarEquipoMóvilToolStripMenuItem.Text = "Activar Web API"
        '
        'RetirarEquiposMóvilToolStripMenuItem
        '
        Me.RetirarEquiposMóvilToolStripMenuItem.Name = "RetirarEquiposMóvilToolStripMenuItem"
        Me.RetirarEquiposMóvilToolStripMenuItem.Size = New Size(220, 22)
        Me.RetirarEquiposMóvilToolStripMenuItem.Text = "Retirar Web APIs"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New Size(217, 6)
        '
        'ActivarRespaldosRemotosToolStripMenuItem
        '
        Me.ActivarRespaldosRemotosToolStripMenuItem.Name = "ActivarRespaldosRemotosToolStripMenuItem"
        Me.ActivarRespaldosRemotosToolStripMenuItem.Size = New Size(220, 22)
        Me.ActivarRespaldosRemotosToolStripMenuItem.Text = "Activar Respaldos Remotos"
        Me.ActivarRespaldosRemotosToolStripMenuItem.Visible = False
        '
        'ActivarAppDEMOToolStripMenuItem
        '
        Me.ActivarAppDEMOToolStripMenuItem.Name = "ActivarAppDEMOToolStripMenuItem"
        Me.ActivarAppDEMOToolStripMenuItem.Size = New Size(220, 22)
        Me.ActivarAppDEMOToolStripMenuItem.Text = "Activar App DEMO"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New Size(207, 6)
        '
        'CambiarTamañoToolStripMenuItem
        '
        Me.CambiarTamañoToolStripMenuItem.Name = "CambiarTamañoToolStripMenuItem"
        Me.CambiarTamañoToolStripMenuItem.Size = New Size(210, 22)
        Me.CambiarTamañoToolStripMenuItem.Text = "Cambiar Tamaño"
        Me.CambiarTamañoToolStripMenuItem.Visible = False
        '
        'AutomatizaciónDeOfficeToolStripMenuItem
        '
        Me.AutomatizaciónDeOfficeToolStripMenuItem.Name = "AutomatizaciónDeOfficeToolStripMenuItem"
        Me.AutomatizaciónDeOfficeToolStripMenuItem.Size = New Size(210, 22)
        Me.AutomatizaciónDeOfficeToolStripMenuItem.Text = "Automatización De Office"
        '
        'EncapsularToolStripMenuItem
        '
        Me.EncapsularToolStripMenuItem.Name = "EncapsularToolStripMenuItem"
        Me.EncapsularToolStripMenuItem.Size = New Size(210, 22)
        Me.EncapsularToolStripMenuItem.Text = "Encapsular"
        '
        'DesEncapsularToolStripMenuItem
        '
        Me.DesEncapsularToolStripMenuItem.Name = "DesEncapsularToolStripMenuItem"
        Me.DesEncapsularToolStripMenuItem.Size = New Size(210, 22)
        Me.DesEncapsularToolStripMenuItem.Text = "DesEncapsular"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New Size(207, 6)
        '
        'AplicarParcheToolStripMenuItem
        '
        Me.AplicarParcheToolStripMenuItem.Name = "AplicarParcheToolStripMenuItem"
        Me.AplicarParcheToolStripMenuItem.Size = New Size(210, 22)
        Me.AplicarParcheToolStripMenuItem.Text = "Actualizar con Parche"
        '
        'ToolStripSeparator35
        '
        Me.ToolStripSeparator35.Name = "ToolStripSeparator35"
        Me.ToolStripSeparator35.Size = New Size(207, 6)
        '
        'SerDistribuidorToolStripMenuItem
        '
        Me.SerDistribuidorToolStripMenuItem.Name = "SerDistribuidorToolStripMenuItem"
        Me.SerDistribuidorToolStripMenuItem.Size = New Size(210, 22)
        Me.SerDistribuidorToolStripMenuItem.Text = "Ser Distribuidor"
        Me.SerDistribuidorToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator66
        '
        Me.ToolStripSeparator66.Name = "ToolStripSeparator66"
        Me.ToolStripSeparator66.Size = New Size(207, 6)
        '
        'AyudaToolStripMenuItem
        '
        Me.AyudaToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.VideosDeEntrenamientosToolStripMenuItem, Me.ManualDeUsoToolStripMenuItem, Me.ToolStripSeparator59, Me.IniciarSesiónDeAsistenciaToolStripMenuItem, Me.AsistenciaRemotaToolStripMenuItem, Me.ContactarnosToolStripMenuItem, Me.ToolStripSeparator25, Me.ParticiparEnMejorarToolStripMenuItem, Me.ACercaDeToolStripMenuItem, Me.ToolStripSeparator11})
        Me.AyudaToolStripMenuItem.Image = My.Resources.Resources.help
        Me.AyudaToolStripMenuItem.Name = "AyudaToolStripMenuItem"
        Me.AyudaToolStripMenuItem.Size = New Size(53, 39)
        Me.AyudaToolStripMenuItem.Text = "Ayuda"
        Me.AyudaToolStripMenuItem.TextImageRelation = TextImageRelation.ImageAboveText
        '
        'VideosDeEntrenamientosToolStripMenuItem
        '
        Me.VideosDeEntrenamientosToolStripMenuItem.Name = "VideosDeEntrenamientosToolStripMenuItem"
        Me.VideosDeEntrenamientosToolStripMenuItem.Size = New Size(211, 22)
        Me.VideosDeEntrenamientosToolStripMenuItem.Text = "Videos de Entrenamientos"
        '
        'ManualDeUsoToolStripMenuItem
        '
        Me.ManualDeUsoToolStripMenuItem.Name = "ManualDeUsoToolStripMenuItem"
        Me.ManualDeUsoToolStripMenuItem.Size = New Size(211, 22)
        Me.ManualDeUsoToolStripMenuItem.Text = "Manual de Uso"
        '
        'ToolStripSeparator59
        '
        Me.ToolStripSeparator59.Name = "ToolStripSeparator59"
        Me.ToolStripSeparator59.Size = New Size(208, 6)
        '
        'IniciarSesiónDeAsistenciaToolStripMenuItem
        '
        Me.IniciarSesiónDeAsistenciaToolStripMenuItem.Name = "IniciarSesiónDeAsistenciaToolStripMenuItem"
        Me.IniciarSesiónDeAsistenciaToolStripMenuItem.Size = New Size(211, 22)
        Me.IniciarSesiónDeAsistenciaToolStripMenuItem.Text = "Crear Petición de Soporte"
        '
        'AsistenciaRemotaToolStripMenuItem
        '
        Me.AsistenciaRemotaToolStripMenuItem.Name = "AsistenciaRemotaToolStripMenuItem"
        Me.AsistenciaRemotaToolStripMenuItem.Size = New Size(211, 22)
        Me.AsistenciaRemotaToolStripMenuItem.Text = "Asistencia Remota"
        '
        'ContactarnosToolStripMenuItem
        '
        Me.ContactarnosToolStripMenuItem.Name = "ContactarnosToolStripMenuItem"
        Me.ContactarnosToolStripMenuItem.Size = New Size(211, 22)
        Me.ContactarnosToolStripMenuItem.Text = "Contactarnos"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New Size(208, 6)
        '
        'ParticiparEnMejorarToolStripMenuItem
        '
        Me.ParticiparEnMejorarToolStripMenuItem.Name = "ParticiparEnMejorarToolStripMenuItem"
        Me.ParticiparEnMejorarToolStripMenuItem.Size = New Size(211, 22)
        Me.ParticiparEnMejorarToolStripMenuItem.Text = "Participar en Mejorar"
        '
        'ACercaDeToolStripMenuItem
        '
        Me.ACercaDeToolStripMenuItem.Name = "ACercaDeToolStripMenuItem"
        Me.ACercaDeToolStripMenuItem.Size = New Size(211, 22)
        Me.ACercaDeToolStripMenuItem.Text = "Info de Sistema"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New Size(208, 6)
        '
        'PréstamosCumpliendoToolStripMenuItem1
        '
        Me.PréstamosCumpliendoToolStripMenuItem1.Enabled = False
        Me.PréstamosCumpliendoToolStripMenuItem1.Name = "PréstamosCumpliendoToolStripMenuItem1"
        Me.PréstamosCumpliendoToolStripMenuItem1.Size = New Size(206, 22)
        Me.PréstamosCumpliendoToolStripMenuItem1.Text = "Contratos Cumpliendo"
        '
        'statusBar
        '
        Me.statusBar.ImageScalingSize = New Size(20, 20)
        Me.statusBar.Items.AddRange(New ToolStripItem() {Me.statusText, Me.statusProgressBar})
        Me.statusBar.Location = New Point(0, 669)
        Me.statusBar.Name = "statusBar"
        Me.statusBar.RenderMode = ToolStripRenderMode.Professional
        Me.statusBar.Size = New Size(1100, 26)
        Me.statusBar.TabIndex = 9
        '
        'statusText
        '
        Me.statusText.AutoSize = False
        Me.statusText.AutoToolTip = True
        Me.statusText.BackColor = SystemColors.GradientInactiveCaption
        Me.statusText.Name = "statusText"
        Me.statusText.Size = New Size(865, 21)
        Me.statusText.TextAlign = ContentAlignment.MiddleLeft
        '
        'statusProgressBar
        '
        Me.statusProgressBar.Alignment = ToolStripItemAlignment.Right
        Me.statusProgressBar.BackColor = SystemColors.InactiveCaption
        Me.statusProgressBar.ForeColor = SystemColors.InactiveCaption
        Me.statusProgressBar.Name = "statusProgressBar"
        Me.statusProgressBar.Size = New Size(180, 20)
        Me.statusProgressBar.Step = 1
        '
        'tmrAutoClose
        '
        Me.tmrAutoClose.Interval = 2000
        '
        'tmrCloseSplash
        '
        Me.tmrCloseSplash.Interval = 4000
        '
        'ldrTimer
        '
        Me.ldrTimer.Interval = 120000
        '
        'picRemoteServer
        '
        Me.picRemoteServer.Image = My.Resources.Resources._3Towers
        Me.picRemoteServer.Location = New Point(1077, 40)
        Me.picRemoteServer.Name = "picRemoteServer"
        Me.picRemoteServer.Size = New Size(20, 20)
        Me.picRemoteServer.TabIndex = 16
        Me.picRemoteServer.TabStop = False
        '
        'tmrBackup
        '
        Me.tmrBackup.Interval = 60000
        '
        'oWebBrowser
        '
        Me.oWebBrowser.Location = New Point(1040, 12)
        Me.oWebBrowser.MinimumSize = New Size(1, 1)
        Me.oWebBrowser.Name = "oWebBrowser"
        Me.oWebBrowser.ScriptErrorsSuppressed = True
        Me.oWebBrowser.ScrollBarsEnabled = False
        Me.oWebBrowser.Size = New Size(26, 16)
        Me.oWebBrowser.TabIndex = 26
        Me.oWebBrowser.Url = New Uri("https://social.example/posts/1/", UriKind.Absolute)
        Me.oWebBrowser.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = SystemColors.Window
        Me.TextBox1.Location = New Point(1072, 9)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New Size(28, 19)
        Me.TextBox1.TabIndex = 27
        Me.TextBox1.Visible = False
        '
        'lblHistorialAlertasInformativas
        '
        Me.lblHistorialAlertasInformativas.AutoSize = True
        Me.lblHistorialAlertasInformativas.Font = New Font("Microsoft Sans Serif", 10.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Me.lblHistorialAlertasInformativas.Location = New Point(832, 43)
        Me.lblHistorialAlertasInformativas.Name = "lblHistorialAlertasInformativas"
        Me.lblHistorialAlertasInformativas.Size = New Size(240, 17)
        Me.lblHistorialAlertasInformativas.TabIndex = 28
        Me.lblHistorialAlertasInformativas.Text = "Historial de Alertas Informativas"
        '
        'logoPictureBox
        '
        Me.logoPictureBox.ErrorImage = My.Resources.Resources.Evrifen_Name_Logo_278x39_12_30_2015
        Me.logoPictureBox.Image = My.Resources.Resources.Evrifen_Name_Logo_278x39_12_30_2015
        Me.logoPictureBox.ImeMode = ImeMode.NoControl
        Me.logoPictureBox.Location = New Point(819, 0)
        Me.logoPictureBox.Name = "logoPictureBox"
        Me.logoPictureBox.Size = New Size(281, 40)
        Me.logoPictureBox.TabIndex = 35
        Me.logoPictureBox.TabStop = False
        '
        'tmrWordCleanUp
        '
        Me.tmrWordCleanUp.Interval = 600000
        '
        'frmPresTent
        '
        Me.AutoScaleDimensions = New SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = SystemColors.GradientInactiveCaption
        Me.ClientSize = New Size(1100, 695)
        Me.Controls.Add(Me.logoPictureBox)
        Me.Controls.Add(Me.lblHistorialAlertasInformativas)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.oWebBrowser)
        Me.Controls.Add(Me.picRemoteServer)
        Me.Controls.Add(Me.statusBar)
        Me.Controls.Add(Me.presTentMenu)
        Me.Controls.Add(Me.tabFrame)
        Me.Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.presTentMenu
        Me.MaximizeBox = False
        Me.MaximumSize = New Size(1160, 760)
        Me.Name = "frmPresTent"
        Me.SizeGripStyle = SizeGripStyle.Show
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "TalteNo"
        Me.tabFrame.ResumeLayout(False)
        Me.TabPrestamos.ResumeLayout(False)
        Me.TabPrestamos.PerformLayout()
        Me.TabClientes.ResumeLayout(False)
        Me.TabClientes.PerformLayout()
        Me.TabReHumanos.ResumeLayout(False)
        Me.TabReHumanos.PerformLayout()
        Me.TabSeguros.ResumeLayout(False)
        Me.TabSeguros.PerformLayout()
        Me.TabContabilidad.ResumeLayout(False)
        Me.TabContabilidad.PerformLayout()
        Me.TabPOS.ResumeLayout(False)
        Me.TabPOS.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabInicio.ResumeLayout(False)
        Me.presTentMenu.ResumeLayout(False)
        Me.presTentMenu.PerformLayout()
        Me.statusBar.ResumeLayout(False)
        Me.statusBar.PerformLayout()
        CType(Me.picRemoteServer, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.logoPictureBox, ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
