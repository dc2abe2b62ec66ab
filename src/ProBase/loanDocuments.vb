Namespace Global.ProBase
    Partial Public Class loanDocuments
        Inherits Global.CoreDB.coreData
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("M1")
        End Sub
        Public Function actualizarCuota(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L9")
        End Function
        Public Function actualizarPrestamo(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L26")
        End Function
        Public Function ActualizarPrestamoBalances(ParamArray args() As Object) As Object
            Throw New NotImplementedException("P5")
        End Function
        Public Function anularCuotaDeSeguro(ParamArray args() As Object) As Object
            Throw New NotImplementedException("H7")
        End Function
        Public Function anularMora(ParamArray args() As Object) As Object
            Throw New NotImplementedException("P8")
        End Function
        Public Function buscarCliente(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L3")
        End Function
        Public Function calcularInteres(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L32")
        End Function
        Public Function calcularSaldo(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L9")
        End Function
        Public Function cambiarWebPage(ParamArray args() As Object) As Object
            Throw New NotImplementedException("W2")
        End Function
        Public Function cargarDigitalCopia(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L36")
        End Function
        Public Function cargarDigitalCopiaDeDocumento(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L36")
        End Function
        Public Function cargarTransaccion(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L10")
        End Function
        Public Function CertificacionDeSaldo(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L36")
        End Function
        Public Function changeParametro(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L8")
        End Function
        Public Function confirmarEmbargo(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L35")
        End Function
        Public Property coreDataCopy As Object
        Public Function costosLegales(ParamArray args() As Object) As Object
            Throw New NotImplementedException("P5")
        End Function
        Public Function crearDemanda(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L34")
        End Function
        Public Function createCuotas(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L10")
        End Function
        Public Function createInstances(ParamArray args() As Object) As Object
            Throw New NotImplementedException("H1")
        End Function
        Public Property curPrestamoID As Object
        Public Property currentDate As Object
        Public Property currentTime As Object
        Public Property dbConnect As Object
        Public Function desactivarCosto(ParamArray args() As Object) As Object
            Throw New NotImplementedException("P5")
        End Function
        Public Function desactivarPendientes(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L31")
        End Function
        Public Function descargarDigitalCopia(Optional a1 As Object = Nothing, Optional a2 As Object = Nothing, Optional a3 As Object = Nothing, Optional a4 As Object = Nothing, Optional a5 As Object = Nothing, Optional a6 As Object = Nothing) As Object
            Throw New NotImplementedException("L36")
        End Function
        Public Function descontarMoras(ParamArray args() As Object) As Object
            Throw New NotImplementedException("P10")
        End Function
        Public Function descuentosEnMoras(ParamArray args() As Object) As Object
            Throw New NotImplementedException("P10")
        End Function
        Public Function DesgloseDeCambioDeMonedaEmpleado(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R9")
        End Function
        Public Function DesgloseDeCambioDeMonedaGeneral(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R9")
        End Function
        Public Function DesgloseDeCambioDeMonedaSucursal(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R9")
        End Function
        Public Function DesgloseDeCobros(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R4")
        End Function
        Public Function DesgloseDeCobrosAnulados(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R4")
        End Function
        Public Function DesgloseDeCobrosenPrestamos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R4")
        End Function
        Public Function DesgloseDeCobrosExcel(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R4")
        End Function
        Public Function DesgloseDeCobrosPorCliente(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R5")
        End Function
        Public Function DesgloseDeCobrosporEmpleado(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R4")
        End Function
        Public Function DesgloseDeCobrosporEmpleadoPorPrestamos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R4")
        End Function
        Public Function DesgloseDeCobrosPorPrestamos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R4")
        End Function
        Public Function DesgloseDeCostos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R11")
        End Function
        Public Function DesgloseDePrestamos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R3")
        End Function
        Public Function DesgloseDePrestamosActivos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R3")
        End Function
        Public Function DesgloseDePrestamosActivosPorEmpleado(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R3")
        End Function
        Public Function DesgloseDePrestamosActivosSucursal(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R3")
        End Function
        Public Function DesgloseDePrestamosGestionados(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R3")
        End Function
        Public Function DesgloseDePrestamosPorEmpleado(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R3")
        End Function
        Public Function DesgloseDePrestamosSaldados(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R3")
        End Function
        Public Function DesgloseDePrestamosSaldadosPorEmpleado(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R3")
        End Function
        Public Function DesgloseDePrestamosSaldadosSucursal(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R3")
        End Function
        Public Function DesgloseDePrestamosSucursal(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R3")
        End Function
        Public Function DesgloseDePrestamosSucursalTodos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R3")
        End Function
        Public Function DesgloseDeTodosPrestamosPorEmpleado(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R3")
        End Function
        Public Function DesgloseEnExcel(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R5")
        End Function
        Public Function detallesDePrestamo(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R18")
        End Function
        Public Property downloadParametro As Object
        Public Sub DownloadProgress()
            Throw New NotImplementedException("A11")
        End Sub
        Public Function editarPrestamo(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L11")
        End Function
        Public Function eliminarCosto(ParamArray args() As Object) As Object
            Throw New NotImplementedException("P5")
        End Function
        Public Function eliminarPago(ParamArray args() As Object) As Object
            Throw New NotImplementedException("P3")
        End Function
        Public Function eliminarSegurosActivos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("H7")
        End Function
        Public Function emailEmpleado(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L10")
        End Function
        Public Property empleadoID As Object
        Public Function enviarImageEnWhatsApp(ParamArray args() As Object) As Object
            Throw New NotImplementedException("W10")
        End Function
        Public Function esRefinanciable(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L5")
        End Function
        Public Property estaAutorizado As Object
        Public Function excluirDiasFestivos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L28")
        End Function
        Public Property filePath As Object
        Public Function formularioDeSolicitud(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C9")
        End Function
        Public Function guardarAnotaciones(Optional a1 As Object = Nothing, Optional a2 As Object = Nothing, Optional a3 As Object = Nothing, Optional a4 As Object = Nothing, Optional a5 As Object = Nothing, Optional a6 As Object = Nothing, Optional a7 As Object = Nothing, Optional a8 As Object = Nothing, Optional a9 As Object = Nothing, Optional a10 As Object = Nothing, Optional a11 As Object = Nothing, Optional a12 As Object = Nothing) As Object
            Throw New NotImplementedException("L31")
        End Function
        Public Function guardarDigitalCopia(ParamArray args() As Object) As Object
            Throw New NotImplementedException("W10")
        End Function
        Public Function indiceDeEficienciaReport(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R13")
        End Function
        Public Function InformeDeCarterasHasta(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R15")
        End Function
        Public Function InformeDeCobros(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R14")
        End Function
        Public Function InformeDeCobrosHasta(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R14")
        End Function
        Public Function InformeDeCobrosPotenciales(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R16")
        End Function
        Public Function InformeDeCuotasVencidas(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R16")
        End Function
        Public Function IngresosCobrados(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R1")
        End Function
        Public Function IngresosCobradosporEmpleado(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R1")
        End Function
        Public Function IngresosGanados(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R1")
        End Function
        Public Function IngresosGenerales(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R1")
        End Function
        Public Property isRegularLoan As Object
        Public Function itinerarioDePagos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R18")
        End Function
        Public Property loanBaseCopy As Object
        Public Function mensajeDeCobroPorWhatsApp(ParamArray args() As Object) As Object
            Throw New NotImplementedException("W10")
        End Function
        Public Function modificarEstado(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L31")
        End Function
        Public Property oLoans As Global.loanBase.loanManager
        Public Property oNotificaciones As Global.ProBase.Notificaciones
        Public Property oReportes As Object
        Public Property oSaldos As Object
        Public Function ponerEnColeccion(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L31")
        End Function
        Public Function prepareEmail(ParamArray args() As Object) As Object
            Throw New NotImplementedException("W3")
        End Function
        Public Function prestamosAtrasadosReport(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R13")
        End Function
        Public Function prestamosGestionados(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R2")
        End Function
        Public Function prestamosSaldados(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L5")
        End Function
        Public Function ProcesarCuotasDeSeguros(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L10")
        End Function
        Public Function procesarDesgloseSaldosEnPrestamos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R17")
        End Function
        Public Function procesarEstadoDePrestamos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R17")
        End Function
        Public Function procesarPerfilDePrestamos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R18")
        End Function
        Public Function processIndex(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L12")
        End Function
        Public Function reacreditarCuota(ParamArray args() As Object) As Object
            Throw New NotImplementedException("P3")
        End Function
        Public Function recalcularMora(ParamArray args() As Object) As Object
            Throw New NotImplementedException("P9")
        End Function
        Public Sub recalcularMoras()
            Throw New NotImplementedException("P9")
        End Sub
        Public Function recordPrestamo(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L21")
        End Function
        Public Function RectificarPago(ParamArray args() As Object) As Object
            Throw New NotImplementedException("P3")
        End Function
        Public Function refecharCuotas(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L28")
        End Function
        Public Function refilter(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L2")
        End Function
        Public Function RegistrarEntradaDeDiarioDeDesembolsoDePRestamo(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L10")
        End Function
        Public Function relacionDePerfiles(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R7")
        End Function
        Public Function relacionDePerfilesGarantias(ParamArray args() As Object) As Object
            Throw New NotImplementedException("H10")
        End Function
        Public Function relacionDePerfilesyCapital(ParamArray args() As Object) As Object
            Throw New NotImplementedException("A5")
        End Function
        Public Function releaseIndexID(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L15")
        End Function
        Public Function renderFill(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L2")
        End Function
        Public Function ReporteDeCarteraHasta(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R8")
        End Function
        Public Function ReporteDeCuentaConBalance(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R10")
        End Function
        Public Function reporteDesgloseAcumulados(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R6")
        End Function
        Public Function reporteDesgloseBalancesAlCorte(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L23")
        End Function
        Public Function reporteDesgloseGarantiasCorrientes(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R7")
        End Function
        Public Function reporteDesgloseIngresosAlCorte(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R4")
        End Function
        Public Function reporteDesglosePrestamosAlCorte(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R3")
        End Function
        Public Function ReporteDesgloseProyectado(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R6")
        End Function
        Public Function reporteDesgloseSaldosCorrientes(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R6")
        End Function
        Public Function ReporteDesgloseSeleccionado(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R6")
        End Function
        Public Function reporteEstadoDeEmpleados(ParamArray args() As Object) As Object
            Throw New NotImplementedException("H6")
        End Function
        Public Function ReporteEstadoDeResultadoHasta(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R10")
        End Function
        Public Function ReporteFiscalSAR(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R8")
        End Function
        Public Function ReporteFiscalTrimestral(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R8")
        End Function
        Public Function reporteQPLayoutSistemaNominas(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R8")
        End Function
        Public Function reporteRelacionValoresDeCuotas(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R7")
        End Function
        Public Function ReporteSaldosCorrientesHasta(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R6")
        End Function
        Public Function ReportesContabilidadImpresionDeCatalogoDeCuentas(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R10")
        End Function
        Public Function ReportesContabilidadImpresionDeEntradas(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R10")
        End Function
        Public Function ReportesDeEntradasScript(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R10")
        End Function
        Public Function reporteTrimestralPR(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R8")
        End Function
        Public Function resumenDePrestamo(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R18")
        End Function
        Public Function retrieveCliente(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C1")
        End Function
        Public Function retrieveDireccionPais(ParamArray args() As Object) As Object
            Throw New NotImplementedException("M1")
        End Function
        Public Function retrieveEmpeladosPorSucursal(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L14")
        End Function
        Public Function retrieveEmpleado(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S16")
        End Function
        Public Property retrieveEmpleadoRow As Object
        Public Function retrieveEmpleados(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L14")
        End Function
        Public Function retrieveEncargados(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L1")
        End Function
        Public Property retrieveIDFormats As Object
        Public Function retrieveOficinas(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L11")
        End Function
        Public Property retrievePrestamoRow As Object
        Public Function retrieveSucursales(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L1")
        End Function
        Public Function retrieveSucursalTeam(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L4")
        End Function
        Public Function retrieveteam(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L1")
        End Function
        Public Function retrieveTel(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L9")
        End Function
        Public Function retrieveWhatsAPPphoneNumber(ParamArray args() As Object) As Object
            Throw New NotImplementedException("W10")
        End Function
        Public Function revisarPrestamo(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L21")
        End Function
        Public Function saldarPrestamoEstado(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L31")
        End Function
        Public Function saltarFecha(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L28")
        End Function
        Public Function saveInMemory(ParamArray args() As Object) As Object
            Throw New NotImplementedException("A1")
        End Function
        Public Function selectDoc(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L33")
        End Function
        Public Function servNitorConnect(ParamArray args() As Object) As Object
            Throw New NotImplementedException("A9")
        End Function
        Public Property spAbonosRow As Object
        Public Property spAbonosTA As Object
        Public Property spAbonosTable As Object
        Public Property spApoderadoRow As Object
        Public Property spApoderadosTA As Object
        Public Property spApoderadosTable As Object
        Public Function spClienteIDCount(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C2")
        End Function
        Public Property spCostosLegalesRow As Object
        Public Property spCostosLegalesTA As Object
        Public Property spCostosLegalesTable As Object
        Public Property spCredentialTA As Object
        Public Property spCuotaListViewRow As Object
        Public Property spCuotasListViewTA As Object
        Public Property spCuotasListViewTAble As Object
        Public spCuotasRow As Object
        Public Property spCuotasTA As Object
        Public Property spCuotasTable As Object
        Public Property spDBLicenceRow As Object
        Public Property spDBLicenceTA As Object
        Public Property spDBLicenceTable As Object
        Public Property spDBTransTA As Object
        Public Property spDireccionesTable As Object
        Public Property spEmailRow As Object
        Public Property spEmailTA As Object
        Public Property spEmailTable As Object
        Public spEmpleadosRow As Object
        Public Property spEmpleadosTA As Object
        Public Property spEmpleoTable As Object
        Public spGarantiasRow As Object
        Public Property spGarantiasTA As Object
        Public Property spGarantiasTipoTA As Object
        Public Property spGruposTA As Object
        Public Property spIDCardRow As Object
        Public Property spIDCardsTA As Object
        Public Property spImpuestoPrestamoRow As Object
        Public Property spImpuestoPrestamosTA As Object
        Public Property spImpuestoPrestamosTable As Object
        Public Property spInstalacionRow As Object
        Public Property spLLamadasTA As Object
        Public Property spPagosViewRow As Global.CoreDB.prestamosDS.spPagosViewRow
        Public Property spPagosViewTA As Object
        Public Property spPagosViewTable As Global.CoreDB.prestamosDS.spPagosViewDataTable
        Public Property spParametrosTA As Object
        Public Property spParametrosTable As Object
        Public spPrestamosRow As Object
        Public Property spPrestamosTA As Object
        Public Property spPrestamosTable As Object
        Public spRecibosRow As Object
        Public Property spRecibosTA As Object
        Public Property spRecibosTable As Object
        Public Property spReferenciaTable As Object
        Public Property spSegurosRow As Object
        Public Property spSegurosTA As Object
        Public Property spSegurosTable As Object
        Public Property spSolicitudesRow As Object
        Public Property spSolicitudesTA As Object
        Public Property spSolicitudesTable As Object
        Public Property spTelefoniaTable As Object
        Public Property spTipoDeCobroRow As Object
        Public Property spTipoDeCostosTA As Object
        Public spTiposDePrestamoRow As Object
        Public Property spTiposDePrestamosTA As Object
        Public Property spTiposDePrestamosTable As Object
        Public Function startProgressWindows(ParamArray args() As Object) As Object
            Throw New NotImplementedException("A11")
        End Function
        Public Event updatePrestamosItem(PrestamoTable As Global.CoreDB.prestamosDS.spPrestamosDataTable)
        Public Function visitarPagina(ParamArray args() As Object) As Object
            Throw New NotImplementedException("W1")
        End Function
    End Class

End Namespace
