Partial Module Principal

    ' Members the other files reach here (by name, through Me or the class) that no file holds;
    ' handlers the files hand to AddressOf print nothing until their work is written.
    Friend Function ComprSiEsCodBarras(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function ComprobarTipoPrinter(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function EsModoTactil(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function ExisteImpresoraPDF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function MostrarCodigoBarras(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function MostrarVeriFact(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function ObtenerDescripcionAdicional(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function ObtenerDescripcionVariante(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function ObtenerDetalleAdicional(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function ObtenerMostrarStampsTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function ObtenerTextoAdicionalProducto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function TienePromocionesActivadas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function WindowsVersionIgualWindows10(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function bImprimirEMail(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function ca7d55d54b0c6039bf4109fc8363dc30c(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function esrecepcion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function getImagenFacturar(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

End Module
