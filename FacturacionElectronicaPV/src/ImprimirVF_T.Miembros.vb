Partial Class ImprimirVF_T

    ' The connection the files use under these names: the one the constructor keeps as bd.
    Private ReadOnly Property oConexionBD As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property ComunicacionBD As ConexionNet
        Get
            Return bd
        End Get
    End Property

    ' The layout helpers this printer names in its own words: each hands on to the shared
    ' ticket layout (FormatoTexto).
    Private Function Ajustar_linea(ByVal a0, ByVal a1) As String
        ' Callers pass the line width first and the text second; the ticket template calls
        ' AjustarTexto this way to wrap the observations, the total in words, the closing message
        ' and the data-protection text.
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function AjustarAncho(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function AjustarLinea(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function AjustarTexto(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function AlinearDerecha(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AlinearDerecha(a0, a1)
    End Function
    Private Function cAlinearDerecha(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AlinearDerecha(a0, a1)
    End Function
    Private Function cCentrarTexto(Optional ByVal a0 = Nothing, Optional ByVal a1 = Nothing, Optional ByVal a2 = Nothing, Optional ByVal a3 = Nothing) As String
        Return FormatoTexto.Centrar(a0, a1)
    End Function
    Private Function Centrado(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function Centrar(Optional ByVal a0 = Nothing, Optional ByVal a1 = Nothing, Optional ByVal a2 = Nothing, Optional ByVal a3 = Nothing) As String
        Return FormatoTexto.Centrar(a0, a1)
    End Function
    Private Function CentrarCadena(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function Crearlineaguiones(ByVal a0) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function
    Private Function EliminarTildes(ByVal a0) As String
        Return FormatoTexto.QuitarAcentos(a0)
    End Function
    Private Function FormatearTextoFicha(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function GenerarCadenaCentrado(Optional ByVal a0 = Nothing, Optional ByVal a1 = Nothing, Optional ByVal a2 = Nothing, Optional ByVal a3 = Nothing) As String
        Return FormatoTexto.Centrar(a0, a1)
    End Function
    Private Function LineaSeparadora(ByVal a0) As String
        ' The ticket template calls this with ancho_linea and appends its own line-break text
        ' after the result, at the top of the body, around the detail block and around the tax
        ' breakdown.
        Return FormatoTexto.LineaSeparadora(a0)
    End Function
    Private Function quitarAcentosString(ByVal a0) As String
        Return FormatoTexto.QuitarAcentos(a0)
    End Function

    ' More layout helpers under this printer's own names, handing on to the shared ticket layout.
    Private Function AlinearTexto(ByVal a0 As Object, Optional ByVal a1 As Object = 0, Optional ByVal a2 As Object = False, Optional ByVal a3 As HorizontalAlignment = HorizontalAlignment.Left) As String
        ' Any argument left out reaches the shared layout as width 0, a2 False and left alignment.
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function DividirCadena(ByVal a0 As Object, ByVal a1 As Object) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function JustificarCadena(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object) As String
        Return FormatoTexto.Extremos(a0, a1, a2)
    End Function
    Private Function LineaAsteriscos(ByVal a0 As Object) As String
        ' Fills the line with the fixed character '*' through the shared repeat helper.
        Return FormatoTexto.RepetirCaracter(a0, "*"c)
    End Function
    Private Function PartirTexto(ByVal a0 As Object, ByVal a1 As Object) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function cen(ByVal a0 As Object, ByVal a1 As Object, Optional ByVal a2 As Object = Nothing) As String
        Return FormatoTexto.Centrar(a0, a1)
    End Function
    Private Function sStrCentrado(ByVal a0 As Object, ByVal a1 As Object, Optional ByVal a2 As Object = Nothing) As String
        Return FormatoTexto.Centrar(a0, a1)
    End Function

    ''' <summary>A text fitted to a length (cut or padded), handing on to the shared ticket layout.</summary>
    Private Function Cadena(ByVal a0 As Object, ByVal a1 As Object) As String
        ' Hands on to the shared left-aligned layout, the same call FormateaTextoCorrecto makes
        ' further down.
        Return FormatoTexto.AlinearIzquierda(a0, a1)
    End Function

    ' State the printer or report builder sets and reads as it works, which no file declared.
    Private altoLogo As Object
    Private ancho As Object
    Private anchoLogo As Object
    ''' <summary>
    ''' PlantillaTicketTermicaPOS sets this to False at the start of every call. It becomes True
    ''' only when the configured value is -1 and the width is at least 32, and the template then
    ''' passes it to every LineaDetalle call.
    ''' </summary>
    Private bDetalleAncho As Object
    Private CodigoBarras As Object
    Private columnaExtendida As Object
    Private columnasMaximoLineas As Object
    Private MostrarPrecioUnitario As Object
    Private PBX As Object
    Private PBY As Object
    Private wIncluyeDescuentoLinea As Object

    ' More layout helpers under this printer's own names, handing on to the shared ticket layout.
    Private Function LineaEtiquetaValor(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object) As String
        ' The ticket template calls this with the line width, a label and its value. Examples are
        ' the subtotal label with the subtotal, the tax label with the tax amount, and the gross
        ' and discount lines.
        Return FormatoTexto.Extremos(a0, a1, a2)
    End Function
    Private Function LineaComprobanteYFecha(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object) As String
        Return FormatoTexto.Extremos(a0, a1, a2)
    End Function
    Private Function LineaImpuesto(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object) As String
        ' The template uses this for the tax header row, with two titles and the tax label, and
        ' for each tax row, with the name, the base and the tax amount. The line width always
        ' comes first.
        Return FormatoTexto.TresColumnas(a0, a1, a2, a3)
    End Function
    Private Function FormatearLineaImpuesto(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object) As String
        Return FormatoTexto.TresColumnas(a0, a1, a2, a3)
    End Function
    Private Function FormatoFormaPago(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object) As String
        Return FormatoTexto.TresColumnas(a0, a1, a2, a3)
    End Function
    Private Function FormatearTextoTicket(ByVal a0 As Object, ByVal a1 As Object) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function FormateaTextoCorrecto(ByVal a0 As Object, ByVal a1 As Object) As String
        Return FormatoTexto.AlinearIzquierda(a0, a1)
    End Function

    ' Sends a ready ticket text to the printer, followed by its cut sequence.
    Private Sub ImprimirTicket(ByVal texto As String, ByVal impresora As String, ByVal secuenciaCorte As String,
                               ByVal abrirCajon As Boolean, ByVal numero As Object, ByVal logo As Object)
        ' The cut sequence is joined to the end of the ticket text, so both reach the named
        ' printer in a single send.
        RawPrinterHelper.SendStringToPrinter(impresora, texto & secuenciaCorte)
    End Sub

End Class
