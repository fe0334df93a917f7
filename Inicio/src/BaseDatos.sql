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
    tienda INTEGER,
    num_incidencia INTEGER,
    num_disco TEXT
);

-- Marcas
CREATE TABLE FYA_SECCIONES (
    codigo_secc INTEGER,
    nombre TEXT,
    idcliente INTEGER DEFAULT 0,
    IDTIENDA INTEGER DEFAULT 0
);
CREATE TABLE FYA_PROGRAMACION (
    CODGRUP_UB INTEGER
);

-- Proveedores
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
    forpago TEXT,
    custom TEXT,
    empresa TEXT,
    tabla TEXT,
    nombrecolor TEXT
);
CREATE TABLE tiendas (
    prov_codigo INTEGER,
    imagen INTEGER,
    idTIENDA INTEGER,
    encargado INTEGER
);
CREATE TABLE Gestion (
    id INTEGER
);

-- CambioPrecios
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

-- Productos
CREATE TABLE Producto (
    Codigo_Cliente INTEGER,
    Codigo TEXT,
    Nombre TEXT,
    Id_Proveedor INTEGER,
    Id_Seccion INTEGER,
    Id_SubSeccion INTEGER,
    Precio_Coste DOUBLE,
    Precio_Venta DOUBLE,
    Porcentaje_IVA DOUBLE,
    Observaciones TEXT,
    Stock_Minimo DOUBLE,
    Stock DOUBLE,
    Color TEXT,
    Activo BIT,
    Por_Unidades INTEGER,
    Pasillo TEXT,
    Columna TEXT,
    Fila TEXT,
    Serie TEXT,
    Bien_Servicio BIT,
    Imagen_TPV TEXT,
    Fecha_Alta DATETIME,
    Id_Cliente INTEGER DEFAULT 0,
    Codigo_Tienda INTEGER DEFAULT 0,
    TIENDA INTEGER DEFAULT 0
);
-- The product list and its filters read the products under these names.
CREATE VIEW productos_familias AS
    SELECT p.Codigo_Cliente AS idFamilia, p.Codigo AS codigo, p.Nombre AS nombre, p.Nombre AS descripcion,
           p.Id_Proveedor AS idproveedor, p.Id_Proveedor AS codigoProvPrincipal, pr.nombre AS proveedor,
           p.Id_Seccion AS codigoSeccion, p.Id_Seccion AS IdSeccion, s.nombre AS seccion,
           p.Id_SubSeccion AS IdSubSeccion, ss.SubSeccion AS subseccion,
           p.Precio_Venta AS precio, p.Precio_Coste AS coste, p.Porcentaje_IVA AS impuesto, p.Observaciones AS observaciones,
           p.Stock AS stock, p.Stock_Minimo AS stockminimo, p.Stock_Minimo AS existenciasminimas,
           p.Pasillo AS pasillo, p.Fila AS fila, p.Columna AS columna, p.Serie AS serie,
           p.Color AS color, p.Imagen_TPV AS imagen, p.Activo AS Activo, p.Por_Unidades AS modoVenta,
           p.Bien_Servicio AS elaborado, p.Bien_Servicio AS Producto_Elaborado, p.Id_Cliente AS idcliente,
           NULL AS codbarras, NULL AS codigobarras, NULL AS aplicardescuento, NULL AS margen, NULL AS boton,
           NULL AS padre, NULL AS consumicion, NULL AS email
    FROM Producto AS p
    LEFT JOIN proveedores AS pr ON pr.idproveedor = p.Id_Proveedor
    LEFT JOIN FYA_SECCIONES AS s ON s.codigo_secc = p.Id_Seccion
    LEFT JOIN Tienda_subsecciones AS ss ON ss.idSubSeccion = p.Id_SubSeccion;
-- Codes in use, for the copy of a product.
CREATE VIEW TProductos AS
    SELECT Codigo_Cliente AS Codigo, Codigo AS CodigoPrincipal, Id_Cliente AS idCliente, Codigo_Tienda AS Tienda FROM Producto;
CREATE VIEW TProveedores AS
    SELECT idproveedor AS IdProveedor, nombre AS Nombre FROM proveedores;
CREATE TABLE TCostesProveedor (
    Codigo INTEGER,
    IdProveedor INTEGER,
    Coste DOUBLE,
    ID_CLIENTE INTEGER DEFAULT 0,
    TIENDA INTEGER DEFAULT 0
);
CREATE TABLE TCodigosProducto (
    Codigo INTEGER,
    CodigoBarras TEXT,
    FechaCreacion DATETIME,
    ID_CLIENTE INTEGER DEFAULT 0,
    TIENDA INTEGER DEFAULT 0
);
CREATE TABLE Movimientos_Stock (
    Cod_Producto INTEGER,
    Producto TEXT,
    Tipo INTEGER,
    Cantidad DOUBLE,
    PrecioCoste TEXT,
    Fecha DATETIME,
    Virtual INTEGER,
    fCreacion DATETIME,
    ID_CLIENTE INTEGER DEFAULT 0,
    TIENDA INTEGER DEFAULT 0
);
CREATE TABLE precios_productos_eventos (
    codigo INTEGER,
    ID_CLIENTE INTEGER DEFAULT 0,
    TIENDA INTEGER DEFAULT 0
);
CREATE TABLE ProductosCanarias (
    Codigo_Cliente INTEGER,
    Tipo_Producto TEXT,
    Cod_Impuest TEXT,
    CodCabys TEXT,
    CodTipoTarifa TEXT
);
CREATE TABLE ProductosComponentes (
    Codigo_Cliente INTEGER,
    Codigo_Componente INTEGER,
    Cantidad DOUBLE
);
CREATE TABLE IMPRESORAS (
    IMPESP32 BIT DEFAULT 0
);
CREATE TABLE conf_cajas_tpvconsentimientovf (
    tienda INTEGER,
    ActivadoXTienda INTEGER,
    UsuarioOrden INTEGER,
    FechaHoraOrden DATETIME
);

-- Servicios
CREATE TABLE Tienda_serv (
    Codigo INTEGER,
    idTPV TEXT,
    Descripcion TEXT,
    Precio DOUBLE,
    Coste DOUBLE,
    Tipo_IVA DOUBLE,
    Observaciones TEXT,
    idSeccion INTEGER,
    idSubSeccion INTEGER,
    Color TEXT,
    ImagenTPV TEXT,
    idCliente INTEGER DEFAULT 0,
    tienda INTEGER DEFAULT 0
);

