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
    num_incidencia INTEGER,
    num_disco TEXT
);

-- 003_Marcas
CREATE TABLE FYA_SECCIONES (
    codigo_secc INTEGER,
    nombre TEXT,
    idcliente INTEGER DEFAULT 0,
    IDTIENDA INTEGER DEFAULT 0
);
CREATE TABLE FYA_PROGRAMACION (
    CODGRUP_UB INTEGER
);

-- 026_Proveedores
CREATE TABLE proveedores (
    codigo_prov INTEGER,
    id_proveedor INTEGER,
    idproveedor INTEGER,
    idcliente INTEGER DEFAULT 0,
    tienda INTEGER DEFAULT 0,
    nombre TEXT,
    cif TEXT,
    telefono TEXT,
    fax TEXT,
    web TEXT,
    direccion TEXT,
    poblacion TEXT,
    provincia TEXT,
    cp TEXT,
    pais TEXT,
    observaciones TEXT,
    nomcontacto TEXT,
    movilcontacto TEXT,
    emailcontacto TEXT,
    nombanco TEXT,
    iban TEXT,
    cuenta1 TEXT,
    swift TEXT,
    email2 TEXT,
    facebook TEXT,
    twitter TEXT,
    whatsapp TEXT,
    line TEXT,
    youtube TEXT,
    color TEXT,
    imagen TEXT,
    forpago TEXT
);
CREATE TABLE tiendas (
    prov_codigo INTEGER,
    imagen INTEGER
);
CREATE TABLE Gestion (
    id INTEGER
);

-- 023_CambioPrecios
CREATE TABLE stocks (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    codcli TEXT,
    nomart TEXT,
    codprod INTEGER,
    codprov INTEGER,
    nomprov TEXT,
    codsec INTEGER,
    nomsec TEXT,
    coste DOUBLE,
    precio DOUBLE
);

-- SubSecciones
CREATE TABLE Tienda_subsecciones (
    idSubSeccion INTEGER,
    SubSeccion TEXT,
    idSeccion INTEGER,
    idCliente INTEGER DEFAULT 0,
    tienda INTEGER DEFAULT 0
);

-- ProductosRecargoEquiv
CREATE TABLE ProductosRecargoEquiv (
    codigo INTEGER,
    nombre TEXT,
    porcentaje DOUBLE,
    idcliente INTEGER DEFAULT 0,
    tienda INTEGER DEFAULT 0
);
