Namespace Global.coreTypes
    Public Enum Destinatario
        CoDeudor
        Deudor
    End Enum

    Public Enum DigitalFilesTypes
        DigitalPhotoDoc1
    End Enum

    Public Enum DocumentMode
        app
        Reserved
        Template
    End Enum

    Public Enum EstadoDeGarantia
        Activa
        Embargada
        en_Garantia
        Inactiva
        Subastada
    End Enum

    Public Enum FrecuenciaDePagos
        Anual
        Bimensual
        CadaDosDias
        Catorcenal
        Decenal
        Diariamente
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
        balance_corriente
        FundsManage
        ReceiptsManage
        Utilities_RegistrarDispositivoMobile
        verBalanceMoratorioUno
    End Enum

    Public Enum GarantiaCondicion
        Excelente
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

    Public Enum IndexesID
        Loans_Solicitudes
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

    Public Enum Parametros
        CalcularIntereses_Feriados
        CambiarAAlquilerDinero
        CostoEnDesembolsoConImpuestoIncluido
        CuotaParcialCalculoAutomatico
        GenerarDiasInteresParcialCuota
        ImprimirSinRecogerCheque
        MontoMinimoParaImpuestos
        NumeracionAutomaticaSolicitudes
        PorcientoImpuesto_IVA_ITBIS
        PorcientoMoratorioPredet
        RedondearMeses
        TasaPromedioPonderadoContable
        TipoDeGestionDePrestamos
        TipoDeImpuesto
        tituloImpuesto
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

    Public Enum TipoDeCuenta
        Normal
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

    Public Enum empleadoEstado
        activo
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

    Public Enum etapaDePrestamo
        cartera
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
        Cliente
        Clientes
        ModoConClientes
        NameIDDirIdentIDLimitado
        NotariosAuthorized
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
        talteNo
    End Enum

    Public Enum prestamosModoEnum
        Monto
    End Enum

    Public Enum reportesDeCobros
        general
        PorSucursal
    End Enum

    Public Enum spCuotasRow
        Ninguno
    End Enum

    Public Enum startSolicitudMode
        confirmacionDeNotificacion
        newSOlicitudes
    End Enum

    Public Enum talteNo
        Estandar
    End Enum

    Public Enum tipoDeCarteras
        Carteras
    End Enum

    Public Enum tipoDeCostosDeTramites
        AlCapital
    End Enum

    Public Enum tipoDeDocumento
        Advertencia
        Alerta
        AlertaNotificacion
        DacionEnPagoNotarial
        fijacionDeEdicto
        fuerzaPublica
        NotificaciónDeEpoca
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

    Public Enum tipoDeItinerario
        Impuestos
    End Enum

    Public Enum tipoDePrestamo
        Ninguno
    End Enum

    Public Enum tipoDeSeguimientos
        General
        manual
        Ninguno
        Prestamo
        PrestamoAprobado
        seguimiento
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
