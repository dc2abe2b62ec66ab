Namespace Global.coreTypes
    Public Enum CargoID
        Notario
        TesigoACarta
    End Enum

    Public Enum Destinatario
        CoDeudor
        Deudor
    End Enum

    Public Enum DigitalFilesTypes
        Aprovacion
        CartaAprobacion
        Contrato
        Cuota
        DIgitalCopiaDeRecibo
        DigitalPhotoDoc1
        DocumentoGarantia
        FotoGarantia
        otros
        POA
        Recibo
        Solicitud
        spCobrosBlob
    End Enum

    Public Enum DocumentMode
        app
        Reserved
        Template
    End Enum

    Public Enum EmpresaGrupoID
        PrestamosEvrifen
    End Enum

    Public Enum Entidades
        Cliente
        Clientes
        Prestamos
        Solicitudes
    End Enum

    Public Enum EntidadesTabla
        Clientes
    End Enum

    Public Enum EstadoCobroID
        Legitimo
    End Enum

    Public Enum EstadoDeGarantia
        Activa
        Embargada
        en_Garantia
        Inactiva
        Subastada
    End Enum

    Public Enum EstadoDeRegistro
        Eliminado
    End Enum

    Public Enum EstadoDeSucursal
        Activo
        Operativa
    End Enum

    Public Enum EstadoPagoID
        Saldado
    End Enum

    Public Enum Etapa
        Aprobado
        Desembolsado
        enLegal
        enRestructuracion
        Entregado
        Pagado
        Vencido
    End Enum

    Public Enum Etapas
        Aprobada
        Desembolsada
        Refinanciada
    End Enum

    Public Enum FTipoDeCuotas
        PagoACostosIDs
        PagoACuotaIDs
    End Enum

    Public Enum FrecuenciaDePagos
        Anual
        Bimensual
        CadaDosDias
        Catorcenal
        Decenal
        Diariamente
        Interdiario
        Mensual
        Mensualidades
        Quincenal
        Quincenas
        semanal
        Semanalmente
        Semestrales
        Trimestrales
    End Enum

    Public Enum Funciones
        accesoControlEmpleados_empleadoDatosBorrar
        activacionUsuario
        activatingProgram
        AgregarRecurso
        balance_corriente
        BuscarPrestamos
        COBROS
        confirmarPrestamo
        CoreSupervisarConfirmarNotificaciones
        EditarOtrosIngresos
        FundsManage
        INSERCION_NUMERO_DE_FACTURA
        LegalCobros
        PERDONAR_MORA_NORMALES
        PrestacioNes
        ReceiptsManage
        reestructurar
        rpcPrestamos
        Soporte
        systemOptions
        tasasDeGanancia
        Utilities_RegistrarDispositivoMobile
        verBalanceMoratorioUno
    End Enum

    Public Enum GarantiaCondicion
        Excelente
    End Enum

    Public Enum IDCardsTipo
        NacionalcedulaFisica
    End Enum

    Public Enum Incurrimiento
        Acuerdo
        Alquiler
        AMORTIZADO
        AmortizadoComp
        Arrendamiento
        CapitalAlTernino
        CAPITALPENDIENTE
        CAPITALSINTERMINO
        CapitaMontoAcumuladoAlPrincipal
        ClienteIdeal
        FN_Flat_Front_Balance
        FRANCESA
        INSOLUTOCAPIGINTDECR
        IntercambieSuFavor
        InteresAtrazado
        InteresCLargo
        InteresCP
        InteresSuscripcion
        LINEAL
        MontoTotalACapital
        Personalizado
        PrimerCuotaAFuturo
        SaldoInsoluto
        SinTermino
        SOLOINTERES
        SUBSCRIPCIÓN
    End Enum

    Public Enum IncurrimientoDePago
        Amortizacion_Plazos
        amortizacionAdelantada
        CantidadDeAbonado
        FransAmericana
        Interes_Global
        interesSimple_con_plazo_fijo
        Ninguno
        onza_oro
        Pagos_Diferidos
        positivo
        varia_y_plazo_fijo
    End Enum

    Public Enum IndexType
        creditoID
    End Enum

    Public Enum IndexesID
        Apoderados
        contactoEmail
        llamadas
        Loans_Solicitudes
        ReciboEmpresa
        Solicitud
        Solicitud_AUTO
        solicitudes
    End Enum

    Public Enum LLamadas
        Casa
        Celular
        Trabajo
    End Enum

    Public Enum OpcionesEnLineaDeImportes
        atrasadoMayor90Dias
        Atraso90dias
        Automatico
        capitalGastosAdmon
        capitalSeguroGastos90dias
        corrienteYvencido
        detallado
        ingresoEgresosYOthers
        LimitadoAlServicio
        PrestadoCorrienteVencido
        prestadoEnLinea
        PrestadoPendienteAtrasado90PromedioCp180
        PrestadoVencidoAtrasado90Cobrado
        PrestadoVencidoCapital90Costos90Seguros90Cobrado
        PrestadoVencidoCapitalCostosVencidosCobrado
        PrestadoVencidoCobrado
        PromedioConAtrasoPorCapital
        Reporte
        SoloVencido
        tituloDescripcionBreve
        tituloDescripcionDetallada
        Todo
        Todo4Data
        totalConCorriente
        totalconVencido
        totalConVencidoYCorriente
        vencidos3y6meses
        vencidosYNoVencidos
    End Enum

    Public Enum ParamTypes
        AskForEachPayment
    End Enum

    Public Enum Parametros
        ActoPersonalizado1
        ActoPersonalizado2
        ActoPersonalizado3
        ActoPersonalizado4
        ActoPersonalizado5
        AUTO_SOLICITUD_ENABLED
        CalcularIntereses_Feriados
        CambiarAAlquilerDinero
        CantidadDePrestamosActivosPorCliente
        carpeta_de_respaldo_windows
        cerosEnDecimales
        clasificacionDePrestamos
        codigoCuentaBanco
        CodigoPrestamos
        confirmPLoan
        ContratoPersonalizado1
        ContratoPersonalizado2
        ContratoPersonalizado3
        CostoEmbargo
        CostoEnDesembolsoConImpuestoIncluido
        CreacionAutomaticaNumeroDeSolicitud
        cuentaSMS
        cuotaInicialMuestraProximavigencia
        CuotaParcialCalculoAutomatico
        dateFormat
        DebitarCuentaAlEmitirPréstamo
        decimales
        DecimalPlaces
        DocumentoPersonalizado1
        DocumentoPersonalizado2
        DocumentoPersonalizado3
        ElegirGarantePorCliente
        ElegirGarantesPorCliente
        embargo
        EmpresaID
        enviarInfoResumidaAlCrearPrestamo
        estilo_de_impotes_en_linea
        fecha_de_soporte
        FechaDeDesembolsos
        GaranteAutomaticoParaNumeroDeSolicitud
        GenerarDiasInteresParcialCuota
        idEmpresa
        ImprimirSinRecogerCheque
        InstalacionID
        InstallationID
        IVA
        LaEmpresaClave
        LaEmpresaEmail
        LaEmpresaServer
        licencia_de_sistema
        LineaDeImportesEstiloContable
        ListCuotaACapital
        ListCuotaACobrado
        ListCuotaAIntereses
        MensajeSuiteCreditosCapital
        moneda
        MonedaNacional
        MontoMinimoParaImpuestos
        noAplica
        NombreDeEmpresa
        NumeracionAutomaticaSolicitudes
        OficialDeCreditoEmail
        OpcionDeFechaDeDesembolsoDePrestamo
        OpcionesEnLinea
        OtraMonedaDecimalPlaces
        OtraMonedaPaisDefault
        Pais
        ParameterFolderForLocalBackup
        PorcentageImpuesto
        porcentageMoratorio
        PorcientoImpuesto_IVA_ITBIS
        PorcientoMoratorioPredet
        ProveedorReportesCrediticios
        RedondearMeses
        registrarEmailsPorDefecto
        ServidorConDemo
        TasaPromedioPonderadoContable
        TipoDeGestionDePrestamoPorGrupos
        TipoDeGestionDePrestamos
        TipoDeImpuesto
        tituloImpuesto
        Web
    End Enum

    Public Enum PrestamoTipoID
        PrestamosDelCliente
    End Enum

    Public Enum ProcessDiasFeriados
        Procensar
    End Enum

    Public Enum RecursoRol
        Abogado
        admin
        Administrador
        Alguacil
        ControlInterno
        Director
        Ejecutivo
        Ejecutivo_de_cuentas
        Empleado
        fail
        Gerente
        gerente_de_sucursal
        Gestor
        JefeOperaciones
        Legal
        Ninguno
        NoAutorizado
        noRol
        Notario
        Oficinista
        Operaciones
        Supervisor
        Testigo
    End Enum

    Public Enum RecursoRolTabla
        Administrador
        Banquero
    End Enum

    Public Enum SolicitudConceptoID
        Cuota
    End Enum

    Public Enum SolicitudStatus
        Suspendido
    End Enum

    Public Enum TipoDeActo
        ActoHipotecario
        ActoNotarial
        ActoPersonalizadoCinco
        ActoPersonalizadoCuatro
        ActoPersonalizadoDos
        ActoPersonalizadoTres
        ActoPersonalizadoUno
        CartaDeRecuperación
        CartaDeRuta
        ConsentimientoSimple
        ContratoDeAlquiler
        ContratoDePrestamo
        ContratoPersonalizadoDos
        ContratoPersonalizadoTres
        ContratoPersonalizadoUno
        ContratoPrendario
        DocumentoPersonalizadoUno
        EntregaVoluntaria
        PagareNotarial
        PagaréSimple
        PagaréSimpleCapital
        Venta
    End Enum

    Public Enum TipoDeCobro
        AbonoProximaCuota
        Apartado
        CostoLegal
        CoutaSinAmortizacion
        cuota
        DescuentoMensual
        DescuentoQuincenal
        DescuentoSemanal
        Gastos
        GastosDeCobranza
        Mora
        Ninguna
        pagoACuota
        PagoAMora
        pagoASeguro
        PagosAImpuestosACuotas
        PrimerAbono
        seguro
    End Enum

    Public Enum TipoDeCobroID
        Cuota
    End Enum

    Public Enum TipoDeCuenta
        Corriente
        Indefinido
        Normal
    End Enum

    Public Enum TipoDeCuota
        Costos
        Pagos
    End Enum

    Public Enum TipoDeEstado
        PagoActivo
        PagoSaldado
    End Enum

    Public Enum TipoDeIncurrimiento
        gastosBasico
        gastosRedusidos
        graciaSoloSobreElNotasPrincipal
        graciaSoloSobreElPrincipal
        PeriodoDeGracia
        PeriodoDeGraciaExecional
        PeriodoDeGraciaRedusido
    End Enum

    Public Enum TipoDeLlamadoFacturas
        Cotizacion
        Facturaciones
    End Enum

    Public Enum TipodeBusquedaDeGarantia
        Productos
    End Enum

    Public Enum apartaciones
        activos
        anulados
        Apartadas
        añoDePago
        AñoVencido
        centeredClientePrestamos
        Cliente
        clienteID
        Clientes
        confirmados
        conGarante
        Corrientes
        CorrientesYaSaldados
        CostoLegal_mayor
        cuotas
        cuotas_mayor_que
        cuotas_menor_que
        cuotasPagadas
        Datos_del_grupo
        enColeccion
        enLegal
        enTérmino
        estado
        etapa
        etapaDePrestamo
        fechaDeAprobación
        fechaDeCancelación
        fechaDeDesembolso
        FechaIncurrimiento
        frecuencia
        garanteNombre
        Grupos
        mes
        mesDePago
        mesVencido
        monto
        montoPrestado
        Ninguna
        oficina
        pagos
        pendientes
        pendientesDeCobro_mayor
        pendientesDeCobro_menor
        pendientesDeGarantia_mayor
        pendientesDeGarantia_menor
        PorcentajeDeCobro
        porCobrar
        porEstado
        porIncobrables_menor
        prestado
        Prestamos
        prestamos_castigados
        prestamos_corrientes
        prestamos_incobrables
        prestamos_incurrimiento
        PrestamosDiarios
        PrestamosSinCancelar
        Proximas
        RepPrestamoPrestamos
        specificPrestamo
        termino
        terminoDePago
        tipoDePrestamo
        Todas
        Todos
        vencidos
        VisiblesEnPrestamos
        yes
    End Enum

    Public Enum aprobacionEtapas
        Completada
        None
    End Enum

    Public Enum claseDeRecibo
        cuotasCobradas
        nuevoRecibo
    End Enum

    Public Enum criterioDeApartacion
        CostosLegales
    End Enum

    Public Enum empleadoEstado
        activo
        Operativo
        Testigos
    End Enum

    Public Enum enumCCD
        saldadoAdministrativo
    End Enum

    Public Enum estadoDePrestamo
        AdvertenciaAnulada
        AdvertenciaEnCurso
        Advertido
        AdvertidoSaldado
        Anulado
        Aprobado
        Atrasado
        Cancelado
        Cerrado_por_dación_en_pago
        Cumpliendo
        Declinado
        DemandaAnulada
        Demandado
        DemandadoSaldado
        DemandaEnCurso
        Desembolsado
        Embargado
        EmbargoEnCurso
        enEdicto
        enSubasta
        Incumpliendo
        Indefinido
        IntimacionEnCurso
        IntimaciónAnulada
        Intimado
        IntimadoSaldado
        NotificaciónAnulada
        NotificaciónenCurso
        Notificado
        NotificadoSaldado
        permanentementeSaldadoEmbargo
        PrestamoPorDesembolsar
        Refinanciado
        Refinanciamiento
        Renegociado
        RenegociarManualmente
        Renovado
        RetiradoPerdido
        RetiradoPerdiendo
        RetiradoPorBancaRota
        Saldado
        SaldadoPrematuramente
        SaldoConAtrasos
        Solicitado
        SolicitudDePrestamo
    End Enum

    Public Enum estadoDeSolicitud
        aprobada
        pendiente
    End Enum

    Public Enum estadoPrestamo
        Pendiente_de_aprobacion
        Rechazado_por_el_Director
        Solicitud_Pendiente
        Solicitud_Rechazada
    End Enum

    Public Enum estados
        Adelantada
        Cancelado
        Inhabilitado
    End Enum

    Public Enum etapaDePrestamo
        Activo
        Cancelado
        cartera
        Cerrado
        CerradoPagado
        Cálculo
        Inactivo
        Interrumpida
        Legal
        NoEstaActivo
        Saldado
    End Enum

    Public Enum fechaDeDesembolsos
        FechaActual
        fechaHoy
        FechaOperacion
        frmSelect
        primeroDeCadaMes
    End Enum

    Public Enum gestionDePrestamos
        individual
        porColectivos
        solicitudes_desactivadas
        solicitudes_requeridas
    End Enum

    Public Enum globalEnumerators
        enumRecursoRoles
        rEstadoSuspendido
    End Enum

    Public Enum loadingOption
        addUserForm
        Cliente
        Clientes
        empleadoList
        empleados
        Individuales
        loanOfficers
        ModoConClientes
        NameIDDirIdentIDLimitado
        NotariosAuthorized
    End Enum

    Public Enum loanStages
        CapDesem
        CapitalizadoCancelado
        ConInvestigador
        Pagare
        solPagare
    End Enum

    Public Enum modoDeCreacioDeEmpresa
        Reinstalacion
    End Enum

    Public Enum modoDePrestamo
        AbonoAPrestamo
        EnGrupo
        PorReferido
        Renovación
        Reversa
        Solidario
    End Enum

    Public Enum modoDeUsos
        AgregarEmpresa
        bodasEstudiantil
        CargarCuentaDeArchivo
        CargarEmpresa
        cargarEmpresas
        demo
        demo_licencia_gratis
        encitiendaNomina
        ExportarCuenta
        ExtraerConfiguracion
        hospedaje
        MonoUsuario
        ND
        pruebaLimitada
        respaldo
        salir
        servidor
        UsoRegular
    End Enum

    Public Enum parameterID
        fixingSucID_Collection
    End Enum

    Public Enum presTentType
        ContabilidadDeNegocio
        credisoftPro
        finsofPro
        presBetaVersion
        presForwardingSystem
        Prestamento
        PrestamentoPRO
        prestamypro
        Prestedito
        prestemobilidad
        prestempoPRo
        PresTent
        Presterativa
        Prestren
        ProidR
        Puntual
        talteNo
    End Enum

    Public Enum prestamosModoEnum
        Monto
    End Enum

    Public Enum reportesDeCobros
        general
        PorSucursal
        sinReporte
        Todos
    End Enum

    Public Enum startSolicitudMode
        confirmacionDeNotificacion
        newSOlicitudes
    End Enum

    Public Enum talteNo
        Estandar
    End Enum

    Public Enum templateFiles
        CarteraConDesglose
        Estado_de_Préstamos
        Estado_de_Préstamos_Email
        Estado_de_Préstamos_Whatsapp
        rptDesglosedeSaldos
        rptestadodecuentacliente
        state1
        state2
        state3
        state4
    End Enum

    Public Enum tipoDeCarteras
        cartera
        Carteras
    End Enum

    Public Enum tipoDeCostosDeTramites
        AlCapital
        Estimado_Desembolso
        USarCargo_Desembolso
    End Enum

    Public Enum tipoDeCuotas
        PagoACostosIDs
        PagoACuota
        PagoADeducidosIDs
        PagoAMora
    End Enum

    Public Enum tipoDeDocumento
        Advertencia
        AdvertenciaLegal
        Alerta
        AlertaNotificacion
        ConsentimientoPDF
        Contrato
        DacionEnPagoNotarial
        Demanda
        descripcionMoratoria
        EmbargoEjecutivo
        fijacionDeEdicto
        fuerzaPublica
        Intimación
        NotificacionDeCobro
        NotificaciónDeEpoca
        OposiciónATransferencia
        subasta
    End Enum

    Public Enum tipoDeGestion
        abrir
        EdiciónDePrestamo
        Editar
        PrestamoNuevo
        RevisionDePrestamo
        SolicitudACrédito
    End Enum

    Public Enum tipoDeImpuesto
        Porcentual
        SobreIntereseMensual
        SobreIntereseMensualYCapital
        SobreIntereseMensualYCapitalLimpio
        SobreInteresGanado
        tipoDeMora
        tipoDeSeguro
    End Enum

    Public Enum tipoDeInformes
        ente
        InformeDiarioDeCobros
        Nomina
    End Enum

    Public Enum tipoDeItinerario
        Completo
        Impuestos
        Simple
    End Enum

    Public Enum tipoDePerfil
        Cliente
        Garante
        Prestamo
        Producto
        Solicitud
    End Enum

    Public Enum tipoDePrestamo
        Ninguno
    End Enum

    Public Enum tipoDeRestructuracion
        Refinanciación
        Refinanciamiento
        Revolver
    End Enum

    Public Enum tipoDeSeguimientos
        General
        manual
        Ninguno
        Prestamo
        PrestamoAprobado
        seguimiento
    End Enum

    Public Enum tipoTelefonico
        Casa
        Celular
        Trabajo
    End Enum

    Public Enum version
        presTENT
        presTENTEficiente
        TalteNo
    End Enum

    Public Enum webEstado
        Ninguno
    End Enum

End Namespace
