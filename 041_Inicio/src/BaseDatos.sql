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

-- 022_ImpresionVentas
CREATE TABLE terminales (
    id_terminal TEXT,
    nombreTerminal TEXT,
    datos_extra TEXT,
    impresora TEXT,
    NombreEmpresa TEXT,
    numeroCliente INTEGER,
    Telefono TEXT,
    dniCliente TEXT
);
CREATE TABLE configtrabajo (
    terminal TEXT,
    trtipo TEXT,
    trpuerto TEXT,
    trsecuencia TEXT
);
CREATE TABLE diseno_ticket (
    tipo TEXT,
    linea TEXT,
    texto TEXT
);
CREATE TABLE SeleccionarPUnitarioEnTicket_tb (
    visualizar TEXT
);
CREATE TABLE FEMP_PAR_MODULO_TICKETS (
    CABECERA_NOMBRE_EMPRESA TEXT,
    NOMBRE_EMPRESA TEXT,
    DIRECCION_EMPRESA TEXT,
    TELEFONO_EMPRESA TEXT,
    NIF_EMPRESA TEXT,
    FACTURA_MOSTRAR_NOMBRE_FANTASIA TEXT,
    MODO_IMPRESION INTEGER
);
CREATE TABLE configuracion (
    Codigo TEXT,
    Clave TEXT,
    indicador BIT,
    ImprimirCodBarrasEnFactura TEXT,
    valeDescuento TEXT,
    mostrarDesglose TEXT,
    mostrarObsPago TEXT
);
CREATE TABLE sistema (
    sis_nombreparametro TEXT,
    sis_textoparametroadicional TEXT
);
CREATE TABLE formasPago (
    tipoDocumento INTEGER,
    numDocumento INTEGER,
    total_efectivo DOUBLE,
    total_cheques DOUBLE,
    total_tarjeta DOUBLE,
    total_otros DOUBLE,
    total_vale DOUBLE
);
CREATE TABLE desgloseLDVenta (
    numVenta INTEGER,
    iva DOUBLE,
    base DOUBLE,
    cuota DOUBLE,
    criterio_caja INTEGER,
    equivalencia BIT
);
CREATE TABLE desgloseLDDevolucion (
    numDevolucion INTEGER,
    iva DOUBLE,
    base DOUBLE,
    cuota DOUBLE,
    criterio_caja INTEGER,
    equivalencia BIT
);
CREATE TABLE TempTicketRegalo (
    tmpregalo TEXT,
    motivodev TEXT
);
CREATE TABLE ComentarioTicketRegalo (
    Comentario TEXT,
    Comentario2 TEXT
);
CREATE TABLE configura (
    nTienda INTEGER,
    ndecimtotal INTEGER,
    idCliente INTEGER,
    tienda INTEGER
);
CREATE TABLE Factura (
    numero INTEGER,
    fecha DATETIME,
    datoscliente TEXT,
    cliente TEXT,
    total CURRENCY,
    estado TEXT,
    camarero TEXT,
    pagada BIT,
    idCliente INTEGER,
    tienda INTEGER
);
CREATE TABLE Boleta (
    numero INTEGER,
    fecha DATETIME,
    datoscliente TEXT,
    cliente TEXT,
    total CURRENCY,
    estado TEXT,
    camarero TEXT,
    pagada BIT,
    idCliente INTEGER,
    tienda INTEGER
);
CREATE TABLE infFactura (
    numero INTEGER,
    fecha DATETIME,
    datoscliente TEXT,
    cliente TEXT,
    total CURRENCY,
    estado TEXT,
    camarero TEXT,
    pagada BIT,
    idCliente INTEGER,
    tienda INTEGER
);
CREATE TABLE boletaElectronica (
    numero INTEGER,
    fecha DATETIME,
    datoscliente TEXT,
    cliente TEXT,
    total CURRENCY,
    estado TEXT,
    camarero TEXT,
    pagada BIT,
    idCliente INTEGER,
    tienda INTEGER
);

-- 018_PermisosEmpleado
CREATE TABLE PERMISOS_EMPLEADOS (
    CODIGO_EMPLEADO INTEGER,
    DLL TEXT,
    FORMULARIO TEXT,
    BOTON TEXT
);

-- Redimensionar
CREATE TABLE COLORES (
    DISCO TEXT,
    PADRE INTEGER,
    HIJO INTEGER,
    NIETO INTEGER,
    BISNIETO INTEGER,
    BARRAS INTEGER,
    FOCO INTEGER,
    RESALTO INTEGER,
    FONDOBOTON INTEGER,
    MARCOBOTON INTEGER,
    TEXTBOX INTEGER,
    LETRA INTEGER,
    ZOOM1 INTEGER,
    ZOOM2 INTEGER,
    ZOOM3 INTEGER,
    ZOOM4 INTEGER
);
