' Names that the files use and no file declares, left with the empty value of their kind (Nothing) so
' that the class compiles. None of them is filled, for the reason their readers give:
' - New: the constructor's per-customer lookups and set-up (criterio de caja, IRPF and surcharge of a
'   customer, the franchise customer type, the counters' table read only when converting, which no caller
'   asks, the A5 work-order format of one database) name columns, tables and values that are in no file
'   (10 names).
' - nothing in the build calls btnNumCopiasAceptar_Click (9 names).
' - nothing in the build calls ImprimirDocumento (7 names).
' - nothing in the build calls cmdCrearPresupuestoAsegurado_ClickSegundaParte (4 names:
'   cmdGuardarVenta_Click, ComprobarAeguradora, PrepararImpresionFranquicia, ProcesarCobroFranquiciaTemp).
' - frmAccionesGuardar_Load: the document types of the Load's conversion (FacturaAParcial,
'   PresupuestoAParcial, PresupuestoReal), the due date of a pending sale and the invoice's totals (004
'   holds an ObtenerDatosFactura over facturas/boletas, tables the schema lacks) are in no file;
'   GrabarTablaRepDominicana runs only for the Dominican Republic, which nothing turns on (3 names:
'   FacturaAParcial, PresupuestoReal, PresupuestoAParcial).
' - nothing in the build calls cmdCrearPresupuestoAsegurado_Click (2 names: cmdGuardarVenta_Click,
'   ComprobarAeguradora).
' - nothing in the build calls btnImprimirFacFija_Click (1 name: FormatoFechaMySQL).

Partial Class frmAccionesGuardar

    Private tickets As Object
    Private FORMATO_A5_ORDEN_TRABAJO As Object
    Private CONTADORES As Object
    Private TIPO_CLIENTE_FRANQUICIA As Object
    Private gTipoAbono As Object
    Private gTipoAbonoRectificativo As Object
    Private cAutofacturaActivado As Object
    Private CopiaFactura As Object
    Private gTipoFactura As Object
    Private gTipoTicket As Object
    Private CLIENTE_CONTADO As Object
    Private FormatoFechaMySQL As Object
    Private FacturaAParcial As Object
    Private PresupuestoReal As Object
    Private PresupuestoAParcial As Object
    Private Function CargaDatosSegunCliente(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cmdGuardarVenta_Click(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ComprobarAeguradora(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EnviarFacturaContaSol(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Inicializa(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerNumAbonoRectificativo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function PrepararImpresionFranquicia(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function prepararPantalla(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ProcesarCobroFranquiciaTemp(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function tieneCriterio2(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TieneIRPF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TieneREquivalencia(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function



End Class
