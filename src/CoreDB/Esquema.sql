-- Schema of a company database. DataBase.crearEmpresa runs it on a new, empty database.
-- Column names follow the typed rows' properties (PostgreSQL folds them to lower case and
-- DataTable.Fill matches them without regard to case).

CREATE TABLE parametros (
    ParametroID integer PRIMARY KEY,
    Valor text
);

CREATE TABLE oficinas (
    OficinaID serial PRIMARY KEY,
    Nombre text NOT NULL,
    Direccion text,
    Ciudad text,
    Provincia text,
    Pais text,
    Telefono text,
    Estado integer NOT NULL DEFAULT 0
);

CREATE TABLE empleados (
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
    Estado integer NOT NULL DEFAULT 0
);

CREATE TABLE credenciales (
    Usuario text PRIMARY KEY,
    Clave text NOT NULL,
    EmpleadoID integer NOT NULL REFERENCES empleados,
    Rol integer NOT NULL,
    Email text
);

CREATE TABLE instalacion (
    InstalacionID integer PRIMARY KEY,
    Empresa text NOT NULL,
    curPlan integer NOT NULL DEFAULT 0,
    Fecha timestamp NOT NULL DEFAULT now()
);
