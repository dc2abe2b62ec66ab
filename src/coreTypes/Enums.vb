Namespace Global.coreTypes
    ''' <summary>
    ''' Notario here is 0, while RecursoRol.Notario is 18; a shared name does not mean a shared
    ''' number, so convert through names, not values.
    ''' </summary>
    Public Enum CargoID
        Notario = 0
        TesigoACarta = 1
    End Enum

    ''' <summary>
    ''' CoDeudor is 0, so an unset field of this type reads as the co-debtor.
    ''' </summary>
    Public Enum Destinatario
        CoDeudor = 0
        Deudor = 1
    End Enum

    ''' <summary>
    ''' Values run 0 to 12 in listed order; because they are explicit, they stay bound to their
    ''' names if members are reordered.
    ''' </summary>
    Public Enum DigitalFilesTypes
        Aprovacion = 0
        CartaAprobacion = 1
        Contrato = 2
        Cuota = 3
        DIgitalCopiaDeRecibo = 4
        DigitalPhotoDoc1 = 5
        DocumentoGarantia = 6
        FotoGarantia = 7
        otros = 8
        POA = 9
        Recibo = 10
        Solicitud = 11
        spCobrosBlob = 12
    End Enum

    Public Enum DocumentMode
        app = 0
        Reserved = 1
        Template = 2
    End Enum

    ''' <summary>
    ''' Its one member is 0, which is also the default of any unset field of this type.
    ''' </summary>
    Public Enum EmpresaGrupoID
        PrestamosEvrifen = 0
    End Enum

    ''' <summary>
    ''' Clientes is 1 here but 0 in EntidadesTabla, so a value must not be cast from one enum to the
    ''' other.
    ''' </summary>
    Public Enum Entidades
        Cliente = 0
        Clientes = 1
        Prestamos = 2
        Solicitudes = 3
    End Enum

    Public Enum EntidadesTabla
        Clientes = 0
    End Enum

    Public Enum EstadoCobroID
        Legitimo = 0
    End Enum

    ''' <summary>
    ''' Numbers five states 0 to 4; Garantia.Estado.Disponible is a separate 0 in another enum.
    ''' </summary>
    Public Enum EstadoDeGarantia
        Activa = 0
        Embargada = 1
        en_Garantia = 2
        Inactiva = 3
        Subastada = 4
    End Enum

    ''' <summary>
    ''' Eliminado is the only member and is 0, so a field of this type that was never set already
    ''' reads Eliminado.
    ''' </summary>
    Public Enum EstadoDeRegistro
        Eliminado = 0
    End Enum

    ''' <summary>
    ''' Activo and Operativa are both 0, one state under two names; ToString may give either,
    ''' because .NET leaves the choice among equal-valued names unspecified.
    ''' </summary>
    Public Enum EstadoDeSucursal
        Activo = 0
        Operativa = 0
    End Enum

    ''' <summary>
    ''' Saldado is 0 here, while TipoDeEstado.PagoSaldado is 1; the two enums number a settled
    ''' payment differently.
    ''' </summary>
    Public Enum EstadoPagoID
        Saldado = 0
    End Enum

    ''' <summary>
    ''' Etapa counts 0 to 6, with Aprobado 0 and Desembolsado 1, while Etapas below has Aprobada 1
    ''' and Desembolsada 4; a value from one does not match the other.
    ''' </summary>
    Public Enum Etapa
        Aprobado = 0
        Desembolsado = 1
        enLegal = 2
        enRestructuracion = 3
        Entregado = 4
        Pagado = 5
        Vencido = 6
    End Enum

    ''' <summary>
    ''' Values are sparse (1, 4, 9), so they act as fixed codes; no member is 0, the default of an
    ''' unset field.
    ''' </summary>
    Public Enum Etapas
        Aprobada = 1
        Desembolsada = 4
        Refinanciada = 9
    End Enum

    Public Enum FTipoDeCuotas
        ' A cost or charge row carries 6 in its kind column, the value Desactivar Gasto tests and
        ' Eliminar Costo (TipoDeCuota.Costos) and the hover's cost (TipoDeCobro.CostoLegal) read.
        PagoACostosIDs = 6
        ' An installment row of the installment list carries TipoDeCobro.cuota in its kind column,
        ' the value its menus test (Manejar Moras, the hover's abonos).
        PagoACuotaIDs = 4
    End Enum

    ''' <summary>
    ''' Near-synonyms are distinct values: Mensual 7 and Mensualidades 8, Quincenal 9 and Quincenas
    ''' 10, semanal 11 and Semanalmente 12, so a test for one name misses the other.
    ''' </summary>
    Public Enum FrecuenciaDePagos
        Anual = 0
        Bimensual = 1
        CadaDosDias = 2
        Catorcenal = 3
        Decenal = 4
        Diariamente = 5
        Interdiario = 6
        Mensual = 7
        Mensualidades = 8
        Quincenal = 9
        Quincenas = 10
        semanal = 11
        Semanalmente = 12
        Semestrales = 13
        Trimestrales = 14
    End Enum

    ''' <summary>
    ''' Values 0 to 22 follow the listed order, and each member has its own number.
    ''' </summary>
    Public Enum Funciones
        accesoControlEmpleados_empleadoDatosBorrar = 0
        activacionUsuario = 1
        activatingProgram = 2
        AgregarRecurso = 3
        balance_corriente = 4
        BuscarPrestamos = 5
        COBROS = 6
        confirmarPrestamo = 7
        CoreSupervisarConfirmarNotificaciones = 8
        EditarOtrosIngresos = 9
        FundsManage = 10
        INSERCION_NUMERO_DE_FACTURA = 11
        LegalCobros = 12
        PERDONAR_MORA_NORMALES = 13
        PrestacioNes = 14
        ReceiptsManage = 15
        reestructurar = 16
        rpcPrestamos = 17
        Soporte = 18
        systemOptions = 19
        tasasDeGanancia = 20
        Utilities_RegistrarDispositivoMobile = 21
        verBalanceMoratorioUno = 22
    End Enum

    ''' <summary>
    ''' Values run from Excelente 0 to Acabada 5; CType of a number with no member, such as 4, still
    ''' succeeds, and ToString then gives the digits.
    ''' </summary>
    Public Enum GarantiaCondicion
        Excelente = 0
        MuyBuena = 1
        Buena = 2
        MediaBuena = 3
        Acabada = 5
    End Enum

    Public Enum IDCardsTipo
        NacionalcedulaFisica = 0
    End Enum

    ''' <summary>
    ''' Several names alias others: SaldoInsoluto goes through INSOLUTOCAPIGINTDECR to
    ''' FN_Flat_Front_Balance and gives 10, SinTermino goes through CAPITALSINTERMINO to
    ''' InteresCLargo and gives 15, CAPITALPENDIENTE is InteresCP 16, and SUBSCRIPCIÓN is
    ''' InteresSuscripcion 17; VB accepts these forward references as long as none is circular.
    ''' </summary>
    Public Enum Incurrimiento
        Acuerdo = 0
        Alquiler = 1
        AMORTIZADO = 2
        AmortizadoComp = 3
        Arrendamiento = 4
        CapitalAlTernino = 5
        CAPITALPENDIENTE = InteresCP
        CAPITALSINTERMINO = InteresCLargo
        CapitaMontoAcumuladoAlPrincipal = 8
        ClienteIdeal = 9
        FN_Flat_Front_Balance = 10
        ''' <summary>
        ''' FRANCESA shares 3 with AmortizadoComp, and SOLOINTERES shares 5 with CapitalAlTernino,
        ''' so a Select Case branch on either name of a pair also catches the other.
        ''' </summary>
        FRANCESA = 3
        INSOLUTOCAPIGINTDECR = FN_Flat_Front_Balance
        IntercambieSuFavor = 13
        InteresAtrazado = 14
        InteresCLargo = 15
        InteresCP = 16
        InteresSuscripcion = 17
        LINEAL = 18
        MontoTotalACapital = 19
        Personalizado = 20
        PrimerCuotaAFuturo = 21
        SaldoInsoluto = INSOLUTOCAPIGINTDECR
        SinTermino = CAPITALSINTERMINO
        SOLOINTERES = 5
        SUBSCRIPCIÓN = InteresSuscripcion
    End Enum

    ''' <summary>
    ''' Values are sparse and explicit (1 to 7, 12, 18, 25, 26), so they are fixed codes rather than
    ''' positions, and a new member needs an unused number.
    ''' </summary>
    Public Enum IncurrimientoDePago
        Amortizacion_Plazos = 5
        amortizacionAdelantada = 25
        CantidadDeAbonado = 7
        FransAmericana = 4
        Interes_Global = 3
        interesSimple_con_plazo_fijo = 2
        Ninguno = 18
        onza_oro = 26
        Pagos_Diferidos = 6
        positivo = 12
        varia_y_plazo_fijo = 1
    End Enum

    Public Enum IndexType
        creditoID = 0
    End Enum

    Public Enum IndexesID
        Apoderados = 0
        contactoEmail = 1
        llamadas = 2
        Loans_Solicitudes = 3
        ReciboEmpresa = 4
        Solicitud = 5
        Solicitud_AUTO = 6
        solicitudes = 7
    End Enum

    ''' <summary>
    ''' Numbers Casa, Celular and Trabajo 0, 1 and 2, exactly as tipoTelefonico does, so a value
    ''' converts between the two unchanged.
    ''' </summary>
    Public Enum LLamadas
        Casa = 0
        Celular = 1
        Trabajo = 2
    End Enum

    ''' <summary>The styles of the loan list's totals line; the names the menus store and the names the lists read stand for the same seven styles.</summary>
    Public Enum OpcionesEnLineaDeImportes
        atrasadoMayor90Dias = 5
        Atraso90dias = 2
        Automatico = 7
        capitalGastosAdmon = 5
        capitalSeguroGastos90dias = 3
        corrienteYvencido = 1
        detallado = 3
        ingresoEgresosYOthers = 5
        LimitadoAlServicio = 6
        PrestadoCorrienteVencido = 1
        prestadoEnLinea = 0
        PrestadoPendienteAtrasado90PromedioCp180 = 6
        PrestadoVencidoAtrasado90Cobrado = 3
        PrestadoVencidoCapital90Costos90Seguros90Cobrado = 4
        PrestadoVencidoCapitalCostosVencidosCobrado = 5
        PrestadoVencidoCobrado = 2
        PromedioConAtrasoPorCapital = 6
        Reporte = 4
        SoloVencido = 1
        tituloDescripcionBreve = 4
        tituloDescripcionDetallada = 0
        Todo = 0
        Todo4Data = 3
        totalConCorriente = 0
        totalconVencido = 2
        totalConVencidoYCorriente = 1
        vencidos3y6meses = 6
        vencidosYNoVencidos = 2
    End Enum

    Public Enum ParamTypes
        AskForEachPayment = 0
    End Enum

    ''' <summary>
    ''' Codes are explicit and not contiguous (1, 3, 13, 24 … 181), so each name stays tied to its
    ''' number; members are not kept in numeric order, e.g. CodigoPrestamos is 58 among the 110s.
    ''' </summary>
    Public Enum Parametros
        InstalacionID = 1
        NombreDeEmpresa = 3
        Pais = 13
        ListCuotaACapital = 24
        ListCuotaAIntereses = 26
        ListCuotaACobrado = 27
        CantidadDePrestamosActivosPorCliente = 39
        ''' <summary>
        ''' ActoPersonalizado1 to 5 are parameters 100 to 104; TipoDeActo numbers the same acts
        ''' differently, from ActoPersonalizadoUno 11 down to Cinco 7.
        ''' </summary>
        ActoPersonalizado1 = 100
        ActoPersonalizado2 = 101
        ActoPersonalizado3 = 102
        ActoPersonalizado4 = 103
        ActoPersonalizado5 = 104
        AUTO_SOLICITUD_ENABLED = 105
        CalcularIntereses_Feriados = 106
        CambiarAAlquilerDinero = 107
        carpeta_de_respaldo_windows = 109
        cerosEnDecimales = 110
        clasificacionDePrestamos = 111
        codigoCuentaBanco = 112
        CodigoPrestamos = 58
        confirmPLoan = 114
        ContratoPersonalizado1 = 115
        ContratoPersonalizado2 = 116
        ContratoPersonalizado3 = 117
        CostoEmbargo = 118
        CostoEnDesembolsoConImpuestoIncluido = 119
        CreacionAutomaticaNumeroDeSolicitud = 120
        cuentaSMS = 121
        cuotaInicialMuestraProximavigencia = 122
        CuotaParcialCalculoAutomatico = 123
        dateFormat = 124
        DebitarCuentaAlEmitirPréstamo = 125
        decimales = 126
        DecimalPlaces = 127
        DocumentoPersonalizado1 = 128
        DocumentoPersonalizado2 = 129
        DocumentoPersonalizado3 = 130
        ElegirGarantePorCliente = 131
        ElegirGarantesPorCliente = 132
        embargo = 133
        EmpresaID = 134
        enviarInfoResumidaAlCrearPrestamo = 135
        ''' <summary>
        ''' estilo_de_impotes_en_linea, LineaDeImportesEstiloContable and OpcionesEnLinea all equal
        ''' 163, so the three names read and write the same parameter.
        ''' </summary>
        estilo_de_impotes_en_linea = 163
        fecha_de_soporte = 137
        FechaDeDesembolsos = 138
        GaranteAutomaticoParaNumeroDeSolicitud = 139
        GenerarDiasInteresParcialCuota = 140
        idEmpresa = 141
        ImprimirSinRecogerCheque = 142
        ''' <summary>
        ''' InstallationID is 144 while InstalacionID above is 1, and EmpresaID 134 differs from
        ''' idEmpresa 141: these are similar names for separate parameters.
        ''' </summary>
        InstallationID = 144
        IVA = 145
        LaEmpresaClave = 146
        LaEmpresaEmail = 147
        LaEmpresaServer = 148
        licencia_de_sistema = 149
        LineaDeImportesEstiloContable = 163
        MensajeSuiteCreditosCapital = 154
        moneda = 155
        MonedaNacional = 156
        MontoMinimoParaImpuestos = 157
        noAplica = 158
        NumeracionAutomaticaSolicitudes = 160
        OficialDeCreditoEmail = 161
        OpcionDeFechaDeDesembolsoDePrestamo = 162
        OpcionesEnLinea = 163
        OtraMonedaDecimalPlaces = 164
        OtraMonedaPaisDefault = 165
        ParameterFolderForLocalBackup = 167
        PorcentageImpuesto = 168
        porcentageMoratorio = 169
        PorcientoImpuesto_IVA_ITBIS = 170
        PorcientoMoratorioPredet = 171
        ProveedorReportesCrediticios = 172
        RedondearMeses = 173
        registrarEmailsPorDefecto = 174
        ServidorConDemo = 175
        TasaPromedioPonderadoContable = 176
        TipoDeGestionDePrestamoPorGrupos = 177
        TipoDeGestionDePrestamos = 178
        TipoDeImpuesto = 179
        tituloImpuesto = 180
        Web = 181
    End Enum

    Public Enum PrestamoTipoID
        PrestamosDelCliente = 0
    End Enum

    Public Enum ProcessDiasFeriados
        Procensar = 0
    End Enum

    ''' <summary>
    ''' Empleado's row constructor casts the stored Cargo code into this enum, so these numbers must
    ''' match the codes in the data; credentias starts at fail (9), and Empleado's message
    ''' placeholder at noRol (17).
    ''' </summary>
    Public Enum RecursoRol
        Abogado = 0
        admin = 1
        Administrador = 2
        Alguacil = 3
        ControlInterno = 4
        Director = 5
        Ejecutivo = 6
        Ejecutivo_de_cuentas = 7
        Empleado = 8
        fail = 9
        Gerente = 10
        gerente_de_sucursal = 11
        Gestor = 12
        JefeOperaciones = 13
        Legal = 14
        Ninguno = 15
        NoAutorizado = 16
        noRol = 17
        Notario = 18
        Oficinista = 19
        Operaciones = 20
        Supervisor = 21
        Testigo = 22
    End Enum

    ''' <summary>
    ''' Administrador is 0 here but 2 in RecursoRol, so the two role enums do not convert into each
    ''' other.
    ''' </summary>
    Public Enum RecursoRolTabla
        Administrador = 0
        Banquero = 1
    End Enum

    Public Enum SolicitudConceptoID
        Cuota = 0
    End Enum

    Public Enum SolicitudStatus
        Suspendido = 0
    End Enum

    Public Enum TipoDeActo
        ''' <summary>
        ''' Together with ContratoConTestigos, the first names cover every number from 0 to 24 once;
        ''' members are not in numeric order, e.g. ActoPersonalizadoUno to Cinco run 11 down to 7.
        ''' </summary>
        ActoHipotecario = 4
        ActoNotarial = 2
        ActoPersonalizadoCinco = 7
        ActoPersonalizadoCuatro = 8
        ActoPersonalizadoDos = 9
        ActoPersonalizadoTres = 10
        ActoPersonalizadoUno = 11
        CartaDeRecuperación = 12
        CartaDeRuta = 13
        ConsentimientoSimple = 14
        ContratoDeAlquiler = 15
        ContratoDePrestamo = 0
        ContratoPersonalizadoDos = 16
        ContratoPersonalizadoTres = 17
        ContratoPersonalizadoUno = 18
        ContratoPrendario = 5
        DocumentoPersonalizadoUno = 19
        EntregaVoluntaria = 20
        PagareNotarial = 3
        PagaréSimple = 6
        PagaréSimpleCapital = 24
        Venta = 21
        DocumentoPersonalizadoDos = 22
        DocumentoPersonalizadoTres = 23
        ' The names the loan editor's act combo gives (item text without spaces); the acts it lists
        ' are numbered by their place in it, as the loan stores the combo's index.
        ContratoDePréstamo = ContratoDePrestamo
        ContratoConTestigos = 1
        ''' <summary>
        ''' Accented and unaccented spellings are separate identifiers, so PagaréNotarial and
        ''' PagareNotarial both exist and both equal 3, just as ContratoDePréstamo and
        ''' ContratoDePrestamo both equal 0.
        ''' </summary>
        PagaréNotarial = PagareNotarial
        ''' <summary>
        ''' ActoPrendario is ContratoPrendario, 5.
        ''' </summary>
        ActoPrendario = ContratoPrendario
    End Enum

    Public Enum TipoDeCobro
        AbonoProximaCuota = 0
        Apartado = 1
        ''' <summary>
        ''' Defined through FTipoDeCuotas.PagoACostosIDs (6), so it follows that value; cuota is 4,
        ''' the same as FTipoDeCuotas.PagoACuotaIDs but set as a literal, so the two match only
        ''' while both stay 4.
        ''' </summary>
        CostoLegal = FTipoDeCuotas.PagoACostosIDs
        CoutaSinAmortizacion = 3
        cuota = 4
        DescuentoMensual = 5
        DescuentoQuincenal = 18
        DescuentoSemanal = 7
        Gastos = 8
        GastosDeCobranza = 9
        Mora = 10
        Ninguna = 11
        pagoACuota = 12
        PagoAMora = 13
        pagoASeguro = 14
        PagosAImpuestosACuotas = 15
        PrimerAbono = 16
        seguro = 17
    End Enum

    ''' <summary>
    ''' Cuota here is 0, unlike TipoDeCobro.cuota, which is 4.
    ''' </summary>
    Public Enum TipoDeCobroID
        Cuota = 0
    End Enum

    Public Enum TipoDeCuenta
        Corriente = 0
        Indefinido = 1
        Normal = 2
    End Enum

    ''' <summary>
    ''' Costos and Pagos are 6 and 4 through FTipoDeCuotas, so a kind column can be compared with
    ''' TipoDeCuota or FTipoDeCuotas alike.
    ''' </summary>
    Public Enum TipoDeCuota
        Costos = FTipoDeCuotas.PagoACostosIDs
        Pagos = FTipoDeCuotas.PagoACuotaIDs
    End Enum

    ''' <summary>
    ''' PagoActivo 0 is the default, so an unset payment state reads active.
    ''' </summary>
    Public Enum TipoDeEstado
        PagoActivo = 0
        PagoSaldado = 1
    End Enum

    Public Enum TipoDeIncurrimiento
        gastosBasico = 0
        gastosRedusidos = 1
        graciaSoloSobreElNotasPrincipal = 2
        graciaSoloSobreElPrincipal = 3
        PeriodoDeGracia = 4
        PeriodoDeGraciaExecional = 5
        PeriodoDeGraciaRedusido = 6
    End Enum

    Public Enum TipoDeLlamadoFacturas
        Cotizacion = 0
        Facturaciones = 1
    End Enum

    Public Enum TipodeBusquedaDeGarantia
        Productos = 0
    End Enum

    Public Enum apartaciones
        activos = 0
        anulados = 1
        Apartadas = 2
        añoDePago = 3
        AñoVencido = 4
        centeredClientePrestamos = 5
        Cliente = 6
        clienteID = 7
        Clientes = 8
        confirmados = 9
        conGarante = 10
        Corrientes = 11
        CorrientesYaSaldados = 12
        CostoLegal_mayor = 13
        cuotas = 14
        cuotas_mayor_que = 15
        cuotas_menor_que = 16
        cuotasPagadas = 17
        Datos_del_grupo = 18
        enColeccion = 19
        enLegal = 20
        enTérmino = 21
        estado = 22
        etapa = 23
        etapaDePrestamo = 24
        fechaDeAprobación = 25
        fechaDeCancelación = 26
        fechaDeDesembolso = 27
        FechaIncurrimiento = 28
        frecuencia = 29
        garanteNombre = 30
        Grupos = 31
        mes = 32
        mesDePago = 33
        mesVencido = 34
        monto = 35
        montoPrestado = 36
        Ninguna = 37
        oficina = 38
        pagos = 39
        pendientes = 40
        pendientesDeCobro_mayor = 41
        pendientesDeCobro_menor = 42
        pendientesDeGarantia_mayor = 43
        pendientesDeGarantia_menor = 44
        PorcentajeDeCobro = 45
        porCobrar = 46
        porEstado = 47
        porIncobrables_menor = 48
        prestado = 49
        Prestamos = 50
        prestamos_castigados = 51
        prestamos_corrientes = 52
        prestamos_incobrables = 53
        prestamos_incurrimiento = 54
        PrestamosDiarios = 55
        PrestamosSinCancelar = 56
        Proximas = 57
        RepPrestamoPrestamos = 58
        specificPrestamo = 59
        termino = 60
        terminoDePago = 61
        tipoDePrestamo = 62
        Todas = 63
        Todos = 64
        vencidos = 65
        VisiblesEnPrestamos = 66
        yes = 67
    End Enum

    ''' <summary>
    ''' None is 0 and so the default; Completada is 1.
    ''' </summary>
    Public Enum aprobacionEtapas
        Completada = 1
        None = 0
    End Enum

    Public Enum claseDeRecibo
        cuotasCobradas = 0
        nuevoRecibo = 1
    End Enum

    Public Enum criterioDeApartacion
        CostosLegales = 0
    End Enum

    Public Enum empleadoEstado
        activo = 0
        Operativo = 1
        Testigos = 2
    End Enum

    Public Enum enumCCD
        saldadoAdministrativo = 0
    End Enum

    ' The notices and the embargo in course are 5, 7, 17, 18 and 9: the numbers frmPresTent.updateStatus compares Estado with.
    Public Enum estadoDePrestamo
        ''' <summary>
        ''' AdvertenciaAnulada is 0, the value an unset field of this type holds.
        ''' </summary>
        AdvertenciaAnulada = 0
        AdvertenciaEnCurso = 7
        Advertido = 2
        AdvertidoSaldado = 3
        Anulado = 4
        ''' <summary>
        ''' Aprobado aliases PrestamoPorDesembolsar, so both are 31, and ToString on 31 may return
        ''' either name.
        ''' </summary>
        Aprobado = PrestamoPorDesembolsar
        Atrasado = 6
        Cancelado = 1
        Cerrado_por_dación_en_pago = 8
        Cumpliendo = 14
        Declinado = 10
        DemandaAnulada = 11
        Demandado = 12
        DemandadoSaldado = 13
        DemandaEnCurso = 17
        Desembolsado = 15
        Embargado = 16
        EmbargoEnCurso = 9
        enEdicto = 22
        enSubasta = 19
        Incumpliendo = 20
        Indefinido = 21
        IntimacionEnCurso = 18
        IntimaciónAnulada = 23
        Intimado = 24
        IntimadoSaldado = 25
        NotificaciónAnulada = 26
        NotificaciónenCurso = 5
        Notificado = 28
        NotificadoSaldado = 29
        permanentementeSaldadoEmbargo = 30
        PrestamoPorDesembolsar = 31
        Refinanciado = 32
        Refinanciamiento = 33
        Renegociado = 34
        RenegociarManualmente = 35
        Renovado = 36
        RetiradoPerdido = 37
        RetiradoPerdiendo = 38
        RetiradoPorBancaRota = 39
        Saldado = 40
        SaldadoPrematuramente = 41
        SaldoConAtrasos = 42
        Solicitado = 43
        SolicitudDePrestamo = 44
    End Enum

    ''' <summary>
    ''' aprobada is 0 and pendiente is 1, the reverse of estadoPrestamo, where pending approval is
    ''' 0.
    ''' </summary>
    Public Enum estadoDeSolicitud
        aprobada = 0
        pendiente = 1
    End Enum

    Public Enum estadoPrestamo
        Pendiente_de_aprobacion = 0
        Rechazado_por_el_Director = 1
        Solicitud_Pendiente = 2
        Solicitud_Rechazada = 3
    End Enum

    ''' <summary>
    ''' Anulado is 5 here but 4 in estadoDePrestamo, while Cancelado is 1 in both.
    ''' </summary>
    Public Enum estados
        Adelantada = 0
        Cancelado = 1
        Inhabilitado = 2
        Anulado = 5
    End Enum

    ''' <summary>
    ''' Cancelado is 0, so an unset field of this type reads Cancelado, not Activo (1).
    ''' </summary>
    Public Enum etapaDePrestamo
        Activo = 1
        Cancelado = 0
        cartera = 2
        Cerrado = 3
        CerradoPagado = 4
        Cálculo = 8
        Inactivo = 6
        Interrumpida = 7
        Legal = 5
        NoEstaActivo = 9
        Saldado = 10
    End Enum

    Public Enum fechaDeDesembolsos
        FechaActual = 0
        fechaHoy = 1
        FechaOperacion = 2
        frmSelect = 3
        primeroDeCadaMes = 4
    End Enum

    Public Enum gestionDePrestamos
        individual = 0
        porColectivos = 1
        solicitudes_desactivadas = 2
        solicitudes_requeridas = 3
    End Enum

    Public Class globalEnumerators
        ''' <summary>Roles the dialogs test; a suspended or unknown credential has the role authenticateMember gives for bad credentials.</summary>
        Public Enum enumRecursoRoles
            ''' <summary>
            ''' Defined from RecursoRol.fail, so it is 9 and follows that member if it is
            ''' renumbered; the enum types differ, so compare them as integers.
            ''' </summary>
            rEstadoSuspendido = RecursoRol.fail
        End Enum
    End Class

    Public Enum loadingOption
        addUserForm = 0
        Cliente = 1
        Clientes = 2
        empleadoList = 3
        empleados = 4
        Individuales = 5
        loanOfficers = 6
        ModoConClientes = 7
        NameIDDirIdentIDLimitado = 8
        NotariosAuthorized = 9
        usuarios = 10
    End Enum

    Public Enum loanStages
        CapDesem = 0
        CapitalizadoCancelado = 1
        ConInvestigador = 2
        Pagare = 3
        solPagare = 4
    End Enum

    Public Enum modoDeCreacioDeEmpresa
        Reinstalacion = 0
    End Enum

    ''' <summary>Numbered as the loan editor's mode box (cbxModoDePrestamo), which stores its position.</summary>
    Public Enum modoDePrestamo
        Nuevo = 0
        Refinanciamiento = 1
        Renegociación = 2
        Cambio = 3
        Compra = 4
        Integración = 5
    End Enum

    ''' <summary>
    ''' Values 0 to 17 follow the listed order; demo 5 and demo_licencia_gratis 6 are separate
    ''' values.
    ''' </summary>
    Public Enum modoDeUsos
        AgregarEmpresa = 0
        bodasEstudiantil = 1
        CargarCuentaDeArchivo = 2
        CargarEmpresa = 3
        cargarEmpresas = 4
        demo = 5
        demo_licencia_gratis = 6
        encitiendaNomina = 7
        ExportarCuenta = 8
        ExtraerConfiguracion = 9
        hospedaje = 10
        MonoUsuario = 11
        ND = 12
        pruebaLimitada = 13
        respaldo = 14
        salir = 15
        servidor = 16
        UsoRegular = 17
    End Enum

    Public Enum parameterID
        fixingSucID_Collection = 0
    End Enum

    Public Enum presTentType
        ContabilidadDeNegocio = 0
        credisoftPro = 1
        finsofPro = 2
        presBetaVersion = 3
        presForwardingSystem = 4
        Prestamento = 5
        PrestamentoPRO = 6
        prestamypro = 7
        Prestedito = 8
        prestemobilidad = 9
        prestempoPRo = 10
        PresTent = 11
        Presterativa = 12
        Prestren = 13
        ProidR = 14
        Puntual = 15
        talteNo = 16
    End Enum

    Public Enum prestamosModoEnum
        Monto = 0
    End Enum

    Public Enum reportesDeCobros
        general = 0
        PorSucursal = 1
        sinReporte = 2
        Todos = 3
    End Enum

    Public Enum startSolicitudMode
        confirmacionDeNotificacion = 0
        newSOlicitudes = 1
    End Enum

    Public Enum talteNo
        Estandar = 0
    End Enum

    ''' <summary>
    ''' Values 0 to 9 follow the listed order, with state1 to state4 at 6 to 9.
    ''' </summary>
    Public Enum templateFiles
        CarteraConDesglose = 0
        Estado_de_Préstamos = 1
        Estado_de_Préstamos_Email = 2
        Estado_de_Préstamos_Whatsapp = 3
        rptDesglosedeSaldos = 4
        rptestadodecuentacliente = 5
        state1 = 6
        state2 = 7
        state3 = 8
        state4 = 9
    End Enum

    Public Enum tipoDeCarteras
        cartera = 0
        Carteras = 1
    End Enum

    Public Enum tipoDeCostosDeTramites
        AlCapital = 0
        Estimado_Desembolso = 1
        USarCargo_Desembolso = 2
    End Enum

    ''' <summary>
    ''' A different enum from FTipoDeCuotas and TipoDeCuota: its PagoACostosIDs is 0, not 6, so a
    ''' kind column value must not be cast to it.
    ''' </summary>
    Public Enum tipoDeCuotas
        PagoACostosIDs = 0
        PagoACuota = 1
        PagoADeducidosIDs = 2
        PagoAMora = 3
    End Enum

    Public Enum tipoDeDocumento
        Advertencia = 0
        AdvertenciaLegal = 1
        Alerta = 2
        AlertaNotificacion = 3
        ConsentimientoPDF = 4
        Contrato = 5
        DacionEnPagoNotarial = 6
        Demanda = 7
        descripcionMoratoria = 8
        EmbargoEjecutivo = 9
        fijacionDeEdicto = 10
        fuerzaPublica = 11
        Intimación = 12
        NotificacionDeCobro = 13
        NotificaciónDeEpoca = 14
        OposiciónATransferencia = 15
        subasta = 16
    End Enum

    ''' <summary>
    ''' abrir equals EdiciónDePrestamo (1), and Editar equals RevisionDePrestamo (4); PrestamoNuevo
    ''' 0 is the default.
    ''' </summary>
    Public Enum tipoDeGestion
        abrir = EdiciónDePrestamo
        EdiciónDePrestamo = 1
        Editar = RevisionDePrestamo
        PrestamoNuevo = 0
        RevisionDePrestamo = 4
        SolicitudACrédito = 5
    End Enum

    ''' <summary>
    ''' Distinct from Parametros.TipoDeImpuesto, which is the parameter code 179; this enum's
    ''' members run 0 to 6.
    ''' </summary>
    Public Enum tipoDeImpuesto
        Porcentual = 0
        SobreIntereseMensual = 1
        SobreIntereseMensualYCapital = 2
        SobreIntereseMensualYCapitalLimpio = 3
        SobreInteresGanado = 4
        tipoDeMora = 5
        tipoDeSeguro = 6
    End Enum

    Public Enum tipoDeInformes
        ente = 0
        InformeDiarioDeCobros = 1
        Nomina = 2
    End Enum

    Public Enum tipoDeItinerario
        Completo = 0
        Impuestos = 1
        Simple = 2
    End Enum

    Public Enum tipoDePerfil
        Cliente = 0
        Garante = 1
        Prestamo = 2
        Producto = 3
        Solicitud = 4
    End Enum

    ''' <summary>
    ''' Ninguno has no explicit value and so is 0, the default of an unset field; webEstado.Ninguno
    ''' below is the same.
    ''' </summary>
    Public Enum tipoDePrestamo
        Ninguno
    End Enum

    ''' <summary>
    ''' Refinanciación 0 and Refinanciamiento 1 are separate kinds despite their near names;
    ''' estadoDePrestamo.Refinanciamiento is 33.
    ''' </summary>
    Public Enum tipoDeRestructuracion
        Refinanciación = 0
        Refinanciamiento = 1
        Revolver = 2
    End Enum

    Public Enum tipoDeSeguimientos
        General = 0
        manual = 1
        Ninguno = 2
        Prestamo = 3
        PrestamoAprobado = 4
        seguimiento = 5
    End Enum

    Public Enum tipoTelefonico
        Casa = 0
        Celular = 1
        Trabajo = 2
    End Enum

    Public Enum version
        presTENT = 0
        presTENTEficiente = 1
        TalteNo = 2
    End Enum

    Public Enum webEstado
        Ninguno
    End Enum

End Namespace
