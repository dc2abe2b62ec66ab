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

-- Clients (the Clientes tab adds the columns its jobs need here).
CREATE TABLE IF NOT EXISTS clientes (
    ClienteID serial PRIMARY KEY,
    Nombres text NOT NULL,
    Apellidos text NOT NULL DEFAULT '',
    Estado integer NOT NULL DEFAULT 0
);

-- Human resources, users, company settings, portfolios, currencies, accounting, inventory and
-- insurance. First the e-mails of people (the employee's is the one their password is recovered
-- with) and the counters processIndex hands numbers out from.
CREATE TABLE IF NOT EXISTS email (
    EmailID bigint PRIMARY KEY,
    EmailAddress text NOT NULL,
    EntidadID integer NOT NULL,
    EntidadTipo integer NOT NULL,
    Estado integer NOT NULL DEFAULT 0,
    Fecha timestamp
);

CREATE TABLE IF NOT EXISTS indices (
    Indice integer PRIMARY KEY,
    Ultimo bigint NOT NULL
);

CREATE TABLE IF NOT EXISTS dias_feriados (
    Fecha date PRIMARY KEY,
    Descripcion text
);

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
