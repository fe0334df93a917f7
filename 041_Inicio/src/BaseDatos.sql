-- The program's database: the tables and columns that the jobs' plain SQL uses, in the plainest
-- working form. Run by the OleDb stand-in's SQLite (stubs/System.Data.OleDb); the tests build their
-- database from this file. Access types are kept by name (SQLite takes them as declared types).

CREATE TABLE INCIDENCIAS (
    ID_INCIDENCIA INTEGER PRIMARY KEY AUTOINCREMENT,
    FECHA_INCIDENCIA DATETIME,
    HORA_INCIDENCIA TEXT,
    COD_INCIDENCIA TEXT,
    ID_TABLA_AFECTADA TEXT,
    CONDICION_CAMBIO TEXT,
    CAMPO_PRIMARY_KEY TEXT,
    valor_CampoPK TEXT,
    CAMPO_CAMBIADO TEXT,
    VALOR_CAMPO_INICIAL TEXT,
    CAMPO_CAMBIADO2 TEXT,
    VALOR_CAMPO_INICIAL2 TEXT,
    textolibre TEXT,
    CODIGO_EMPLEADO_AUTOR INTEGER
);

-- Utilidades
CREATE TABLE LICENCIAS (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    DISCO TEXT,
    PROCESADOR TEXT,
    CLAVE TEXT,
    TIPO_LICENCIA INTEGER,
    SERIE TEXT,
    CODIGO TEXT,
    REGISTRADO BIT,
    FECHA_INSTALACION DATETIME,
    FECHA_REGISTRO DATETIME,
    FECHA_CADUCIDAD DATETIME,
    NUMERO INTEGER,
    EMPECE_COMO BIT,
    ESTADO_AZ INTEGER,
    TIPO_LIC_AZ INTEGER,
    FECHA_CAD_AZ DATETIME
);

CREATE TABLE LIMITE_ELEMENTOS (
    TABLA TEXT,
    MAXIMO INTEGER
);

CREATE TABLE Aviso_Actual (
    motivo TEXT,
    estado BIT,
    fecha DATETIME,
    disco TEXT,
    proc TEXT
);

-- 046_NivelesAcceso
CREATE TABLE Empresa (
    Descripcion TEXT,
    idCliente INTEGER,
    idTienda INTEGER
);

CREATE TABLE Empleado (
    idEmpleado INTEGER PRIMARY KEY AUTOINCREMENT,
    Nombre TEXT,
    Apellido1 TEXT,
    codigo TEXT,
    Login TEXT,
    Contraseña TEXT,
    Color INTEGER,
    idCliente INTEGER,
    tienda INTEGER
);

CREATE TABLE Empleados (
    Codigo INTEGER,
    Contraseña TEXT,
    id_empleado INTEGER,
    nombre TEXT,
    desabilitado BIT,
    registro BIT,
    horas_mes INTEGER,
    empresa TEXT,
    cif TEXT,
    direccion TEXT,
    cp TEXT,
    localidad TEXT,
    pwd TEXT,
    iva DOUBLE,
    cota DOUBLE,
    permisos INTEGER,
    Provincia TEXT,
    fecha_cambio_pwd DATETIME,
    apellido_madre_cambio_pwd TEXT,
    id_cliente INTEGER
);

CREATE TABLE Usuarios (
    Usuario TEXT,
    Permiso_Modificar TEXT,
    Cliente TEXT,
    Tienda TEXT
);

-- 024_Actualizaciones
CREATE TABLE Actualizacion (
    idEquipo TEXT,
    Numero_Version TEXT
);

CREATE TABLE FechaInstalacionActualizacion (
    idEquipo TEXT,
    Dias INTEGER
);

CREATE TABLE equipos (
    actualizacion TEXT
);

CREATE TABLE Actualizaciones (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    Actualizacion TEXT,
    Numero_VersionSolver TEXT,
    Descargada BIT,
    Instalada BIT,
    fecha_instalada DATETIME,
    Proceso TEXT
);

-- 034_Panel1
CREATE TABLE Tit_Costos (
    desc_informacion TEXT
);
