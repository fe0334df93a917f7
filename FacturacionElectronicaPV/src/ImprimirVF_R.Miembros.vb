Partial Class ImprimirVF_R

    ' The connection the files use under these names: the one the constructor keeps as bd.
    Private ReadOnly Property cabecera As ConexionNet
        Get
            ' cabecera, conexionBD and cx all return this same bd, so a query issued under any of
            ' the three names runs on the one connection the instance holds, and changing bd
            ' changes all three at once.
            Return bd
        End Get
    End Property
    Private ReadOnly Property conexionBD As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property cx As ConexionNet
        Get
            Return bd
        End Get
    End Property

    ' The layout helpers this printer names in its own words: each hands on to the shared
    ' ticket layout (FormatoTexto).
    Private Function Ajustar_Ancho(ByVal a0, ByVal a1) As String
        ' The parameters carry no type, so they are Object and any value reaches AjustarTexto
        ' unchanged. Ajustar_Ancho_Texto, ajustaTexto_Rfcm, AjustarTextoEnLineas and
        ' FormatearTexto give the same result for the same two arguments.
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function Ajustar_Ancho_Texto(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function ajustaTexto_Rfcm(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function alineaDerecha_Rfcm(ByVal a0, ByVal a1) As String
        ' alineaDerecha_Rfcm is the only helper in this class routed to AlinearDerecha.
        Return FormatoTexto.AlinearDerecha(a0, a1)
    End Function
    Private Function AlinearCadena(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        ' AlinearCadena, AlinearTexto, crearCelda and Felina pass all four arguments unchanged and
        ' in the same order, so they are interchangeable; reordering the arguments in one of them
        ' alone would make it disagree with the others.
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function AlinearTexto(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function CentraCadena(Optional ByVal a0 = Nothing, Optional ByVal a1 = Nothing, Optional ByVal a2 = Nothing, Optional ByVal a3 = Nothing) As String
        ' Only a0 and a1 reach Centrar. a2 and a3 are accepted so calls with up to four arguments
        ' compile, but they do not affect the result, and a call with no arguments passes Nothing
        ' for both. Centrar, Centrar_Texto, centraTexto_Rfcm and GenerarTextoCentrado behave the
        ' same way.
        Return FormatoTexto.Centrar(a0, a1)
    End Function
    Private Function Centrar(Optional ByVal a0 = Nothing, Optional ByVal a1 = Nothing, Optional ByVal a2 = Nothing, Optional ByVal a3 = Nothing) As String
        Return FormatoTexto.Centrar(a0, a1)
    End Function
    Private Function Centrar_Texto(Optional ByVal a0 = Nothing, Optional ByVal a1 = Nothing, Optional ByVal a2 = Nothing, Optional ByVal a3 = Nothing) As String
        Return FormatoTexto.Centrar(a0, a1)
    End Function
    Private Function centraTexto_Rfcm(Optional ByVal a0 = Nothing, Optional ByVal a1 = Nothing, Optional ByVal a2 = Nothing, Optional ByVal a3 = Nothing) As String
        Return FormatoTexto.Centrar(a0, a1)
    End Function
    Private Function crearCelda(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function Felina(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function Generar_Linea_Separacion_2(ByVal a0) As String
        ' Every separator helper here, including ObtenerRaya45 and crearLinea, passes its one
        ' argument straight to LineaSeparadora, so the line built depends only on that argument;
        ' ObtenerRaya45 fixes no count of its own.
        Return FormatoTexto.LineaSeparadora(a0)
    End Function
    Private Function GenerarLineaSeparadora(ByVal a0) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function
    Private Function GenerarTextoCentrado(Optional ByVal a0 = Nothing, Optional ByVal a1 = Nothing, Optional ByVal a2 = Nothing, Optional ByVal a3 = Nothing) As String
        Return FormatoTexto.Centrar(a0, a1)
    End Function
    Private Function Linea_Separacion(ByVal a0) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function
    Private Function lineaGuiones(ByVal a0) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function
    Private Function LineaSeparadora(ByVal a0) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function
    Private Function LineaSeparadoraComanda(ByVal a0) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function

    ' More layout helpers under this printer's own names, handing on to the shared ticket layout.
    Private Function AlinearExtremos(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object) As String
        ' AlinearExtremos, Alinear_Izquierda_Derecha and crearLineaTotal all map to Extremos with
        ' the same three arguments in the same order.
        Return FormatoTexto.Extremos(a0, a1, a2)
    End Function
    Private Function Alinear_Izquierda_Derecha(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object) As String
        Return FormatoTexto.Extremos(a0, a1, a2)
    End Function
    Private Function Eliminar_caracteres_no_ASCII(ByVal a0 As Object) As String
        ' The text goes to QuitarAcentos, so the result is exactly what that routine returns,
        ' whatever the method name suggests.
        Return FormatoTexto.QuitarAcentos(a0)
    End Function
    Private Function JustificaCadena(ByVal a0 As Object, ByVal a1 As Object) As String
        ' JustificaCadena is the only helper here routed to AlinearIzquierda.
        Return FormatoTexto.AlinearIzquierda(a0, a1)
    End Function
    Private Function ObtenerRaya45(ByVal a0 As Object) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function
    Private Function lineaAsteriscos(ByVal a0 As Object) As String
        ' Unlike the separator helpers, this one passes an explicit '*' to RepetirCaracter, so the
        ' fill character is fixed here while a0 still comes from the caller.
        Return FormatoTexto.RepetirCaracter(a0, "*"c)
    End Function

    ' One more layout helper, handing on to the shared ticket layout: a text wrapped to a width.
    Private Function AjustarTextoEnLineas(ByVal a0 As Object, ByVal a1 As Object) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function

    ' State the printer or report builder sets and reads as it works, which no file declared.
    Private carpagina As Object
    ''' <summary>
    ''' These fields are declared As Object, so each starts as Nothing and holds whatever type is
    ''' later assigned. gCodigoNegocio is a String and also starts as Nothing rather than an empty
    ''' string, so code that reads it before it is set gets Nothing.
    ''' </summary>
    Private columnasAnchas As Object
    Private esImpresoraCocina As Object
    Private gCodigoNegocio As String
    Private IncluyeQR As Object
    Private SaltoLineaPendiente As Object
    Private variableEncabHeight As Object
    Private variableEncabwidth As Object
    Private vigFormatoAncho As Object
    Private c608eefc0dcfd66ef02107a44805938ef As Object
    Private cf15eccb9baf6fb144e72e1b1eabf63d8 As Object

    ' More layout helpers under this printer's own names, handing on to the shared ticket layout.
    Private Function crearLineaTotal(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object) As String
        Return FormatoTexto.Extremos(a0, a1, a2)
    End Function
    Private Function crearFilaTresColumnas(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object) As String
        ' crearFilaTresColumnas and FormatearRenglonImpuesto both pass four arguments to
        ' TresColumnas in the same order, so tax rows and other three-column rows are laid out by
        ' one routine.
        Return FormatoTexto.TresColumnas(a0, a1, a2, a3)
    End Function
    Private Function FormatearRenglonImpuesto(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object) As String
        Return FormatoTexto.TresColumnas(a0, a1, a2, a3)
    End Function
    Private Function FormatearTexto(ByVal a0 As Object, ByVal a1 As Object) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function crearLinea(ByVal a0 As Object) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function

End Class
