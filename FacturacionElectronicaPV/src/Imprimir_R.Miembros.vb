Partial Class Imprimir_R

    ' The line break and the printer control characters the ticket text is built with (the name
    ' gives each code: ESC t selects the code page, ESC M the font).
    Private Const CHR_10 As String = Chr(10)
    Private Const CHR_2 As String = Chr(2)
    Private Const CHR_27_116 As String = Chr(27) & Chr(116)
    Private Const CHR_27_77 As String = Chr(27) & Chr(77)
    Private Const ENTER As String = vbCrLf
    Private Const new_line As String = vbCrLf

    ' The connection the files use under these names: the one the constructor keeps as bd.
    Private ReadOnly Property accesoBD As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property ConexionBDLocal As ConexionNet
        Get
            Return bd
        End Get
    End Property

    ' The layout helpers this printer names in its own words: each hands on to the shared
    ' ticket layout (FormatoTexto).
    Private Function AjustarDetalle(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function AjustarLinea(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function AjustarTexto(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function AjustarTextoAncho(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function AjustaTextoAncho(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function AlinearDerecha(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AlinearDerecha(a0, a1)
    End Function
    Private Function AlinearTextoDerecha(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AlinearDerecha(a0, a1)
    End Function
    Private Function CentrarTexto(Optional ByVal a0 = Nothing, Optional ByVal a1 = Nothing, Optional ByVal a2 = Nothing, Optional ByVal a3 = Nothing) As String
        Return FormatoTexto.Centrar(a0, a1)
    End Function
    Private Function FormatearTextoHtml(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function LimpiaTexto(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function Linea_Separacion(ByVal a0) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function
    Private Function LineaGuiones(ByVal a0) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function
    Private Function LineaPorCaracteresGuiones(ByVal a0) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function
    Private Function LineaSeparadora(ByVal a0) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function
    Private Function TextoPOS(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function Tx_CentrarTexto(Optional ByVal a0 = Nothing, Optional ByVal a1 = Nothing, Optional ByVal a2 = Nothing, Optional ByVal a3 = Nothing) As String
        Return FormatoTexto.Centrar(a0, a1)
    End Function
    Private Function Tx_LineaSeparadora(ByVal a0) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function

    ' More layout helpers under this printer's own names, handing on to the shared ticket layout.
    Private Function AlinearTexto(ByVal a0 As Object, Optional ByVal a1 As Object = 0, Optional ByVal a2 As Object = False, Optional ByVal a3 As HorizontalAlignment = HorizontalAlignment.Left) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function DividirEnLineas(ByVal a0 As Object, ByVal a1 As Object) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function JustificarTexto(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object) As String
        Return FormatoTexto.Extremos(a0, a1, a2)
    End Function
    Private Function justificado(ByVal a0 As Object, ByVal a1 As Object) As String
        Return FormatoTexto.AlinearIzquierda(a0, a1)
    End Function

    ''' <summary>A printer escape sequence: ESC followed by the given code.</summary>
    Private Function ESC(ByVal codigo As Integer) As String
        Return Chr(27) & Chr(codigo)
    End Function

    ' State the printer or report builder sets and reads as it works, which no file declared.
    Private AltoLogo As Object
    Private anchoLogo As Object
    Private bnd_alineacionDerecha As Object
    Private columnasAnchas As Object
    Private font_Family As String
    Private IdentificadorTerminal As String
    Private In32 As Object
    Private lMaxCaracteres As Object
    Private ls_cn_RV As String
    Private MAX_CARACT_X_LINEA As Object
    Private PrimeraLineaTicket As Object
    Private SaltoLinea As Object
    Private showPrice As Object
    Private vm_font_address_size As Object
    Private vm_font_size As Object
    Private vm_Verificar_2DO_Print_DatosCliente As Object

End Class
