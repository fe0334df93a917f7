Partial Class ImprimirVF_R

    ' Functions the files call here that no file holds and whose work is not written yet: each
    ' gives back the empty value.
    Private Function AddTAbuladores(ByVal ParamArray valores() As Object) As Object
        ' A caller that converts this Object result gets Nothing for a reference type or the
        ' type's default for a value type, such as 0 for Integer, and the ParamArray of Object
        ' lets a call with any number and kind of arguments compile against each of these members.
        Return Nothing
    End Function
    Private Function AsignaSiguienteEtiqueta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function AvisoLCD(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TextoTicketFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineasConCierre(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function c257f0848397b5422b97f3c383fa7914d(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CabeceraDocumento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineasPorImpuestoFijas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function c3aa6df111ad8eef4326f4be212104ce6(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function c45d6d053877f079959045e28163f71c7(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function c6f9946dff35dc18f71f49f3861a3bcf6(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CabeceraResguardo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function c7b722cf86107dc5d5c9d4900a4c66115(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function c7d2b042e8eb1c6cffce6cc9b59fdadbd(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineaSubrayada(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function c92caa029a98c50a4171b0549b6c45755(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CuerpoDocumento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CabeceraEmpresa(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CabeceraTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Cad(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CADENAAIMPRIMIRNEW(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cadenaComandosRopa(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CadenaFormatoDevuelve(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CadenaImpresionEnvioCocina(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function calcularCantidadFinales(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CodificarCodigoBarras(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineasPorImpuesto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cd1b190b6cfe447f334eb20ccf2e81f9c(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ce4cd1e8d52b771e8c1c559f23eee1b1a(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CentrarCadena(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CentrarCodigoYNombreArticulo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CentrarEncabezado(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cf1c7205da326c9546b70b9de12e59a6a(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cffb5f0587a83c4d71c6ac2db64d4b740(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ConfidencialidadReferencia(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ConsCantCreditos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ConsCitaClinica(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ConstruirFinPrint(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function crearFilaDetalle(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function crearFilaEncabezado(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function DocumentoImprimir(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EncabezadatoLinea1(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EncabezadoTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Fecha_Hora_Ticket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Formatear_Numero(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Formatear_PuntoVenta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearDetalleTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearLinea(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearLineaVacia(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearRenglonDetalle(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearTitulo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearTotal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FuenteImpresion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GenerarTextoEnvioCocina(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimeNombreArticulos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirCB(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirWifi(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function linea_Resumen01_Rfcm(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function linea_Resumen_eanCod(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Lineas_Pie(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineasFinTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function longFilaImprimi(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Margen_Izquierdo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function NombreEmpTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function NombrePersonalReparto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function NumeroTextoMilesSalon(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerCuerpoTicketCom(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerCuerpoTicketDoc(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerCuerpoTicketPago(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerDetalleServicio(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerEntradaMercancia(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerProximaFila(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function pintaLineaFactR_Rfcm(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ProcNombre(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function RectificativaEntrega(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function reemplazarVariablesTexto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function RegistroResolucion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function RellenaDescripcion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function RellenaLinea(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function RellenaString(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Sangria(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Sustituir_Variables(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TamLetraPV(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TamLetraVF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' ObtenerTextoComandaCocina sends the order date with the transaction number, today's date,
    ''' the delivery notes and the customer label through here, and adds its result to the kitchen
    ''' ticket text.
    ''' </summary>
    Private Function TextoAlineadoIzquierdo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' ObtenerTextoComandaCocina calls this only when the transaction number is negative, passing
    ''' the bold flag, the detail line width, "Cant", the column title, "|", "-" and the kitchen
    ''' printer flag, then adds a line break after the result.
    ''' </summary>
    Private Function TextoCabeceraDetalleComanda(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' ObtenerTextoComandaCocina calls this once for each detail line whose net quantity is not
    ''' zero, passing the bold flag, the line width, the quantity as text and the product name with
    ''' two leading spaces, then adds a line break.
    ''' </summary>
    Private Function TextoLineaDetalleComanda(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function VerificarSiEsCanastillaOMaletin(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Private Function c52d866fd4b0dd5eaf80ec54a04fb9a18(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EnviarAImpresora(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CuerpoTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImpresionTicketPorPuerto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Imprimir(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirCodigoQRTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirTextoDirecto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function PreImprimirDocumento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ScriptImprimir(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    ' Members the other files reach here (by name, through Me or the class) that no file holds and
    ' whose work is not written yet; the handlers the files hand to AddressOf print nothing.
    Private Sub EnvioCocina_PrintPage()
    End Sub
    Private Sub ImprimirEnvioCocinaImp()
    End Sub
    ''' <summary>
    ''' Although it has no parameters, this can be given to AddressOf for a PrintPage handler,
    ''' because Visual Basic's relaxed delegate conversion lets a method drop all of the delegate's
    ''' parameters. It cannot reach the event arguments, so HasMorePages keeps its default of False
    ''' and printing ends after the first page.
    ''' </summary>
    Private Sub TextoImprimir_PrintPage()
    End Sub
    Private Sub ImprimirTexto_PrintPage()
    End Sub
    Private Sub ImprimirImagen_PrintPage()
    End Sub
    Private Sub doc_PrintPaymentRopaOK()
    End Sub
    ''' <summary>
    ''' Friend, unlike the Private members above, makes these four reachable from other types in the
    ''' same assembly as well as from inside the class.
    ''' </summary>
    Friend Function LineaCantidadDescripcion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function c7102ad21f291778c9b65d160e047bfbb(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function c8dca2e82d79f20fc7b0698676f815d4e(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function cbc20b31c599cc45b04d6e85c7cfbf9f6(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ' These two are called with fewer arguments than the members they stand for: they hand on to them.
    Private Function armarLinea(ByVal texto As String, ByVal anchoPapel As Integer) As String
        ' The two empty strings fill the middle arguments. The call has four arguments, so it
        ' resolves to the four-parameter armarLinea and not back to this two-parameter one, which
        ' means it does not recurse.
        Return armarLinea(texto, "", "", anchoPapel)
    End Function

    Private Function Formatear(ByVal descripcion As String, ByVal columnnas As Integer) As String
        ' The third argument is always False. With three arguments the call resolves to the
        ' three-parameter Formatear, so this overload never calls itself.
        Return Formatear(descripcion, columnnas, False)
    End Function

End Class
