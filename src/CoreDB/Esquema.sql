-- Schema of a company database. DataBase.crearEmpresa runs it on a new, empty database, and
-- DBUpdate.updateDBVersion runs it again on an existing one: every statement may run twice.
-- Column names follow the typed rows' properties (PostgreSQL folds them to lower case and
-- DataTable.Fill matches them without regard to case).

CREATE TABLE IF NOT EXISTS parametros (
    ParametroID integer PRIMARY KEY,
    Valor text
);

CREATE TABLE IF NOT EXISTS oficinas (
    OficinaID serial PRIMARY KEY,
    Nombre text NOT NULL,
    Direccion text,
    Ciudad text,
    Provincia text,
    Pais text,
    Telefono text,
    Estado integer NOT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS empleados (
    EmpleadoID serial PRIMARY KEY,
    Nombres text NOT NULL,
    Apellidos text,
    Cargo integer NOT NULL,
    OficinaID integer REFERENCES oficinas,
    Email text,
    Telefono text,
    Celular text,
    TipoDeIdentificacion text,
    Identificacion text,
    Estado integer NOT NULL DEFAULT 0,
    EncargadoID integer
);

CREATE TABLE IF NOT EXISTS credenciales (
    Usuario text PRIMARY KEY,
    Clave text NOT NULL,
    EmpleadoID integer NOT NULL REFERENCES empleados,
    Rol integer NOT NULL,
    Email text,
    CredentialID serial
);

CREATE TABLE IF NOT EXISTS instalacion (
    InstalacionID integer PRIMARY KEY,
    Empresa text NOT NULL,
    curPlan integer NOT NULL DEFAULT 0,
    Fecha timestamp NOT NULL DEFAULT now()
);

-- Functions (coreTypes.Funciones) that each role (coreTypes.RecursoRol) may use besides the
-- administrator, who may use them all.
CREATE TABLE IF NOT EXISTS autorizaciones (
    Funcion integer NOT NULL,
    Cargo integer NOT NULL,
    PRIMARY KEY (Funcion, Cargo)
);

CREATE TABLE IF NOT EXISTS tipos_de_prestamos (
    TipoDePrestamoID serial PRIMARY KEY,
    Nombre text NOT NULL,
    Estado integer NOT NULL DEFAULT 0
);

-- Loan portfolios (carteras) and the loans placed in them.
CREATE TABLE IF NOT EXISTS carteras (
    CarteraID serial PRIMARY KEY,
    Nombre text NOT NULL,
    Tipo integer NOT NULL DEFAULT 0
);

-- Identification documents that loans can be searched by.
CREATE TABLE IF NOT EXISTS formatos_de_id (
    IDFormatID serial PRIMARY KEY,
    Nombre text NOT NULL,
    Descripcion text
);

CREATE TABLE IF NOT EXISTS prestamos (
    PrestamoID text PRIMARY KEY,
    ClienteID integer,
    GaranteID integer,
    PrestamoGID integer,
    SolicitudID integer,
    OficinaID integer,
    EmpleadoID integer,
    EjecutivoID integer,
    DirectorID integer,
    EmitidoPorEID integer,
    NotarioID integer,
    AlguacilID integer,
    FirmaLegalID integer,
    TestigoUnoID integer,
    TestigoDosID integer,
    TipoDePrestamo integer,
    TipoDeActo integer,
    TipoDeCargo integer,
    modoDePrestamo integer,
    Estado integer NOT NULL DEFAULT 0,
    EstadoModificado timestamp,
    Etapa integer NOT NULL DEFAULT 0,
    Fecha timestamp,
    FechaInicioDeIncurrimiento timestamp,
    FechaTermino timestamp,
    FechaSaldado timestamp,
    ultimoPago timestamp,
    FrecuenciaDePagos integer,
    FrecuenciaMoratoria integer,
    Incurrimiento integer,
    CantidadDeCuotas integer,
    Termino numeric,
    Interes numeric,
    montoInteresMensual numeric,
    PorcentajeMoratorio numeric,
    PorcionMoratoriaPorCuota numeric,
    perdonMoratorioTermino numeric,
    Moneda text,
    MontoAprobado numeric,
    MontoPrestamo numeric,
    MontoPorPagos numeric,
    MontoCobrado numeric,
    MontoVencido numeric,
    MontoEstimadoAlTermino numeric,
    BalanceCorriente numeric,
    CapitalCobrado numeric,
    GananciaCobrada numeric,
    GananciaIncurrida numeric,
    MorasCobradas numeric,
    SegurosCobrados numeric,
    CostosLegalesCobrados numeric,
    CostosDeCierre numeric,
    CheckNumber text,
    desembolsoTrans text,
    Placa text,
    PrestamoRelacionado text,
    enProid boolean,
    excluirDiasFestivos boolean
);

-- Clients, their contact data (EntidadID is the client, EntidadTipo a coreTypes.Entidades) and
-- the documents stored for them.
CREATE TABLE IF NOT EXISTS clientes (
    ClienteID serial PRIMARY KEY,
    Nombres text NOT NULL,
    Apellidos text NOT NULL DEFAULT '',
    Estado integer NOT NULL DEFAULT 0,
    IDFormatID integer,
    Identificacion text,
    FechaDeNacimiento date,
    Telefono text,
    Direccion text,
    CarteraPredeterminada text,
    EmpleadoID integer,
    Fecha date NOT NULL DEFAULT current_date
);

CREATE TABLE IF NOT EXISTS direcciones (
    DireccionID serial PRIMARY KEY,
    EntidadID integer NOT NULL,
    EntidadTipo integer NOT NULL,
    Direccion text,
    Ciudad text,
    Provincia text,
    Pais text
);

CREATE TABLE IF NOT EXISTS telefonia (
    TelefonoID serial PRIMARY KEY,
    EntidadID integer NOT NULL,
    EntidadTipo integer NOT NULL,
    Numero text,
    Tipo text
);

CREATE TABLE IF NOT EXISTS email (
    EmailID serial PRIMARY KEY,
    EntidadID integer NOT NULL,
    EntidadTipo integer NOT NULL,
    EmailAddress text,
    Estado integer NOT NULL DEFAULT 0,
    Fecha date NOT NULL DEFAULT current_date
);

CREATE TABLE IF NOT EXISTS empleo (
    EmpleoID serial PRIMARY KEY,
    ClienteID integer NOT NULL,
    Empresa text,
    Cargo text,
    Ingreso text,
    Pais text
);

CREATE TABLE IF NOT EXISTS referencias (
    ReferenciaID serial PRIMARY KEY,
    EntidadID integer NOT NULL,
    EntidadTipo integer NOT NULL,
    Nombre text,
    Telefono text,
    Relacion text
);

-- Guarantees (collateral) a client offers; the columns of prestamosDS.spGarantiasRow.
CREATE TABLE IF NOT EXISTS garantias (
    GarantiaID serial PRIMARY KEY,
    ClienteID integer NOT NULL,
    Articulo text NOT NULL,
    Descripcion text,
    Marca text,
    Modelo text,
    Serie text,
    Tipo integer NOT NULL DEFAULT 0,
    Cantidad integer NOT NULL DEFAULT 1,
    ValorUnidad numeric NOT NULL DEFAULT 0,
    Condicion integer NOT NULL DEFAULT 0,
    Estado integer NOT NULL DEFAULT 0
);

-- Loan installments (Préstamos). Estado: 1 = paid (estados.Cancelado); pending otherwise.
CREATE TABLE IF NOT EXISTS cuotas (
    CuotaID serial PRIMARY KEY,
    PrestamoID text NOT NULL,
    Numero integer NOT NULL,
    FechaInicio timestamp,
    Fecha timestamp NOT NULL,
    FechaSaldada timestamp,
    Monto numeric NOT NULL DEFAULT 0,
    Principal numeric NOT NULL DEFAULT 0,
    Descuento numeric,
    Estado integer NOT NULL DEFAULT 0,
    Recibo text,
    modo integer
);

-- Charges on a loan besides its installments (late fees, insurance, costs, taxes) and the partial
-- payments made on any charge (abonos). Estado as in cuotas.
CREATE TABLE IF NOT EXISTS moras (
    MoraID serial PRIMARY KEY,
    PrestamoID text NOT NULL,
    CuotaID integer,
    Numero integer NOT NULL,
    Fecha timestamp NOT NULL,
    FechaSaldada timestamp,
    Monto numeric NOT NULL DEFAULT 0,
    Descuento numeric,
    Estado integer NOT NULL DEFAULT 0,
    Recibo text
);
CREATE TABLE IF NOT EXISTS seguros_pagos (
    SeguroPagoID serial PRIMARY KEY,
    PrestamoID text NOT NULL,
    Numero integer NOT NULL,
    Fecha timestamp NOT NULL,
    FechaSaldada timestamp,
    Monto numeric NOT NULL DEFAULT 0,
    Estado integer NOT NULL DEFAULT 0,
    Recibo text
);
CREATE TABLE IF NOT EXISTS costos_legales (
    CostosLegalesID serial PRIMARY KEY,
    PrestamoID text NOT NULL,
    Numero integer NOT NULL DEFAULT 0,
    TipoDeCosto integer,
    Fecha timestamp NOT NULL,
    FechaSaldada timestamp,
    Costo numeric NOT NULL DEFAULT 0,
    Estado integer NOT NULL DEFAULT 0,
    Recibo text
);
CREATE TABLE IF NOT EXISTS impuestos (
    ImpuestoID serial PRIMARY KEY,
    PrestamoID text NOT NULL,
    Numero integer NOT NULL DEFAULT 0,
    Tipo integer NOT NULL DEFAULT 0,
    Fecha timestamp NOT NULL,
    FechaSaldada timestamp,
    Monto numeric NOT NULL DEFAULT 0,
    Estado integer NOT NULL DEFAULT 0,
    Recibo text
);
CREATE TABLE IF NOT EXISTS abonos (
    AbonoID serial PRIMARY KEY,
    CuotaID integer NOT NULL,
    TipoDeAbono integer NOT NULL,
    Abono numeric NOT NULL,
    Estado integer NOT NULL DEFAULT 0,
    FechaTransaccion timestamp NOT NULL,
    Recibo text
);

-- What is charged on a loan, one row per charge, TipoDeCuota as TipoDeCobro: 12 installment
-- (pagoACuota), 13 late fee (PagoAMora), 14 insurance (pagoASeguro), 8 cost (Gastos), 15 tax. A voided
-- late fee (Estado 5, estados.Anulado) is not charged and is left out.
CREATE OR REPLACE VIEW pagos_view AS
    SELECT CuotaID AS PagoID, PrestamoID, Numero, Monto, Principal, Descuento, Fecha, FechaSaldada, Estado, Recibo,
           0 AS Tipo, 12 AS TipoDeCuota FROM cuotas
    UNION ALL SELECT MoraID, PrestamoID, Numero, Monto, 0, Descuento, Fecha, FechaSaldada, Estado, Recibo, 0, 13 FROM moras WHERE Estado <> 5
    UNION ALL SELECT SeguroPagoID, PrestamoID, Numero, Monto, 0, NULL, Fecha, FechaSaldada, Estado, Recibo, 0, 14 FROM seguros_pagos
    UNION ALL SELECT CostosLegalesID, PrestamoID, Numero, Costo, 0, NULL, Fecha, FechaSaldada, Estado, Recibo, TipoDeCosto, 8 FROM costos_legales
    UNION ALL SELECT ImpuestoID, PrestamoID, Numero, Monto, 0, NULL, Fecha, FechaSaldada, Estado, Recibo, Tipo, 15 FROM impuestos;

-- Column widths of the installment list (capital, tax, interest, collected) and of the loan list's
-- code column; 0 keeps a column hidden.
INSERT INTO parametros (ParametroID, Valor) VALUES (24, '85'), (25, '0'), (26, '70'), (27, '85'), (58, '100')
    ON CONFLICT (ParametroID) DO NOTHING;

-- Scanned copies and documents: Entidad is a coreTypes.Entidades, Tipo a DigitalFilesTypes.
CREATE TABLE IF NOT EXISTS copias_digitales (
    CopiaID serial PRIMARY KEY,
    EntidadID text NOT NULL,
    Entidad integer NOT NULL,
    Tipo integer NOT NULL,
    Nombre text NOT NULL,
    Datos bytea NOT NULL,
    EmpleadoID integer,
    Fecha timestamp NOT NULL DEFAULT now()
);

-- Receipts, the installments a receipt altered (the data repair) and the program's numbering
-- counters (processIndex: the last number given per index and scope).
CREATE TABLE IF NOT EXISTS recibos (
    Recibo text NOT NULL,
    PrestamoID text,
    CuotaID integer,
    CuotaNumero integer,
    Monto numeric NOT NULL DEFAULT 0,
    Ingreso numeric,
    OficinaID integer,
    CobradoPorEID integer,
    EmpleadoID integer,
    NominaID integer,
    Estado integer NOT NULL DEFAULT 0,
    FormaDeCobro integer,
    TipoDeCobro integer,
    Fecha timestamp,
    FechaRegistrado timestamp
);

CREATE TABLE IF NOT EXISTS cuotas_alteradas (
    CuotaAlteradaID serial PRIMARY KEY,
    CuotaID integer,
    PrestamoID text,
    Numero integer,
    Monto numeric,
    Recibo text,
    CobradoPorEID integer,
    Fecha timestamp NOT NULL DEFAULT now()
);

CREATE TABLE IF NOT EXISTS indices (
    IndiceID integer NOT NULL,
    Ambito integer NOT NULL DEFAULT 0,
    Valor bigint NOT NULL DEFAULT 0,
    PRIMARY KEY (IndiceID, Ambito)
);

-- Web, e-mail, SMS, WhatsApp and follow-ups.
-- Follow-ups of loans with amounts overdue: DataBase.updateSeguimientos opens and closes them,
-- DocPortes.Seguimientos reports the pending ones and records each one sent.
CREATE TABLE IF NOT EXISTS seguimientos (
    SeguimientoID serial PRIMARY KEY,
    PrestamoID text NOT NULL,
    ClienteID integer,
    EmpleadoID integer,
    Fecha timestamp NOT NULL DEFAULT now(),
    UltimoEnvio timestamp,
    Envios integer NOT NULL DEFAULT 0,
    Estado integer NOT NULL DEFAULT 0
);

-- Reportes: the tables the reports read that other areas fill, as those areas define
-- them (loans placed in portfolios, currency exchanges, accounting entries).
CREATE TABLE IF NOT EXISTS carteras_prestamos (
    CarteraID integer NOT NULL REFERENCES carteras,
    PrestamoID text NOT NULL,
    PRIMARY KEY (CarteraID, PrestamoID)
);

CREATE TABLE IF NOT EXISTS monedas (
    MonedaID serial PRIMARY KEY,
    Nombre text NOT NULL,
    Simbolo text,
    Tasa numeric NOT NULL DEFAULT 1,
    Activa boolean NOT NULL DEFAULT true
);

CREATE TABLE IF NOT EXISTS cambios_de_monedas (
    CambioID serial PRIMARY KEY,
    MonedaID integer NOT NULL REFERENCES monedas,
    Fecha timestamp NOT NULL DEFAULT now(),
    Monto numeric NOT NULL,
    Tasa numeric NOT NULL,
    Equivalente numeric NOT NULL,
    EmpleadoID integer,
    Anulado boolean NOT NULL DEFAULT false
);

CREATE TABLE IF NOT EXISTS cuentas (
    CuentaID serial PRIMARY KEY,
    Codigo text NOT NULL UNIQUE,
    Nombre text NOT NULL
);

CREATE TABLE IF NOT EXISTS entradas (
    EntradaID serial PRIMARY KEY,
    Fecha timestamp NOT NULL,
    Descripcion text,
    Referencia text,
    EmpleadoID integer
);

CREATE TABLE IF NOT EXISTS entradas_lineas (
    EntradaID integer NOT NULL REFERENCES entradas,
    CuentaID integer NOT NULL REFERENCES cuentas,
    Debito numeric NOT NULL DEFAULT 0,
    Credito numeric NOT NULL DEFAULT 0
);

-- Document and receipt templates edited in Documentos.frmDocuments (Modo: coreTypes.DocumentMode).
CREATE TABLE IF NOT EXISTS plantillas (
    Modo integer NOT NULL,
    Nombre text NOT NULL,
    Contenido text,
    PRIMARY KEY (Modo, Nombre)
);

-- Holidays, products, invoices and insurance policies (human resources, inventory and the Seguros tab).
CREATE TABLE IF NOT EXISTS dias_feriados (
    Fecha date PRIMARY KEY,
    Descripcion text
);

CREATE TABLE IF NOT EXISTS suplidores (
    SuplidorID serial PRIMARY KEY,
    Nombre text NOT NULL,
    Contacto text,
    Telefono text,
    Email text,
    Direccion text
);

CREATE TABLE IF NOT EXISTS unidades (
    UnidadID serial PRIMARY KEY,
    Nombre text NOT NULL,
    Abreviatura text
);

CREATE TABLE IF NOT EXISTS tipos_de_productos (
    TipoID serial PRIMARY KEY,
    Nombre text NOT NULL,
    Descripcion text
);

CREATE TABLE IF NOT EXISTS productos (
    ProductoID serial PRIMARY KEY,
    Nombre text NOT NULL,
    Descripcion text,
    TipoID integer REFERENCES tipos_de_productos,
    UnidadID integer REFERENCES unidades,
    SuplidorID integer REFERENCES suplidores,
    Costo numeric NOT NULL DEFAULT 0,
    Precio numeric NOT NULL DEFAULT 0,
    Existencia numeric NOT NULL DEFAULT 0
);

-- Invoices and quotes (Tipo: coreTypes.TipoDeLlamadoFacturas) and their lines.
CREATE TABLE IF NOT EXISTS facturas (
    FacturaID serial PRIMARY KEY,
    Tipo integer NOT NULL,
    Fecha timestamp NOT NULL DEFAULT now(),
    Cliente text,
    EmpleadoID integer,
    Subtotal numeric NOT NULL,
    Impuesto numeric NOT NULL,
    Total numeric NOT NULL
);

CREATE TABLE IF NOT EXISTS facturas_lineas (
    FacturaID integer NOT NULL REFERENCES facturas,
    ProductoID integer NOT NULL REFERENCES productos,
    Cantidad numeric NOT NULL,
    Precio numeric NOT NULL
);

-- Insurance on loans (Estado 0 active, 1 removed).
CREATE TABLE IF NOT EXISTS seguros (
    SeguroID serial PRIMARY KEY,
    PrestamoID text NOT NULL,
    Aseguradora text,
    Poliza text,
    MontoCosto numeric NOT NULL DEFAULT 0,
    Fecha timestamp NOT NULL DEFAULT now(),
    Estado integer NOT NULL DEFAULT 0
);

-- Kinds of costs and charges (Tipo De Cargos) and of fiscal vouchers (Facturas Fiscales): the
-- prefix and the next number a voucher of the kind takes.
CREATE TABLE IF NOT EXISTS tipos_de_costos (
    TipoDeCostoID serial PRIMARY KEY,
    Nombre text NOT NULL
);

CREATE TABLE IF NOT EXISTS tipos_de_comprobantes (
    ComprobanteID serial PRIMARY KEY,
    Nombre text NOT NULL,
    Prefijo text NOT NULL DEFAULT '',
    Proximo bigint NOT NULL DEFAULT 1
);
ALTER TABLE recibos ADD COLUMN IF NOT EXISTS Concepto text;

-- Notes on a loan (Anotaciones).
CREATE TABLE IF NOT EXISTS anotaciones (
    AnotacionID serial PRIMARY KEY,
    PrestamoID text NOT NULL,
    ClienteID integer,
    EmpleadoID integer,
    Tipo integer NOT NULL DEFAULT 0,
    Fecha timestamp NOT NULL,
    Nota text NOT NULL
);

-- A loan's tax settings (loan creation).
CREATE TABLE IF NOT EXISTS impuestos_prestamos (
    PrestamoID text PRIMARY KEY,
    TipoDeImpuesto integer NOT NULL,
    ImpuestoPorcentaje numeric NOT NULL,
    MontoMinimo numeric NOT NULL DEFAULT 0
);

-- How a loan is paid out (the editor's "Efectivo" link): 0 is cash, as the editor's default.
CREATE TABLE IF NOT EXISTS tipos_de_cobros (
    TipoDeCobroID integer PRIMARY KEY,
    TipoDeCobro text NOT NULL,
    anotarTransaccion boolean NOT NULL DEFAULT false
);
INSERT INTO tipos_de_cobros VALUES (0, 'Efectivo', false), (1, 'Cheque', true), (2, 'Transferencia', true) ON CONFLICT DO NOTHING;

-- Loan applications: Estatus is a coreTypes.estadoDeSolicitud (0 approved, 1 pending).
CREATE TABLE IF NOT EXISTS solicitudes (
    SolicitudID integer PRIMARY KEY,
    SolicitudCliente text,
    clienteID integer,
    Monto numeric NOT NULL DEFAULT 0,
    TipoDePrestamo integer,
    Fecha timestamp NOT NULL,
    FechaProcesada timestamp,
    Estatus integer NOT NULL,
    SometidoPorEmpleadoID integer,
    AprobadoPorEmpleadoID integer,
    SolicitudGarante text,
    Transaccion text
);

-- Kinds of collateral (garantias.Tipo).
CREATE TABLE IF NOT EXISTS garantias_tipos (
    TipoID integer PRIMARY KEY,
    Nombre text NOT NULL
);
INSERT INTO garantias_tipos VALUES (0, 'General') ON CONFLICT DO NOTHING;

-- Interest cycles of a loan: the monthly rate from a date on.
CREATE TABLE IF NOT EXISTS intereses_variables (
    PrestamoID text NOT NULL,
    Desde date NOT NULL,
    Interes numeric NOT NULL,
    PRIMARY KEY (PrestamoID, Desde)
);

-- Whether a co-debtor is chosen with the client (131, 132) and how many loans a co-debtor may back (39).
INSERT INTO parametros (ParametroID, Valor) VALUES (131, 'False'), (132, 'False'), (39, '1')
    ON CONFLICT (ParametroID) DO NOTHING;

-- Data imports: contribution accounts of clients and their transactions (Importar Datos ›
-- De Cuentas de Aportes / De Transacciones de Aportes). Monto: a contribution, or a withdrawal when negative.
CREATE TABLE IF NOT EXISTS cuentas_aportes (
    Cuenta text PRIMARY KEY,
    ClienteID integer NOT NULL,
    Fecha timestamp NOT NULL DEFAULT now(),
    Estado integer NOT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS transacciones_aportes (
    TransaccionID serial PRIMARY KEY,
    Cuenta text NOT NULL REFERENCES cuentas_aportes,
    Fecha timestamp NOT NULL,
    Monto numeric NOT NULL,
    Recibo text
);

-- seguimientos y llamadas: the calls made to debtors (registrarLLamada).
CREATE TABLE IF NOT EXISTS llamadas (
    LlamadaID bigint PRIMARY KEY,
    FechaIniciada timestamp NOT NULL,
    FechaTerminada timestamp,
    EmpleadoID integer,
    ClienteID integer,
    PrestamoID text,
    Destino text,
    Revisada boolean NOT NULL DEFAULT false,
    Resultado text
);
