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
    Estado integer NOT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS credenciales (
    Usuario text PRIMARY KEY,
    Clave text NOT NULL,
    EmpleadoID integer NOT NULL REFERENCES empleados,
    Rol integer NOT NULL,
    Email text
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
