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

-- 025_EnvioEmail
CREATE TABLE configuracion_correo (
    servidor_smtp TEXT,
    usuario_smtp TEXT,
    clave_smtp TEXT,
    nombre_remitente TEXT
);
CREATE TABLE Clientes (
    Codigo INTEGER,
    Nombre TEXT,
    Email TEXT,
    codCliente INTEGER,
    Telefono TEXT,
    Empresa TEXT
);

-- 035_ServicioCorreos
CREATE TABLE configuracion (
    imagen1 TEXT,
    id_usuario INTEGER,
    id_tienda INTEGER
);
CREATE TABLE usuarios (
    id_usuario TEXT,
    nombre TEXT,
    correos_disponibles INTEGER,
    enviados INTEGER
);
CREATE TABLE SELRILIA_MAIL (
    ID_EMAIL INTEGER,
    CORREO TEXT,
    CORREO_ENVIO TEXT
);
CREATE TABLE Correos_Enviados (
    Id INTEGER,
    Remitente TEXT,
    Destinatario TEXT,
    Asunto TEXT,
    Mensaje TEXT,
    Fecha TEXT,
    Hora TEXT,
    estado INTEGER,
    Cliente INTEGER,
    Tipo TEXT,
    Gestor INTEGER
);
CREATE TABLE Creditos_Correo (
    Credito INTEGER,
    Identificador TEXT
);

-- 036_SMS
CREATE TABLE EmpresaUsuaria (
    Empresa TEXT,
    SaldoCaracteres INTEGER
);
CREATE TABLE CARACTERISTICAS (
    NOMBRE TEXT,
    DESCRIPCION TEXT,
    COLOR_LETRA TEXT
);
CREATE TABLE CONTADOR (
    IDENT TEXT,
    VALOR INTEGER
);
CREATE TABLE plantillas (
    numero INTEGER,
    texto TEXT,
    idioma TEXT,
    nombre TEXT,
    Tipo INTEGER,
    fechaalta TEXT,
    Descripcion TEXT,
    imagen TEXT
);
CREATE TABLE COMUNIDADES (
    IDCOMUNI INTEGER,
    NOMBRE TEXT
);

-- 038_LocucionVoz
CREATE TABLE AUDIOS_AYUDA (
    IdAudio TEXT,
    Texto TEXT,
    Mensaje TEXT,
    TipoProg TEXT,
    Total INTEGER,
    Boton TEXT,
    NomPrograma TEXT,
    FechaAlta DATETIME
);
