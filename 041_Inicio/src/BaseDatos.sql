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

-- 004_FacturacionElectronicaPV
CREATE TABLE TEXTOS_TRADUCIDOS (
    ID INTEGER,
    ESPAÑOL TEXT,
    TRADUCCION1 TEXT
);

-- 014_Gastos
CREATE TABLE GastosCab (
    numGasto INTEGER PRIMARY KEY,
    num_factura TEXT,
    fecha DATETIME,
    codProveedor INTEGER,
    Concepto TEXT,
    codFPago INTEGER,
    tipo TEXT,
    Neto DOUBLE,
    Impuesto DOUBLE,
    RecargoEquiv DOUBLE,
    importe DOUBLE,
    deuda_actual DOUBLE,
    devuelto DOUBLE,
    estado TEXT,
    fecha_estimada_pago DATETIME,
    prevision BIT,
    GastoLaboral BIT,
    nomArchivo TEXT,
    ObsGasto MEMO
);

CREATE TABLE GastosDet (
    numGasto INTEGER,
    indice INTEGER,
    Neto DOUBLE,
    Impuesto DOUBLE,
    importe_de_impuesto DOUBLE,
    TipoRecargoEquiv DOUBLE,
    RecargoEquiv DOUBLE,
    TotalImpuestos DOUBLE
);

CREATE TABLE GastosPagos (
    num_pago INTEGER PRIMARY KEY,
    numGasto INTEGER,
    FechaEmision DATETIME,
    codFPago INTEGER,
    Pagado DOUBLE,
    tipo TEXT,
    codEmpleado INTEGER,
    nombre TEXT
);

CREATE TABLE proveedores (
    codigo_prov INTEGER PRIMARY KEY,
    nombre TEXT,
    cif TEXT
);

CREATE TABLE FormasPago (
    IdFormaPago INTEGER PRIMARY KEY,
    Nombre TEXT,
    Activo BIT,
    IdFormaPagoPadre INTEGER,
    idCliente INTEGER,
    idTienda INTEGER
);

-- 049_Estadisticas
CREATE TABLE ventas (
    numVenta INTEGER,
    tipo TEXT,
    fecha DATETIME,
    hora TEXT,
    codCliente INTEGER,
    nomCliente TEXT,
    total DOUBLE,
    Observacion TEXT,
    estado TEXT,
    nomEmpleado TEXT
);
