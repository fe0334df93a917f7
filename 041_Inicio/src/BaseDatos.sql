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

-- 013_TipoRevision (the form's SQL names its table nombre_tabla)
CREATE TABLE nombre_tabla (
    codigo INTEGER,
    nombre TEXT,
    cliente INTEGER DEFAULT 0,
    tienda INTEGER DEFAULT 0,
    borrado BIT DEFAULT 0,
    ID_CLIENTE INTEGER
);

-- 007_Aseguradoras
CREATE TABLE Aseguradoras (
    codAseguradora INTEGER,
    nombre TEXT,
    cif TEXT,
    telefono TEXT,
    direccion TEXT,
    poblacion TEXT,
    provincia TEXT,
    cp TEXT,
    pais TEXT,
    web TEXT,
    observaciones MEMO,
    nomcontacto TEXT,
    movilcontacto TEXT,
    emailcontacto TEXT,
    nombanco TEXT,
    iban TEXT,
    cuenta TEXT,
    swift TEXT,
    email2 TEXT,
    facebook TEXT,
    twitter TEXT,
    youtube TEXT,
    whatsapp TEXT,
    line TEXT,
    color TEXT,
    imagen TEXT,
    borrado BIT DEFAULT 0,
    idCliente INTEGER DEFAULT 0,
    tienda INTEGER DEFAULT 0
);

-- 031_Vehiculos and the catalogues it opens (Modelos, TipoVehiculo, TipoCambio, TipoCombustible; marcas as 021 reads it)
CREATE TABLE vehiculos (
    codigo INTEGER,
    matricula TEXT,
    marca INTEGER,
    modelo INTEGER,
    tipovehiculo INTEGER,
    tipocombustible INTEGER,
    tipocambio INTEGER,
    chasis TEXT,
    version TEXT,
    codigoradio TEXT,
    codigocolor TEXT,
    codigollave TEXT,
    motor TEXT,
    puertas INTEGER,
    kilometros INTEGER,
    color TEXT,
    notas MEMO,
    cliente INTEGER,
    aseguradora INTEGER,
    tiposeguro INTEGER,
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);

CREATE TABLE marcas (
    codigo INTEGER,
    nombre TEXT
);

CREATE TABLE modelos (
    codigo INTEGER,
    nombre TEXT,
    codigoMarca INTEGER
);

CREATE TABLE TiposVehiculo (
    codigo INTEGER,
    nombre TEXT
);

CREATE TABLE TiposCambio (
    codigo INTEGER,
    nombre TEXT
);

CREATE TABLE TiposCombustible (
    codigo INTEGER,
    nombre TEXT
);

-- 004_FacturacionElectronicaPV
CREATE TABLE TEXTOS_TRADUCIDOS (
    ID INTEGER,
    ESPAÑOL TEXT,
    TRADUCCION1 TEXT
);

-- 021_JalnoLix (the customer card and the customer search)
CREATE TABLE clientes (
    codigo_cli INTEGER,
    nombre TEXT,
    nombre_fiscal TEXT,
    nombre_comercial TEXT,
    cif TEXT,
    telefono TEXT,
    telefono_2 TEXT,
    telefono_3 TEXT,
    movil TEXT,
    email TEXT,
    email2 TEXT,
    web TEXT,
    contacto_cli TEXT,
    direccion TEXT,
    poblacion TEXT,
    provincia TEXT,
    cp TEXT,
    pais TEXT,
    direccion2 TEXT,
    poblacion2 TEXT,
    provincia2 TEXT,
    cp2 TEXT,
    pais2 TEXT,
    descuento DOUBLE,
    vip BIT DEFAULT 0,
    cliente_muerto BIT DEFAULT 0,
    no_atender BIT DEFAULT 0,
    trabajo INTEGER,
    idCliente INTEGER DEFAULT 0,
    tienda INTEGER DEFAULT 0
);

CREATE TABLE factores (
    codigo_factor INTEGER,
    defecto_factor INTEGER,
    tienda_factor INTEGER
);
