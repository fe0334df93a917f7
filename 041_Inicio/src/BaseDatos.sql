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
    CODIGO_EMPLEADO_AUTOR INTEGER,
    ID INTEGER,
    COD_CLIENTE INTEGER,
    INCIDENCIA MEMO,
    FECHA DATETIME,
    HORA TEXT,
    EMPLEADO TEXT,
    PRIORIDAD INTEGER,
    ESTADO TEXT,
    TIPO TEXT,
    SUGERENCIA BIT,
    OPERARIO_EMAIL TEXT,
    idOrdenTrabajo INTEGER,
    idUsuario INTEGER,
    tareaEmpresarial BIT,
    fechaCierre DATETIME,
    idCliente INTEGER,
    tienda INTEGER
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

-- 004_FacturacionElectronicaPV
CREATE TABLE TEXTOS_TRADUCIDOS (
    ID INTEGER,
    ESPAÑOL TEXT,
    TRADUCCION1 TEXT
);

-- 029_Incidencias
CREATE TABLE constantes (
    nextIncidencia INTEGER,
    idCliente INTEGER
);

CREATE TABLE incidenciasNoPrioritarias (
    idIncidencia INTEGER
);

CREATE TABLE ordenesTrabajo (
    idOrdenTrabajo INTEGER,
    observacionesAnteriores MEMO,
    entregadoCliente BIT,
    idCliente INTEGER,
    tienda INTEGER
);

CREATE TABLE t_Incidencia (
    ID INTEGER PRIMARY KEY,
    nombre_cliente TEXT,
    empresa TEXT,
    telefono_cliente TEXT,
    direccion TEXT,
    observaciones MEMO,
    idEstadoIncidencia INTEGER,
    Fecha_creacion TEXT,
    Hora_creacion TEXT,
    Fecha_modificado_estado TEXT,
    Hora_modificado_estado TEXT,
    Fecha_modificado_estado_cerrada TEXT,
    Hora_modificado_estado_cerrada TEXT,
    idEmpleado_modificado_estado TEXT,
    idEmpleado_modificado_estado_cerrada TEXT,
    idCliente INTEGER,
    tienda INTEGER
);

-- 016_Empleados (also read by 006's time clock and 029's notices)
CREATE TABLE EMPLEADOS (
    CODIGO INTEGER,
    NOMBRE TEXT,
    APELLIDOS TEXT,
    DNI TEXT,
    TELEFONO TEXT,
    MOVIL TEXT,
    EMAIL TEXT,
    DIRECCION TEXT,
    LOCALIDAD TEXT,
    PROVINCIA TEXT,
    CP TEXT,
    OBSERVACIONES MEMO,
    CONTRASEÑA TEXT,
    MOSTRAR_AGENDA BIT,
    FECHA_ALTA DATETIME,
    NOMBANCO TEXT,
    IBAN TEXT,
    SWIFT TEXT,
    CUENTABANCARIA TEXT,
    COLOR INTEGER,
    IMAGEN TEXT,
    POSICION INTEGER,
    ACTIVO BIT
);

-- 010_GestionConocimiento
CREATE TABLE ConocimientoRespuestas (
    codRespuesta INTEGER PRIMARY KEY,
    Descripcion MEMO,
    Firma TEXT
);

CREATE TABLE ConocimientoPreguntas (
    codPregunta INTEGER PRIMARY KEY,
    Pregunta MEMO,
    codRespuesta INTEGER
);

-- 006_ControlHorario
CREATE TABLE MOVIMIENTO (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    CODIGO INTEGER,
    CODIGOEMPLEADO INTEGER,
    FECHAINICIO DATETIME,
    HORAINICIO DATETIME,
    TIPOMOVIMIENTO INTEGER,
    FECHAFIN DATETIME
);

CREATE TABLE config (
    ContadorContraseñasErroneas INTEGER
);

-- 039_Configuracion (company data; 009 and 029 read the company name)
CREATE TABLE configuracion (
    NombreBD TEXT,
    Direccion TEXT,
    Poblacion TEXT,
    Provincia TEXT,
    Pais TEXT,
    CP TEXT,
    CIF TEXT,
    Telefono TEXT,
    Movil TEXT,
    Email TEXT,
    Web TEXT,
    NumDecimales TEXT,
    Moneda TEXT,
    NIF_CIF TEXT,
    NomImpuesto TEXT,
    IncluirIVA BIT,
    Logo TEXT,
    idCliente INTEGER,
    idTienda INTEGER
);

-- FormasPago, Bancos, TipoCliente, Zonas, Paises (the catalogues of the maintenance menu)
CREATE TABLE FormasPago (
    IdFormaPago INTEGER PRIMARY KEY,
    Nombre TEXT,
    Activo BIT,
    IdFormaPagoPadre INTEGER,
    idCliente INTEGER,
    idTienda INTEGER
);

CREATE TABLE Bancos (
    codBanco INTEGER PRIMARY KEY,
    Nombre TEXT,
    IBAN TEXT,
    SWIFT TEXT
);

CREATE TABLE TipoClientes (
    codTipoCliente INTEGER PRIMARY KEY,
    desTipoCliente TEXT
);

CREATE TABLE Zonas (
    idZona INTEGER PRIMARY KEY,
    Nombre TEXT
);

CREATE TABLE PAIS (
    IDPAIS INTEGER PRIMARY KEY,
    NOMBRE TEXT,
    Activado BIT
);
