Partial Class Imprimir_F

    ' The line break of the ticket text.
    Private Const C_SALTO As String = vbCrLf

    ' The connection the files use under these names: the one the constructor keeps as bd.
    Private ReadOnly Property oAccesoDatos As ConexionNet
        Get
            Return bd
        End Get
    End Property
    ''' <summary>
    ''' oAccesoDatos and _dbManager return the same bd object, so code reaching the database through
    ''' either name works on one shared connection.
    ''' </summary>
    Private ReadOnly Property _dbManager As ConexionNet
        Get
            Return bd
        End Get
    End Property

    ' The layout helpers this printer names in its own words: each hands on to the shared
    ' ticket layout (FormatoTexto).
    Private Function AjustarTexto(ByVal a0, ByVal a1) As String
        ' a0 and a1 have no declared type, so they are taken as Object and passed on to
        ' FormatoTexto as given.
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    ''' <summary>
    ''' AjustarTextoAncho takes the same path as AjustarTexto, so for the same arguments both give
    ''' the same text.
    ''' </summary>
    Private Function AjustarTextoAncho(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    ''' <summary>
    ''' AlinearTexto, armaLinea, fFormatearLineaEncabezado, FormateaLineaDescripcionImpresionF,
    ''' FormatearCelda and STA all pass their four arguments to FormatoTexto.AlinearTexto in the
    ''' same order, so they lay out a line identically.
    ''' </summary>
    Private Function AlinearTexto(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function armaLinea(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    ''' <summary>
    ''' Centrar passes all four arguments to FormatoTexto.AlinearTexto, not to FormatoTexto.Centrar,
    ''' so its line matches AlinearTexto and not CentraTexto.
    ''' </summary>
    Private Function Centrar(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    ''' <summary>
    ''' Every argument is optional, but only a0 and a1 reach FormatoTexto.Centrar. a2 and a3 are
    ''' dropped, so a call with two arguments and one with four give the same line.
    ''' </summary>
    Private Function CentraTexto(Optional ByVal a0 = Nothing, Optional ByVal a1 = Nothing, Optional ByVal a2 = Nothing, Optional ByVal a3 = Nothing) As String
        Return FormatoTexto.Centrar(a0, a1)
    End Function
    ''' <summary>
    ''' Like CentraTexto, this keeps only the first two arguments.
    ''' </summary>
    Private Function fAlinearCentro(Optional ByVal a0 = Nothing, Optional ByVal a1 = Nothing, Optional ByVal a2 = Nothing, Optional ByVal a3 = Nothing) As String
        Return FormatoTexto.Centrar(a0, a1)
    End Function
    Private Function fFormatearLineaEncabezado(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function FormateaLineaDescripcionImpresionF(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function FormatearCelda(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    ''' <summary>
    ''' LineaSeparadora and Linea_Separadora both hand their one argument to
    ''' FormatoTexto.LineaSeparadora.
    ''' </summary>
    Private Function LineaSeparadora(ByVal a0) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function
    ''' <summary>
    ''' rellenarStringDerecha and alinearRigthTextoxLineaImpresionF share
    ''' FormatoTexto.AlinearDerecha, so both right-align in the same way.
    ''' </summary>
    Private Function rellenarStringDerecha(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AlinearDerecha(a0, a1)
    End Function
    Private Function STA(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    ''' <summary>
    ''' Tildes, FiltroCaracteresEspecialesImpresionF and limpiarTexto all call
    ''' FormatoTexto.QuitarAcentos and give the same result.
    ''' </summary>
    Private Function Tildes(ByVal a0) As String
        Return FormatoTexto.QuitarAcentos(a0)
    End Function
    ''' <summary>
    ''' CentrarTexto takes exactly two arguments and reaches the same FormatoTexto.Centrar call as
    ''' CentraTexto.
    ''' </summary>
    Private Function CentrarTexto(ByVal texto As Object, ByVal ancho As Object) As String
        Return FormatoTexto.Centrar(texto, ancho)
    End Function

    ' More layout helpers under this printer's own names, handing on to the shared ticket layout.
    Private Function Ajusta_Texto(ByVal a0 As Object, ByVal a1 As Object) As String
        ' Ajusta_Texto calls FormatoTexto.AlinearIzquierda, not AjustarTexto. It therefore behaves
        ' like Alinea_Izquierda and rellenarString rather than like AjustarTexto.
        Return FormatoTexto.AlinearIzquierda(a0, a1)
    End Function
    Private Function Alinea_Izquierda(ByVal a0 As Object, ByVal a1 As Object) As String
        Return FormatoTexto.AlinearIzquierda(a0, a1)
    End Function
    ''' <summary>
    ''' AlinearEtiquetaValor, alineaExtremos and FormatearEtiquetaImporte pass their three arguments
    ''' to FormatoTexto.Extremos in the same order.
    ''' </summary>
    Private Function AlinearEtiquetaValor(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object) As String
        Return FormatoTexto.Extremos(a0, a1, a2)
    End Function
    ''' <summary>
    ''' a2 is accepted but never passed on, so it has no effect on the centred line.
    ''' </summary>
    Private Function Centrar_Texto(ByVal a0 As Object, ByVal a1 As Object, Optional ByVal a2 As Object = Nothing) As String
        Return FormatoTexto.Centrar(a0, a1)
    End Function
    ''' <summary>
    ''' CortarTexto, TextWrapImpresionF and Formatear_Cadena all go to FormatoTexto.AjustarTexto,
    ''' the same call as AjustarTexto.
    ''' </summary>
    Private Function CortarTexto(ByVal a0 As Object, ByVal a1 As Object) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function FiltroCaracteresEspecialesImpresionF(ByVal a0 As Object) As String
        Return FormatoTexto.QuitarAcentos(a0)
    End Function
    Private Function Linea_Separadora(ByVal a0 As Object) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function
    Private Function TextWrapImpresionF(ByVal a0 As Object, ByVal a1 As Object) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function alineaExtremos(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object) As String
        Return FormatoTexto.Extremos(a0, a1, a2)
    End Function
    Private Function alinearRigthTextoxLineaImpresionF(ByVal a0 As Object, ByVal a1 As Object) As String
        Return FormatoTexto.AlinearDerecha(a0, a1)
    End Function
    Private Function limpiarTexto(ByVal a0 As Object) As String
        Return FormatoTexto.QuitarAcentos(a0)
    End Function
    Private Function rellenarString(ByVal a0 As Object, ByVal a1 As Object) As String
        Return FormatoTexto.AlinearIzquierda(a0, a1)
    End Function

    ' State the printer or report builder sets and reads as it works, which no file declared.
    Private _mostrarColumnaExtra As Object
    ''' <summary>
    ''' Every one of these fields is an Object that starts as Nothing. Code that reads one before it
    ''' is set gets Nothing, and numbers stored in them are boxed.
    ''' </summary>
    Private bCuatroDecimalesEnPrecios As Object
    Private ColumnasPorLinea As Object
    Private formatoAncho As Object
    Private iAltoImagen As Object
    Private iAnchoImagen As Object
    Private iCaracteresLinea1 As Object
    Private img_logo_height As Object
    Private img_logo_width As Object
    Private keyImage As Object

    ' More layout helpers under this printer's own names, handing on to the shared ticket layout.
    Private Function FormatearEtiquetaImporte(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object) As String
        Return FormatoTexto.Extremos(a0, a1, a2)
    End Function
    ''' <summary>
    ''' LineaTresColumnas, FormatearColumnasImpuesto and LineasImpuestoIncluidoF share
    ''' FormatoTexto.TresColumnas with the same four arguments, so each builds the same three-column
    ''' line.
    ''' </summary>
    Private Function LineaTresColumnas(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object) As String
        Return FormatoTexto.TresColumnas(a0, a1, a2, a3)
    End Function
    Private Function FormatearColumnasImpuesto(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object) As String
        Return FormatoTexto.TresColumnas(a0, a1, a2, a3)
    End Function
    Private Function LineasImpuestoIncluidoF(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object) As String
        Return FormatoTexto.TresColumnas(a0, a1, a2, a3)
    End Function
    Private Function Formatear_Cadena(ByVal a0 As Object, ByVal a1 As Object) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function

End Class