-- Tarifas
CREATE TABLE tarifa (
    id INTEGER,
    nombre TEXT,
    desde DATETIME,
    hasta DATETIME,
    IdTarifa INTEGER,
    Tarifa TEXT,
    idCliente INTEGER DEFAULT 0,
    tienda INTEGER DEFAULT 0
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

-- NivelesAcceso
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
    tienda INTEGER,
    Clave TEXT,
    Cargo TEXT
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
    id_cliente INTEGER,
    APELLIDOS TEXT,
    DNI TEXT,
    TELEFONO TEXT,
    MOVIL TEXT,
    EMAIL TEXT,
    OBSERVACIONES MEMO,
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

-- Actualizaciones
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

-- Panel1
CREATE TABLE Tit_Costos (
    desc_informacion TEXT
);

-- The repair request (frmRecuperar): the agency's codes and name, and the activation code of this machine.
CREATE TABLE datosagencia (
    coddelegacion TEXT,
    codsuccentral TEXT,
    razonsocial TEXT
);

CREATE TABLE datosGenerales (
    [key] TEXT,
    codActivacion TEXT
);
-- TipoRevision (the form's SQL names its table nombre_tabla)
CREATE TABLE nombre_tabla (
    codigo INTEGER,
    nombre TEXT,
    cliente INTEGER DEFAULT 0,
    tienda INTEGER DEFAULT 0,
    borrado BIT DEFAULT 0,
    ID_CLIENTE INTEGER
);

-- Aseguradoras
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

-- Vehiculos and the catalogues it opens (Modelos, TipoVehiculo, TipoCambio, TipoCombustible; brands are 003's FYA_SECCIONES, marcas is what 021's vehicle picker joins)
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

-- FacturacionElectronicaPV
CREATE TABLE TEXTOS_TRADUCIDOS (
    ID INTEGER,
    ESPAÑOL TEXT,
    TRADUCCION1 TEXT
);
-- The VERI*FACTU sender of a sale or ticket (EnviarFacturaVF_F), its licence and settings.
CREATE TABLE SFACTELE_CONFIG (
    ID TEXT,
    ID_GRUPO TEXT,
    ID_ELEMENTO TEXT,
    ACTIVADO BIT DEFAULT 0,
    ESTADO TEXT,
    VFACTU_ESTADO TEXT,
    ORDEN INTEGER,
    APL_REPARTO TEXT,
    APL_PORTE TEXT,
    APL_VENDEJERO TEXT,
    CONCEPTO_ENCARGO TEXT,
    CONCEPTO_AMAZON TEXT
);
CREATE TABLE A_Conexiones (
    Valor_Conexion TEXT,
    Servidor BIT DEFAULT 0
);
CREATE TABLE tsistemas (
    modo_ejecucion_online TEXT,
    ultimonumeroinstalacion TEXT
);
CREATE TABLE timagenparametros (
    ultimonumeroinstalacion TEXT
);
CREATE TABLE personal (
    PersonalID TEXT,
    TicketBai TEXT,
    version_FactuaPV TEXT
);
CREATE TABLE PROSEG_Clientes (
    PR_IdCliente INTEGER,
    Version_FactuaPV TEXT,
    Nombre_Comercial TEXT
);
CREATE TABLE EMPRESAS (
    nombre TEXT,
    EMP_NOMCOMERCIAL TEXT,
    EMP_CIF TEXT,
    identificacion_extranjero TEXT,
    identificacion_n_c TEXT,
    EMP_DIRECCION TEXT,
    clave_ofuscacion TEXT,
    EMP_POBLACION TEXT,
    tipo_nif_id TEXT,
    EMP_PROVINCIA TEXT,
    usuarioAPI TEXT,
    claveAPI TEXT,
    FE_nombre_pfx TEXT,
    id_integrador_veri TEXT,
    num_envios_verifactu INTEGER DEFAULT 1
);
CREATE TABLE VENTA_LINEA (
    ID INTEGER,
    FECHA DATETIME,
    id_clienteweb_fac INTEGER,
    IMPUESTOS_INCLUIDOS INTEGER DEFAULT 0,
    importe_total DOUBLE,
    DESCUENTO_CABECERA DOUBLE DEFAULT 0,
    id_proveedor_factura_electronica TEXT,
    importe_adicional DOUBLE DEFAULT 0,
    fecha_hora_original DATETIME
);
CREATE TABLE TICKET (
    ID INTEGER,
    FECHA DATETIME,
    id_clienteweb_fac INTEGER,
    IMPUESTOS_INCLUIDOS INTEGER DEFAULT 0,
    importe_total DOUBLE,
    DESCUENTO_CABECERA DOUBLE DEFAULT 0,
    id_proveedor_factura_electronica TEXT,
    importe_adicional DOUBLE DEFAULT 0,
    fecha_hora_original DATETIME
);
CREATE TABLE venta_linea_nutricion (
    linea_id INTEGER,
    CUENTA TEXT,
    descripcion TEXT,
    unidades DOUBLE,
    precio_unidad DOUBLE,
    importe_inicial DOUBLE,
    importe_descuento DOUBLE DEFAULT 0,
    importe_importe DOUBLE,
    importe_impuestos DOUBLE,
    cod_impuesto DOUBLE,
    id_impuestos_incluye INTEGER,
    sujeto TEXT
);
CREATE TABLE ticket_nutricion (
    linea_id INTEGER,
    CUENTA TEXT,
    descripcion TEXT,
    unidades DOUBLE,
    precio_unidad DOUBLE,
    importe_inicial DOUBLE,
    importe_descuento DOUBLE DEFAULT 0,
    importe_importe DOUBLE,
    importe_impuestos DOUBLE,
    cod_impuesto DOUBLE,
    id_impuestos_incluye INTEGER,
    sujeto TEXT
);
CREATE TABLE IMPUESTOS (
    id INTEGER,
    porc_iva DOUBLE
);
CREATE TABLE CL_PV_CLIENTES (
    ID INTEGER,
    nombre TEXT
);
CREATE TABLE CL_PV_SUCURSALES (
    id INTEGER,
    cliente_padre_id INTEGER,
    numero_nif TEXT,
    tipo_nif_id TEXT,
    direccion TEXT,
    codigo_postal TEXT,
    email TEXT,
    PROVINCIA TEXT,
    POBLACION TEXT,
    otro_nacional_inscrito BIT DEFAULT 0,
    cliente_generico INTEGER DEFAULT 0
);
-- The TicketBAI menu (frmOpciones): whether TicketBAI is on, and the shop's country.
CREATE TABLE CONTAB_Datos_Contables (
    TicketBai TEXT
);
CREATE TABLE DatosTienda (
    pais TEXT,
    loc TEXT
);
-- Manual sending (frmEnvioFactura): the presentation of the invoices and whether it numbers twice.
CREATE TABLE cyd (
    presentacionbarra INTEGER
);
CREATE TABLE dtt (
    Denominacion TEXT,
    DoblePase TEXT
);
-- The invoices it lists for sending (its invoice and ticket views).
CREATE TABLE Facturas_F (
    ID INTEGER,
    ID_Simplificada INTEGER,
    Num_Factura TEXT,
    Factura_Ampliada TEXT,
    Factura_Ampliada2 TEXT,
    Tipo_Factura TEXT,
    FechaFactura DATETIME,
    ESTADO TEXT,
    Restablecer TEXT,
    Matricula TEXT,
    FSel TEXT
);
-- Service sign-up (frmAltaServicioTB/VF): the service's price and the customer's consent.
CREATE TABLE tprecios (
    idprecio TEXT,
    preciohora DOUBLE
);
CREATE TABLE tfactu_consentimiento (
    fecha DATETIME
);
-- Documents waiting to be sent (FrmEnviosPendientesVF); the terminal's VERI*FACTU licence date stands in its own
-- table VeriFactu<disk><processor> (Id_VeriFactu, Alta), as the licence grants it.
CREATE TABLE fac_registro (
    serieF TEXT,
    numfactura INTEGER,
    anyoF INTEGER,
    puesto TEXT,
    Fecha DATETIME,
    enviado TEXT,
    respuesta TEXT,
    tipo TEXT,
    facturado INTEGER,
    anulada BIT DEFAULT 0
);
CREATE TABLE resumenes_cierres (
    fecha DATETIME,
    futuro TEXT,
    TBai TEXT,
    ANULADA TEXT,
    errorBBDD TEXT,
    errorTbai TEXT,
    tipo_registro TEXT
);
CREATE TABLE VERIFACFACTURAS (
    NumSerie TEXT
);
CREATE TABLE VERIFACTICKETS (
    NumSerie TEXT
);
-- The TicketBAI service data of the shop (frmDatosPV) and the terminal's licence dates (frmComprobarTB).
CREATE TABLE vdt_tienda (
    Desc_Tienda TEXT,
    Tipo_Identificacion_Fiscal TEXT,
    Num_Identificacion_Fiscal TEXT,
    Provincia TEXT,
    Ciudad_Origen TEXT,
    Serie_Facturas TEXT,
    Telefono TEXT,
    sv_usuario TEXT,
    hacienda_credencial_sv TEXT,
    Epigrafe TEXT,
    Autofirma_Certificado TEXT,
    Autofirma_Password TEXT
);
CREATE TABLE num_licencias (
    disco_num TEXT,
    procedimientoGrabarNum_Licencias INTEGER
);
CREATE TABLE DAT_integraciones (
    id_modulo TEXT,
    webapitbai TEXT
);
-- The VERI*FACTU issuer (frmOpcionesVF, frmDatosVF) and the invoices its check screen lists (frmConsultasFacturaVF).
CREATE TABLE SFACTCONFIG (
    Identificador_factura TEXT,
    Ubicacion TEXT,
    ValorSerial TEXT,
    ClaveCertificado TEXT,
    Razon_social TEXT,
    Numero_identificador TEXT,
    Provincia TEXT,
    Poblacion TEXT,
    Telefono TEXT,
    SERIE_LOCAL TEXT
);
CREATE TABLE DatosFiscales (
    numReg INTEGER,
    nombreEmpresa TEXT,
    autonomo TEXT,
    nif TEXT,
    prefijoFactura TEXT,
    usuarioHacienda TEXT,
    CertificadoDigital TEXT,
    ClaveCertificado TEXT,
    ZonaFiscal TEXT,
    FechaConsentimiento DATETIME,
    modoOffline INTEGER
);
CREATE TABLE facturas_param_tipo_amb (
    OBLIGADO_CONTABILIDAD TEXT
);
CREATE TABLE DG_MODFACTURACIONVENTASVF_TBL (
    idFactura INTEGER,
    Cod_factura INTEGER,
    Cod_pos INTEGER,
    Fecha TEXT,
    Hora TEXT,
    DocCliente TEXT,
    Firmado INTEGER,
    FirmaFichero TEXT,
    Sellado INTEGER
);
CREATE TABLE DG_TRANSACCIONESVF_TBL (
    Cod_factura INTEGER,
    Total DOUBLE,
    Resp_Fiscal TEXT,
    Estado TEXT,
    Substatus TEXT,
    Impuestos DOUBLE
);
CREATE TABLE f_facturasemitidas (
    Cod_factura INTEGER,
    Cod_pos INTEGER,
    n_factura TEXT,
    Serie TEXT,
    Total_neto DOUBLE,
    cod_cliente INTEGER,
    TipoVENTA TEXT,
    Cod_Serie TEXT,
    Cod_tcomprobante TEXT,
    Cod_tcomprobante2 TEXT,
    TipoOrigen TEXT,
    CodTipoOrigen TEXT
);
CREATE TABLE FR_TipoComprobanteFactVF_TBL (
    Cod_Serie TEXT,
    Cod_TipoDocumento TEXT,
    Cod_TipoDocumentoCli TEXT,
    Cod_MERCM TEXT
);
CREATE TABLE DG_SERIES_TBL (
    Cod_pos INTEGER,
    Serie TEXT
);
CREATE TABLE ClientesVarios (
    Cod_cliente INTEGER,
    rse TEXT
);
-- The tax rates the issuer's taxes are checked against (frmDatosVF).
CREATE TABLE conf_iva (
    cuotaSII DOUBLE,
    recargoEquiv DOUBLE,
    devuelveImpuesto INTEGER
);
-- The TicketBAI check screen (frmConsultaFacturas): double numbering and the issuer.
CREATE TABLE CJ_NCF_TABLE (
    CJ_tipo TEXT
);
CREATE TABLE CJ_REG_FISCAL_TABLE (
    CJ_RF_CUSTOMER_ID TEXT,
    CJ_RF_RAZON_SOCIAL TEXT,
    CJ_RF_POSTAL_CODE TEXT,
    CJ_RF_FISCAL_ADDRESS2 TEXT,
    CJ_RF_FISCAL_ADDRESS3 TEXT
);
CREATE TABLE CJ_REG_TAX_COM_TABLE (
    CJ_RT_CUSTOMER_ID TEXT,
    CJ_RT_DIREC1 TEXT,
    CJ_RT_TELEFONO1 TEXT,
    CJ_RT_EMAIL TEXT,
    CJ_RT_CITY_ID_DIREC1 TEXT,
    CJ_RT_PAIS_DIREC1 TEXT
);
CREATE TABLE CJ_PUNTO_FACTURACION_PV_TABLE (
    CJ_PFP_CODIGO_CRM TEXT,
    CJ_PFP_SERIE_LOCAL TEXT
);
CREATE TABLE CJ_REG_PAIS_TABLE (
    CJ_RP_PAIS TEXT,
    CJ_RP_NOMBRE_PAIS TEXT
);
CREATE TABLE CJ_PAIS_FE_TABLE (
    CJ_PFE_CODIGO_PAIS TEXT,
    CJ_PFE_CODIGO_EMISOR TEXT
);
-- The e-invoice number given to each invoice or ticket of a sale (045 registers it before sending) and the
-- counters it is taken from; the corrections' history; the invoices waiting to be booked.
CREATE TABLE FacturaElectronica (
    num INTEGER,
    serie INTEGER,
    numeroFactura INTEGER,
    anulada BIT DEFAULT 0
);
CREATE TABLE Factura_Modificaciones (
    nombre TEXT,
    ultimo_numero INTEGER
);
CREATE TABLE Facturas_Historial (
    fecha DATETIME,
    num_factura_rectificativa INTEGER,
    num_modificacion INTEGER,
    tipo_factura INTEGER,
    NumFacturaReal INTEGER
);
CREATE TABLE Modificacion_FacturasPV (
    factura INTEGER,
    esBoleta BIT DEFAULT 0,
    tipo INTEGER,
    num_modificacion INTEGER,
    Total_Iva DOUBLE,
    Total DOUBLE
);
CREATE TABLE Facturas_Proveedores (
    Est_contabilizado TEXT
);
CREATE TABLE lotes_ticketbai (
    ID_LOTE INTEGER,
    estado TEXT
);
-- TicketBAI documents waiting to be sent (frmEnviosPendientes).
CREATE TABLE dbo_control_envios_ticketbai (
    operacion_lroe TEXT,
    operacion_ticketbai TEXT
);
CREATE TABLE dbo_cola_envios_tbai (
    id INTEGER
);
CREATE TABLE facturas_electronicas_pvarios (
    id_venta INTEGER,
    id_tipo INTEGER,
    secuencia INTEGER,
    secuencial_pvarios TEXT,
    cod_impuesto_facturae TEXT,
    clave_integrador TEXT,
    url_qr TEXT
);

-- Incidencias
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

-- GestionConocimiento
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

-- ControlHorario
CREATE TABLE MOVIMIENTO (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    CODIGO INTEGER,
    CODIGOEMPLEADO INTEGER,
    FECHAINICIO DATETIME,
    HORAINICIO DATETIME,
    TIPOMOVIMIENTO INTEGER,
    FECHAFIN DATETIME,
    FECHASALIDA DATETIME
);

CREATE TABLE config (
    ContadorContraseñasErroneas INTEGER
);

-- Configuracion: its invoice settings (the company data are columns of configuracion).
-- The invoice settings (039's frmPrincipal reads them by name, as saved queries).
CREATE TABLE detalleconfig (
    nombre_cuenta TEXT,
    nombre_pie TEXT,
    MostrarDesglose BIT,
    MostrarObsPago BIT,
    PidePWCliente BIT,
    a4 TEXT,
    num_anyo BIT,
    duracion_presupuesto INTEGER,
    numeracionino TEXT,
    idcliente INTEGER,
    tienda INTEGER
);

CREATE TABLE numeracionconfig (
    num_factura TEXT,
    idcliente INTEGER,
    tienda INTEGER
);

CREATE TABLE datosempresa (
    idcliente INTEGER,
    Tienda INTEGER,
    Logotipo TEXT,
    pais INTEGER,
    Fichero_Bd TEXT
);

CREATE TABLE configuraciontpv (
    dobleNumeracion BIT
);

CREATE TABLE LIQUIDACIONES (
    concepto TEXT,
    cantidad DOUBLE,
    fecha DATETIME
);

CREATE TABLE Bandera (
    Nombre TEXT,
    Imagen TEXT
);

CREATE TABLE BD_Clientes_IdFiscal (
    Abreviado TEXT,
    Nombre TEXT
);

CREATE TABLE CLIENTE_CONTRATO (
    mcontrato MEMO,
    IMPRIMIR_CONTRATO BIT,
    NOMBRE TEXT,
    SI TEXT
);

-- The demo data that FrmInfoDatosPrueba empties (rows of a client and shop when the connection names them).
CREATE TABLE Tareas (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE Trabajos (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE Facturas (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE Centros (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE PedidosTrabajos (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE LineasTrabajos (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE AyudasTrabajos (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE LineasTrabajosCostes (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE LineasTrabajosFacturas (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE LineasAlbaran (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE TrabajosPoblaciones (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE LineasIncidenciasClientes (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE TareasProveedores (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE LineasAlbaranProveedores (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE LineasPresupuestos (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE TrabajosProveedores (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE LineasPedidos (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE PresupuestosProveedores (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE CajasClientes (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE CajasProveedores (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE LineasPresupuesto (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE LineasAlbaranPresupuesto (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE FacturasEmitidas (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE Oficios (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE CentrosTrabajo (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE CentrosGestores (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE DocumentosIncidencias (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE DocumentosIncidenciasClientes (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE Clientes_Central (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE CajasCentros (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE Averias (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE HistoricoKmMantenimientosVehiculos (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE Incidencias_Vehiculos (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE AveriasVehiculos (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE LineasMantenimientosVehiculos (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE LineasHorasTrabajadas (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE MantenimientosVehiculos (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE LineasAyudas (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE LineasClientesDocumentos (
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE Presupuestos (
    NumPresupuesto INTEGER,
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
CREATE TABLE Cajas (
    id INTEGER,
    NumSerie TEXT,
    Caja TEXT,
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
-- Fault types: the defaults (Predeterminado) stay when the demo data go.
CREATE TABLE TipoAveria (
    Predeterminado BIT,
    ID_CLIENTE INTEGER,
    TIENDA INTEGER
);
-- The licence registrations (021's RegistroAzure writes them; the demo-data removal empties them).
CREATE TABLE Registros (
    Id_cliente TEXT,
    Buscar TEXT,
    Fabricante TEXT,
    Activo TEXT,
    NumeroRegistro TEXT,
    Fecha_registro DATETIME,
    Fecha_caducidad DATETIME,
    Tipo_licencia TEXT,
    Licencia TEXT,
    Observaciones TEXT,
    Equipo TEXT,
    Programa TEXT,
    CodEmpleado TEXT,
    TIENDA INTEGER
);

-- Bancos, TipoCliente, Zonas, Paises (catalogues of the maintenance menu; FormasPago is 014's table)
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

-- JalnoLix (the customer card and the customer search; its columns of clientes are in 025's table)
CREATE TABLE factores (
    codigo_factor INTEGER,
    defecto_factor INTEGER,
    tienda_factor INTEGER
);

-- The customer's phones, deleted with the customer.
CREATE TABLE Tlf_Clientes (
    Cliente INTEGER
);

-- The customer's program installations, newest first on the card.
CREATE TABLE RegInstalaciones (
    Cod INTEGER,
    codCliente INTEGER,
    idCliente INTEGER,
    tienda INTEGER
);

-- ImpresionVentas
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
CREATE TABLE sistema (
    sis_nombreparametro TEXT,
    sis_textoparametroadicional TEXT
);
-- The ticket of a sale reads the sale, its lines and their tax breakdown as the till's payment records
-- them (FacturasABono, FacturasABono_Det: one numbering for every till of the shop; prices with tax, so
-- cuota holds base plus tax).
CREATE VIEW AsociadosVentas AS
    SELECT IdFactura AS num_venta, '' AS cod_tienda, '' AS cod_caja, '' AS num_caja FROM FacturasABono;
CREATE VIEW AsociadosProductos AS
    SELECT IdFactura AS num_venta, '' AS cod_tienda, '' AS cod_caja, Denominacion AS descripcion,
           Cantidad AS cantidad, Precio AS precio, Importe AS importe, Precio AS abono, Importe AS importeabono,
           Precio AS preciosinoferta, Importe AS importesinoferta, '' AS oferta
    FROM FacturasABono_Det;
CREATE VIEW desgloseLDVenta AS
    SELECT IdFactura AS numVenta, Impuesto AS iva, SUM(Importe) / (1 + Impuesto / 100.0) AS base,
           SUM(Importe) AS cuota, 0 AS criterio_caja, 0 AS equivalencia
    FROM FacturasABono_Det GROUP BY IdFactura, Impuesto;
CREATE TABLE configImpresion (
    duplicadoCopiaFrase TEXT,
    celdasDuplicado BIT,
    clientesFrase TEXT,
    celdasclientesFrase BIT,
    pieFrase TEXT,
    celdaspieFrase BIT,
    albaranFrase TEXT,
    celdasAlbaranFrase BIT,
    comentariosFrase TEXT,
    celdasComentariosFrase BIT
);
CREATE TABLE Ventas_tb (
    Num_VentaS INTEGER,
    FechaHoraVentaS DATETIME,
    Cod_EmpleadoS INTEGER,
    Cod_ClienteS TEXT,
    CodVentaFS TEXT,
    CodVentaEntregarS TEXT,
    ImporteTeoricoVentaS DOUBLE,
    IvaTotalVentaS DOUBLE
);
CREATE TABLE Empleados_tb (
    codigo INTEGER,
    Nombre TEXT,
    Apellidos TEXT,
    codigoCliente INTEGER,
    Codigo_fTienda INTEGER
);
CREATE TABLE Elegir_NombreFiscal_tb (
    NombreFiscal TEXT
);
-- The reprint screen's options (format and decimals; whether the Peru/Chile breakdown is used), the
-- ticket design screen's company captions, the free-form invoice number of the documents.
CREATE TABLE opciones_cobros (
    id_cliente INTEGER,
    tienda INTEGER,
    tamFactura TEXT,
    num_decimales INTEGER
);
CREATE TABLE opciones_cobros2 (
    id_cliente INTEGER,
    tienda INTEGER,
    desglose TEXT
);
CREATE TABLE datos_ticket (
    datos_0 TEXT,
    datos_1 TEXT,
    datos_2 TEXT,
    datos_3 TEXT,
    datos_4 TEXT,
    datos_5 TEXT,
    datos_6 TEXT
);
CREATE TABLE presupuestos_v (
    NumFactura TEXT,
    esFacturaLibre INTEGER,
    id_cliente INTEGER,
    tienda INTEGER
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

-- Gastos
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

-- (one table, as Access names are case-blind: 014's catalogue of payment methods and 022's payment breakdown per document)
CREATE TABLE FormasPago (
    IdFormaPago INTEGER PRIMARY KEY,
    Nombre TEXT,
    Activo BIT,
    IdFormaPagoPadre INTEGER,
    FormaPago TEXT,
    AccionEspecial BIT DEFAULT 0,
    idCliente INTEGER,
    idTienda INTEGER,
    tipoDocumento INTEGER,
    numDocumento INTEGER,
    total_efectivo DOUBLE,
    total_cheques DOUBLE,
    total_tarjeta DOUBLE,
    total_otros DOUBLE,
    total_vale DOUBLE
);

-- Estadisticas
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
    nomEmpleado TEXT,
    codEmpleado INTEGER,
    formaPago TEXT,
    pagada BIT DEFAULT 0,
    eliminada BIT DEFAULT 0,
    fechaEliminacion DATETIME,
    numFacturaDestino INTEGER,
    codAseguradora INTEGER,
    codVehiculo INTEGER,
    irpf DOUBLE DEFAULT 0,
    terminal INTEGER,
    codVenta INTEGER,
    comentarios TEXT,
    codTienda INTEGER,
    cerrada BIT DEFAULT 0,
    num_cierre INTEGER,
    Codigo INTEGER,
    ptePago DOUBLE,
    recargo DOUBLE,
    valRecargo DOUBLE,
    RecargoDev DOUBLE,
    transferencia DOUBLE,
    TransferenciaDev DOUBLE,
    baseImponible DOUBLE,
    cuotaIva DOUBLE,
    descuento DOUBLE,
    porcentajeIrpf DOUBLE,
    porcentajeRE DOUBLE,
    numOrigen INTEGER,
    fechaCobro DATETIME
);

-- Clientes (the deleted delivery notes, frmAlbaranesBorrados: those whose number albaranes no longer holds)
CREATE TABLE ALBARANES_BORRADOS (
    num_albaran INTEGER,
    Total DOUBLE,
    fechaAlbaran DATETIME,
    codigo_cliente INTEGER
);

-- PermisosEmpleado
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

-- EnvioEmail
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
    codigo_cli INTEGER,
    nombre_fiscal TEXT,
    nombre_comercial TEXT,
    cif TEXT,
    telefono TEXT,
    telefono_2 TEXT,
    telefono_3 TEXT,
    movil TEXT,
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
    tienda INTEGER DEFAULT 0,
    codCliente INTEGER,
    Empresa TEXT,
    codTipoCliente INTEGER,
    codEmpleado INTEGER,
    NIF TEXT,
    Apellidos TEXT,
    DNI TEXT,
    extranjero BIT DEFAULT 0,
    nombre_usuario TEXT,
    id_cliente INTEGER DEFAULT 0,
    pers_contacto TEXT,
    Código INTEGER,
    codPais TEXT
);

-- ServicioCorreos
CREATE TABLE configuracion (
    imagen1 TEXT,
    id_usuario INTEGER,
    id_tienda INTEGER,
    cod_pedido INTEGER,
    Codigo TEXT,
    Clave TEXT,
    indicador BIT,
    ImprimirCodBarrasEnFactura TEXT,
    valeDescuento TEXT,
    mostrarDesglose TEXT,
    mostrarObsPago TEXT,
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
    idTienda INTEGER,
    RazonSocial TEXT,
    Ejercicio DATETIME,
    Mensaje1 TEXT,
    Mensaje2 TEXT,
    Mensaje3 TEXT,
    CambioEuro TEXT,
    Decimales TEXT,
    ImpuestoInc TEXT,
    ImpuestoIncluido TEXT,
    Alias TEXT,
    ClaveInformes TEXT,
    ClaveBaseDatos TEXT,
    Responsable TEXT,
    XMLAutorizados INTEGER,
    RestrictivoZeroLite TEXT,
    ConfigurarSeries TEXT,
    LimiteProductos INTEGER,
    ClienteVarios TEXT,
    LimiteVentasLike TEXT,
    Agente TEXT,
    Version TEXT,
    LogoEmail TEXT,
    num_decimales INTEGER
);
-- The one settings row: the first run's UPDATE (it has no WHERE), 039's settings screen and the other parts
-- write into it. 008's order counter starts at 1; 039 shows 2 decimals, tax not included; tickets print no
-- barcode (022).
INSERT INTO configuracion (cod_pedido, NumDecimales, IncluirIVA, ImprimirCodBarrasEnFactura) VALUES (1, '2', 0, 'N');
-- 004's VERI*FACTU check screen (frmComprobarVF) reads the date of the customer's consent.
ALTER TABLE configuracion ADD COLUMN fecha_consentimiento_nosolicitado DATETIME;
CREATE TABLE usuarios (
    id_usuario TEXT,
    nombre TEXT,
    correos_disponibles INTEGER,
    enviados INTEGER,
    Usuario TEXT,
    Permiso_Modificar TEXT,
    Cliente TEXT,
    Tienda TEXT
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
-- The default text of the mails that send invoices, quotes and delivery notes (frmTextoEnvioFacturas),
-- one row per document type (Tipo); Access numbers start at 0.
CREATE TABLE textoPdf (
    Tipo TEXT,
    Texto MEMO,
    IdCliente INTEGER DEFAULT 0,
    tienda INTEGER DEFAULT 0
);

-- AgenciaTransportes
CREATE TABLE AgenciasTransportes (
    codigo_prov INTEGER,
    idcliente INTEGER DEFAULT 0,
    tienda INTEGER DEFAULT 0,
    nombre TEXT,
    cif TEXT,
    telefono TEXT,
    web TEXT,
    direccion TEXT,
    poblacion TEXT,
    provincia TEXT,
    cp TEXT,
    pais TEXT,
    observaciones MEMO,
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
    imagen TEXT
);
CREATE TABLE DocumentosAgencias (
    codigo_prov INTEGER,
    NomDocumento TEXT,
    fecha DATETIME,
    hora TEXT,
    ruta TEXT
);

-- SMS
-- The SMS report (frmInformes) shows the company, sender and credits of the settings row, and updates the credits.
ALTER TABLE configuracion ADD COLUMN Nombre_empresa TEXT;
ALTER TABLE configuracion ADD COLUMN Numero_envio TEXT;
ALTER TABLE configuracion ADD COLUMN Creditos_contratados TEXT;
ALTER TABLE configuracion ADD COLUMN Creditos_disponibles TEXT;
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
-- The customer lists the SMS menu and its promotions send to (frmListaClientesPromos shows nombre, apellidos,
-- telefono and codigo), the length of a valid number (cpp) and the credits, and the menu's flag.
CREATE TABLE sms_deudas (
    na TEXT,
    apellido1 TEXT,
    telef TEXT
);
CREATE TABLE sms_generica (
    codigo INTEGER,
    nombre TEXT,
    apellidos TEXT,
    telefono TEXT
);
CREATE TABLE Cliente (
    Codigo INTEGER,
    DNI TEXT,
    Nombre TEXT,
    Apellidos TEXT,
    Telefono TEXT,
    Cod_Postal TEXT,
    Fecha_Actualizacion DATETIME,
    Euros DOUBLE
);
CREATE TABLE sms_telefonos (
    cpp INTEGER,
    creditos TEXT,
    usercode TEXT,
    ip TEXT
);
CREATE TABLE Tabla_Propiedades (
    Max_Longitud_Cadenas INTEGER
);
CREATE TABLE sms_configuracion (
    Bandera TEXT
);
-- The SMS sender (frmCambioRemitente).
CREATE TABLE ConfigRemitente (
    RemitenteCliente TEXT,
    TamanioRemitente INTEGER,
    Telefono TEXT
);

-- LocucionVoz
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

-- Listados
CREATE TABLE linventas (
    numVenta INTEGER,
    codProducto INTEGER,
    descripcion TEXT,
    tipoItem TEXT,
    unidades DOUBLE,
    precio DOUBLE,
    coste DOUBLE,
    importe DOUBLE,
    idSeccion INTEGER,
    idProveedor INTEGER
);
CREATE TABLE TarjetaRegalo (
    numtarjeta INTEGER,
    importe DOUBLE,
    ImporteConsumo DOUBLE,
    fechaEmision DATETIME,
    fechaCaducidad DATETIME
);
CREATE TABLE Vales (
    Codigo INTEGER,
    IdCliente INTEGER,
    Desde DATETIME,
    Hasta DATETIME,
    Vales INTEGER,
    Importe DOUBLE,
    Solicitud TEXT
);
CREATE TABLE AperturasPrograma (
    fecha DATETIME,
    tipo TEXT,
    terminal TEXT,
    empleado TEXT
);
CREATE TABLE empresa_v (
    nombre_emp TEXT,
    direccion_emp TEXT,
    cif_emp TEXT,
    poblacion_emp TEXT,
    provincia_emp TEXT,
    cp_emp TEXT
);
CREATE TABLE ImageComercio (
    idCliente INTEGER,
    idTienda INTEGER,
    strImagen TEXT
);
CREATE TABLE CabeceraFacturas (
    Numero INTEGER,
    Fecha DATETIME,
    CIF TEXT,
    Nombre TEXT,
    TipoIVA TEXT,
    Contabilizado BIT DEFAULT 0,
    VariosConta DOUBLE DEFAULT 0,
    VariosConta2 TEXT,
    VariosConta3 DOUBLE DEFAULT 0,
    Serie TEXT,
    FechaSII TEXT,
    Proveedor TEXT,
    Niva DOUBLE,
    qty DOUBLE,
    idempresa INTEGER
);
CREATE TABLE LineasFacturas (
    NumeroFactura INTEGER,
    BaseImponible DOUBLE,
    ImporteIVA DOUBLE,
    Importe DOUBLE,
    CuotaIVA DOUBLE,
    Aux7 DOUBLE
);
CREATE TABLE CabeceraServicios (
    Numero INTEGER,
    Fecha DATETIME,
    CIF TEXT,
    Nombre TEXT,
    TipoIVA TEXT,
    Contabilizado BIT DEFAULT 0,
    VariosConta DOUBLE DEFAULT 0,
    VariosConta2 TEXT,
    VariosConta3 DOUBLE DEFAULT 0,
    Serie TEXT,
    FechaSII TEXT,
    Proveedor TEXT,
    Niva DOUBLE,
    qty DOUBLE,
    idempresa INTEGER
);
CREATE TABLE LineasServicios (
    NumeroFactura INTEGER,
    BaseImponible DOUBLE,
    ImporteIVA DOUBLE,
    Importe DOUBLE,
    CuotaIVA DOUBLE,
    Aux7 DOUBLE
);

-- The report tables that listings fill (the report files are not in the tree): the workshop credit notes
-- (CrearListadoAbonos: its lines and its header), the payment methods per terminal
-- (CrearListadoCuadreXFormasPagoTalleres: its lines and its totals row) and the purchases per section
-- (CrearListadoFacturasXSecciones: its lines in productosTemp, copied to controlMeldetec with the period).
CREATE TABLE TTrabajos (
    N_Trabajo INTEGER,
    Matricula TEXT,
    FormaPago TEXT,
    FechaSalida DATETIME,
    Concepto TEXT,
    Efectivo DOUBLE,
    Cash DOUBLE,
    Plazo DOUBLE,
    Orden INTEGER,
    Abono DOUBLE
);
CREATE TABLE RPTTrab (
    Titulo TEXT,
    Empresa TEXT,
    Usuario TEXT,
    Desde TEXT,
    Hasta TEXT,
    Dinero DOUBLE,
    Tarjeta DOUBLE,
    Cheque DOUBLE,
    AbonosIniciales DOUBLE
);
CREATE TABLE totalesxterminalporempresa (
    Fecha DATETIME,
    idCliente INTEGER,
    Cliente TEXT,
    NombreCliente TEXT,
    modelo TEXT,
    FormaPago TEXT,
    IdFormadePago INTEGER,
    Serie TEXT,
    NF TEXT,
    Referencia TEXT,
    Importe DOUBLE,
    Pagado DOUBLE,
    Empresa TEXT,
    Terminal INTEGER,
    FechaDesde TEXT,
    FechaHasta TEXT,
    Total DOUBLE,
    Cobrado DOUBLE,
    DESDOBLEMOV DOUBLE
);
CREATE TABLE productosTemp (
    tipo TEXT,
    seccion TEXT,
    codigos TEXT,
    coste DOUBLE,
    pvp DOUBLE,
    margen DOUBLE,
    margenporc DOUBLE,
    cliente TEXT
);
CREATE TABLE controlMeldetec (
    tipo TEXT,
    seccion TEXT,
    codigos TEXT,
    coste DOUBLE,
    pvp DOUBLE,
    margen DOUBLE,
    margenporc DOUBLE,
    codcia TEXT,
    empresa TEXT,
    desde TEXT,
    hasta TEXT,
    fechageneracion DATETIME,
    margenrentabilidad DOUBLE,
    margenriesgo DOUBLE
);

-- Pedidos
-- Pedidos a proveedor (tipo PEDIDO) y entradas de mercancía (tipo ENTRADA, con el pedido de origen).
CREATE TABLE Pedidos (
    cod_pedido INTEGER,
    IdPedido INTEGER,
    Completado BIT DEFAULT 0,
    cod_proveedor INTEGER,
    fecha DATETIME,
    total DOUBLE,
    importe DOUBLE,
    estado TEXT,
    tipo TEXT,
    pedido_origen INTEGER,
    num_entrega TEXT,
    observaciones MEMO,
    idcliente INTEGER DEFAULT 0,
    tienda INTEGER DEFAULT 0
);
CREATE TABLE LineasPedido (
    Cod_Pedido INTEGER,
    IdPedido INTEGER,
    IdArticulo INTEGER,
    Cantidad DOUBLE,
    Pedir TEXT,
    Recibido BIT DEFAULT 0,
    Cod_Detalle INTEGER,
    cod_producto INTEGER,
    nomprod_pedido TEXT,
    descripcion TEXT,
    ubicación TEXT,
    unidades DOUBLE,
    coste DOUBLE,
    precio DOUBLE,
    importe DOUBLE,
    impuesto DOUBLE
);
CREATE TABLE cuentasbancarias (
    IdCuentaBanco INTEGER,
    Nombre TEXT,
    idCliente INTEGER DEFAULT 0,
    tienda INTEGER DEFAULT 0
);
CREATE TABLE tes_CobrosCab (
    IdCobro INTEGER,
    idCliente INTEGER DEFAULT 0,
    tienda INTEGER DEFAULT 0,
    Pedido INTEGER,
    Fecha DATETIME,
    codProveedor INTEGER,
    proveedor TEXT,
    Entrega TEXT,
    Neto DOUBLE,
    Impuesto DOUBLE,
    Importe DOUBLE,
    FechaPago INTEGER,
    TotalPagado DOUBLE,
    Pagado BIT,
    parcial DOUBLE,
    remesado BIT,
    visaEntrega BIT,
    Pan_Con_idPREPEDIDO INTEGER,
    Pan_Con_Fecha DATETIME,
    Pan_Con_CantidadAPagar DOUBLE,
    Pan_Con_CantidadPagada DOUBLE
);
CREATE TABLE Pan_PAGOS (
    Idpago INTEGER PRIMARY KEY AUTOINCREMENT,
    idPREPEDIDO INTEGER,
    idUSER INTEGER,
    Fecha DATETIME,
    CentroProduccion INTEGER,
    FPago INTEGER,
    Cantidad DOUBLE,
    Banco INTEGER,
    Vcto DATETIME,
    Pagado BIT,
    Repartidor INTEGER
);
CREATE TABLE Pan_PREPEDIDO (
    idPREPEDIDO INTEGER,
    idTIENDA INTEGER
);
CREATE TABLE Pan_Empleado (
    Codigo INTEGER,
    idUSER INTEGER,
    id_MASTER INTEGER
);
CREATE TABLE NumeroRemesa (
    IdNumeroRemesa INTEGER
);
CREATE TABLE Remesas (
    IdRemesa INTEGER,
    FechaRemesa DATETIME,
    Importe DOUBLE,
    idCliente INTEGER DEFAULT 0,
    IdTienda INTEGER DEFAULT 0
);
CREATE TABLE RelPedidosRemesa (
    IdRemesa INTEGER,
    IdProveedor INTEGER,
    IdTienda INTEGER DEFAULT 0,
    idTipoPago INTEGER,
    idCliente INTEGER DEFAULT 0
);
CREATE TABLE Entidades (
    idProveedor INTEGER,
    idTienda INTEGER DEFAULT 0,
    Nombre TEXT,
    idCliente INTEGER DEFAULT 0
);
CREATE TABLE cabeceraPedido (
    totalPedido DOUBLE,
    pedidoAlbaran INTEGER,
    cajaAlbaran INTEGER,
    terminalAlbaran INTEGER,
    TipoAlbaran TEXT,
    estado INTEGER
);
CREATE TABLE remesa (
    num_remesa INTEGER,
    fecha DATETIME,
    Num_Pedido INTEGER,
    Num_Caja INTEGER,
    Num_Terminal INTEGER,
    Tipo_Pedido TEXT
);

-- Stock
CREATE TABLE PROVEEDOR (
    IDCOMPROBANTE INTEGER,
    Nombre TEXT
);
CREATE TABLE Inventarios (
    Fecha DATETIME
);
CREATE TABLE LineasInventario (
    IdArticulo INTEGER,
    Cantidad DOUBLE
);
CREATE TABLE TarjetasVenta (
    IdtarjetaVenta INTEGER,
    IdArticulo INTEGER
);
CREATE TABLE LineasVenta (
    IdtarjetaVenta INTEGER,
    Cantidad DOUBLE
);
CREATE TABLE articulosLin (
    idle INTEGER,
    cliente INTEGER,
    tienda INTEGER,
    preciout DOUBLE
);
-- The stock of each product that the movements screen's stock button lists, and the names the shop gives
-- the article, its name and its reference (the movements' reports print them beside the decimals).
CREATE VIEW V_Stock_Todas_Tabal_aux AS
    SELECT Codigo_Cliente AS producto, Nombre AS cProducto, Stock AS stock, Stock_Minimo AS stockMinimo,
           Precio_Venta AS precio, Por_Unidades AS UDVENTA
    FROM Producto;
ALTER TABLE configuracion ADD COLUMN Articulo TEXT;
ALTER TABLE configuracion ADD COLUMN NomArticulo TEXT;
ALTER TABLE configuracion ADD COLUMN RefArticulo TEXT;

-- Caja
CREATE TABLE C_ConfiguracionCampos (
    sTabla TEXT,
    sNombreCampo TEXT,
    sValorCampo TEXT
);
CREATE TABLE SeccionesTactil (
    codsecc INTEGER,
    nombre_secc TEXT,
    custom TEXT,
    imagen TEXT,
    tabla TEXT
);
CREATE TABLE devolucion (
    tiva TEXT,
    id_tipoventa TEXT
);
CREATE TABLE Usuario (
    ImprimirTicket TEXT,
    cajetin TEXT
);
CREATE TABLE VentasCabecera (
    NumPedido INTEGER,
    clientes TEXT,
    total DOUBLE,
    empleado INTEGER,
    fecha DATETIME,
    obs_factura TEXT,
    codigobarras TEXT,
    deudor TEXT
);
CREATE TABLE FacturasTemp_Det (
    NumFactura INTEGER,
    Linea INTEGER,
    Codigo TEXT,
    Denominaacion TEXT,
    Cantidad DOUBLE,
    Precio DOUBLE,
    Impuesto DOUBLE,
    Importe DOUBLE
);
CREATE TABLE FacturasABono (
    IdFactura INTEGER,
    TipoIdentificador TEXT,
    Identificador TEXT,
    FechaFactura DATETIME,
    Cliente TEXT,
    FechaOperacion DATETIME,
    Fecha DATETIME,
    NumFormaPago INTEGER,
    Trabajador TEXT,
    CantidadEntregada DOUBLE,
    Tarjeta DOUBLE,
    FormaPago TEXT,
    Forma_Pago TEXT,
    visa BIT,
    AbonoVenta BIT,
    ImportePagado DOUBLE,
    codigobarras TEXT,
    obs_factura TEXT,
    deudor TEXT
);
CREATE TABLE FacturasABono_Det (
    IdFactura INTEGER,
    Linea INTEGER,
    Codigo TEXT,
    Denominacion TEXT,
    Cantidad DOUBLE,
    Precio DOUBLE,
    Impuesto DOUBLE,
    Importe DOUBLE,
    Empleado INTEGER
);
CREATE TABLE Facturas_Clientes (
    IdFactura INTEGER,
    Identificador TEXT,
    Cliente TEXT,
    Nombre TEXT,
    NIF TEXT,
    Fecha DATETIME,
    Est_contabilizado TEXT
);
CREATE TABLE hco_operaciones_facturas (
    Identificador TEXT,
    IdFactura INTEGER,
    FechaFactura DATETIME,
    Total DOUBLE,
    Fecha DATETIME,
    Cliente TEXT,
    Anulada BIT,
    Cobrada BIT,
    Pendiente BIT,
    Boleta BIT,
    ImportePagado DOUBLE
);
CREATE TABLE observaciones (
    id_observacion TEXT,
    tipo_observacion TEXT,
    linea INTEGER,
    texto TEXT
);
CREATE TABLE tarifalocalarticulo (
    id INTEGER,
    id_tarifa INTEGER,
    id_articulo INTEGER,
    precio_especacional DOUBLE
);

-- ConteoCierreCaja (each till's closing number stands in its own table numcierre_<disk><processor>)
CREATE TABLE indicescierrecaja (
    D TEXT,
    C TEXT
);
CREATE TABLE tipocierre (
    numcierre INTEGER,
    tipocierre TEXT,
    numfac INTEGER,
    fuente TEXT,
    impresora TEXT
);
CREATE TABLE diferimiento (
    numcierre INTEGER,
    tipocierre TEXT
);
CREATE TABLE cierrecaja (
    num_cierre INTEGER,
    tiempocuadre TEXT,
    diferencia DOUBLE,
    encargado TEXT,
    retirado DOUBLE
);
CREATE TABLE saldocaja (
    fecha DATETIME,
    numcierre INTEGER,
    num_cierre INTEGER,
    saldo DOUBLE
);
CREATE TABLE aportes (
    num_cierre INTEGER,
    numcierre INTEGER,
    importe DOUBLE,
    anulado BIT DEFAULT 0
);
CREATE TABLE aportes_pendientes (
    num_cierre INTEGER,
    numcierre INTEGER,
    total DOUBLE,
    anulado BIT DEFAULT 0
);
CREATE TABLE retiradas (
    num_cierre INTEGER,
    numcierre INTEGER,
    importe DOUBLE,
    tipo TEXT
);
CREATE TABLE recogidas (
    num_cierre INTEGER,
    numcierre INTEGER,
    importe DOUBLE,
    tipo TEXT,
    D TEXT
);
CREATE TABLE recogidas_pendientes (
    num_cierre INTEGER,
    numcierre INTEGER,
    total DOUBLE,
    tipo TEXT
);
CREATE TABLE cobros (
    num_cierre INTEGER,
    numcierre INTEGER,
    D TEXT,
    importe DOUBLE
);
CREATE TABLE pagos (
    fecha DATETIME,
    numcierre INTEGER,
    importe DOUBLE
);
CREATE TABLE obscierre (
    num_cierre INTEGER,
    linea INTEGER,
    obs TEXT
);

-- Ventas (the sales documents are the rows of ventas, numbered in one sequence; their lines)
CREATE TABLE DetallesVentas (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    numVenta INTEGER,
    codigo TEXT,
    referencia TEXT,
    descripcion TEXT,
    precio DOUBLE,
    cantidad DOUBLE,
    importe DOUBLE,
    impuesto DOUBLE,
    tipoIva DOUBLE,
    descuento DOUBLE,
    tipo TEXT,
    idEquipamiento INTEGER,
    descripcionSuplido TEXT,
    fechaServicio DATETIME,
    facturaOrigen INTEGER
);
-- What was paid or charged of each sales document.
CREATE TABLE MovimientosVentas (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    numVenta INTEGER,
    tipo TEXT,
    fecha DATETIME,
    formaPago TEXT,
    concepto TEXT,
    empleado INTEGER,
    debe DOUBLE,
    haber DOUBLE
);
-- A work order saved as a delivery note: its header and its lines (frmOrdenTrabajo); numalbaran is the number
-- that 050's deleted delivery notes look for.
CREATE TABLE Albaranes (
    nv_id INTEGER,
    nv_fecha DATETIME,
    nv_cliente INTEGER,
    nv_nombre TEXT,
    nv_total DOUBLE,
    nv_tipo TEXT,
    nv_observaciones TEXT,
    nv_estado TEXT,
    numalbaran INTEGER
);
CREATE TABLE Albaranes_Det (
    nv_det_id INTEGER,
    nv_det_cod INTEGER,
    nv_det_ref TEXT,
    nv_det_desc TEXT,
    nv_det_importe DOUBLE,
    nv_det_cantidad DOUBLE,
    nv_det_pvpuni DOUBLE,
    nv_det_impuesto DOUBLE,
    nv_det_tipo_IVA DOUBLE,
    nv_det_descuento DOUBLE,
    nv_det_tipo TEXT,
    nv_det_linea INTEGER,
    nv_det_id_ser INTEGER,
    nv_det_num_linea_ser INTEGER
);
-- The collection rows of invoices and of tickets that the collection screen (frmCobroFactura) brings up
-- to date by invoice number: their due date (the other fields it writes are hidden text).
CREATE TABLE CobrosFacturas (
    NumFactura INTEGER,
    Vencimiento DATETIME
);
CREATE TABLE CobrosFacturasVentas (
    NumFactura INTEGER,
    Vencimiento DATETIME
);

-- Inicio (la agenda del menú, Agenda.frm_General)
CREATE TABLE Agendas (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    FECHA DATETIME,
    HORA TEXT,
    CODIGO_EMPLEADO INTEGER,
    CLIENTE TEXT,
    ASUNTO TEXT
);

-- Inicio (opciones de la instalación de las ediciones Solver y TalmeLin: el sitio de descarga)
CREATE TABLE TBl_CONFIG_GENERAL (
    Opcion_Config TEXT,
    Valor_Config TEXT
);

-- BuscarActualizaciones (la oferta de reactivación: lo que el equipo dejó en Twitter o por correo y el
-- envío de la solicitud de descuento)
CREATE TABLE TICKETS (
    TICKET TEXT,
    DISCONUMERO TEXT,
    REFERIDO TEXT
);

-- The business name that the offer shows as its title (c_BD.SerieProg).
ALTER TABLE datosempresa ADD COLUMN LETREROS TEXT;

-- prinoTro
-- The licence request (frmSolicitar) sends the company code of the licence.
CREATE TABLE licencia (
    codigoEmpresa TEXT
);

-- The recovery (frmRecuperar) sends the company's name and phones (datosEmpresa is datosempresa).
ALTER TABLE datosempresa ADD COLUMN empresa TEXT;
ALTER TABLE datosempresa ADD COLUMN fijo TEXT;
ALTER TABLE datosempresa ADD COLUMN local TEXT;

-- The change of machine (frmCambioEquipo) sends the last user of the installation and the customer's lid.
CREATE TABLE cli_usuarios (
    cli_usuario INTEGER
);
ALTER TABLE Clientes ADD COLUMN lid TEXT;
ALTER TABLE Clientes ADD COLUMN cli TEXT;

-- The registration (frm_Registro.ValidarLic) reads the number its checks use.
CREATE TABLE regdor (
    num_id TEXT
);

-- The activation (frm_RegistroAZ) waits after a failed attempt: the hours to wait and, in Empresa, the
-- attempt's time in ticks.
CREATE TABLE INTENTOSREGISTRO (
    DATO TEXT,
    HORAS INTEGER,
    Empresa INTEGER
);

-- Inicio (la primera ejecución, frm_Presentacion: los países que ofrece y el sitio de descarga de las
-- actualizaciones; los datos de la empresa que guarda son columnas de configuracion)
CREATE TABLE EmpresaPais (
    codPais TEXT,
    Bandera TEXT,
    Disponibilidad INTEGER,
    Codemp INTEGER
);
-- The screen starts on the first country of the list, so the list ships with one. Bandera is the list's
-- value and the flag panel's image file, beside the program.
INSERT INTO EmpresaPais (codPais, Bandera, Disponibilidad) VALUES ('España', 'España.png', 1);
CREATE TABLE DESCARGAS (
    Accion TEXT,
    Variable TEXT,
    Valor TEXT
);
