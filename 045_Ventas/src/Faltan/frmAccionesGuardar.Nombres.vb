' Names that the files of frmAccionesGuardar use and no file declares, outside the jobs' paths: declared with the
' empty value of their kind (Nothing) so that the class compiles; the jobs' own names are written in full
' beside the code that uses them.

Partial Class frmAccionesGuardar

    Private tickets As Object
    Private FORMATO_A5_ORDEN_TRABAJO As Object
    Private esTaller As Object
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
    Private numFacturaReal As Object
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
    Private Function MostrarNumeroFactura(ByVal ParamArray valores() As Object) As Object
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
