Partial Class frmConsultaFacturas

    ' Functions the files call here that no file holds and whose work is not written yet: each
    ' gives back the empty value.
    Private Function bajarColores(ByVal ParamArray valores() As Object) As Object
        ' lanzarPrincipal calls this with no arguments and ignores the result, so the form's
        ' colours come only from the ColorearNet step that follows it.
        Return Nothing
    End Function
    ''' <summary>
    ''' A ParamArray of Object lets a call with any number and type of arguments bind to these
    ''' functions; the arguments are never read.
    ''' </summary>
    Private Function CargaClientes(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CargaClientesFE(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cargaGridAFacturar(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CargarSeries(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CargarTicketsNoEnviados(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function MuestraFacturasAEnviar(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function MuestraFacturasPendientes_R(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function MuestraFacturasPendientesTPV_R(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function MuestraTicketsPendientes_R(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function recargaNumFacturas(ByVal ParamArray valores() As Object) As Object
        ' Under Visual Basic conversion, a caller that takes this result as a number gets 0, since
        ' CInt(Nothing) is 0.
        Return Nothing
    End Function

End Class
