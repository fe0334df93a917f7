Partial Class Imprimir_T

    ' The connection the files use under these names: the one the constructor keeps as conexionBD.
    Private ReadOnly Property oBD As ConexionNet
        Get
            Return conexionBD
        End Get
    End Property

    ' The layout helpers this printer names in its own words: each hands on to the shared
    ' ticket layout (FormatoTexto).
    Private Function AjustarDerecha(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AlinearDerecha(a0, a1)
    End Function
    Private Function AjustarTexto(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function AjustarTextoAncho(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function AlinearDerecha(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AlinearDerecha(a0, a1)
    End Function
    Private Function AlinearTexto(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function centrarEnCaracteres(Optional ByVal a0 = Nothing, Optional ByVal a1 = Nothing, Optional ByVal a2 = Nothing, Optional ByVal a3 = Nothing) As String
        Return FormatoTexto.Centrar(a0, a1)
    End Function
    Private Function centraTexto(Optional ByVal a0 = Nothing, Optional ByVal a1 = Nothing, Optional ByVal a2 = Nothing, Optional ByVal a3 = Nothing) As String
        Return FormatoTexto.Centrar(a0, a1)
    End Function
    Private Function EliminarAcentos(ByVal a0) As String
        Return FormatoTexto.QuitarAcentos(a0)
    End Function
    Private Function func_AjustarTexto(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function func_FormatoLinea(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function func_LineaSeparadora(ByVal a0) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function
    Private Function LineaSeparadora(ByVal a0) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function
    Private Function zAlinearTexto(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function

    ' More layout helpers under this printer's own names, handing on to the shared ticket layout.
    Private Function CortarTexto(ByVal a0 As Object, ByVal a1 As Object) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function completaEspacios(ByVal a0 As Object) As String
        Return Space(CInt(Val(a0)))
    End Function
    Private Function justificarTexto(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object) As String
        Return FormatoTexto.Extremos(a0, a1, a2)
    End Function
    Private Function line80(ByVal a0 As Object) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function
    Private Function normalizarString(ByVal a0 As Object) As String
        Return FormatoTexto.QuitarAcentos(a0)
    End Function

    ' One more layout helper, handing on to the shared ticket layout: a text fitted to a width.
    Private Function AlinearIzquierdaAncho(ByVal a0 As Object, ByVal a1 As Object) As String
        Return FormatoTexto.AlinearIzquierda(a0, a1)
    End Function

    ' State the printer or report builder sets and reads as it works, which no file declared.
    Private AltoLogo As Object
    Private AnchoLogo As Object
    Private CantCaracterxLinea As Object
    Private ClsP_LimpiaRepLegacy_LencezuelasActivas As Object
    Private ColumnasAnchas As Object
    Private Img_LogoAVerFin As Object
    Private Img_LogoAVerIni As Object
    Private MostrarColumnaExtra As Object
    Private numMaxCaracPrinter As Object
    Private Selecto As Object

End Class
