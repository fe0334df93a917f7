Partial Class frmConsultasFacturaVF

    ' Functions the files call here that no file holds and whose work is not written yet: each
    ' gives back the empty value.
    Private Function cargarMediosPagoFactura(ByVal ParamArray valores() As Object) As Object
        ' The ParamArray of Object accepts any number of arguments of any type, including none,
        ' and none of them is read.
        Return Nothing
    End Function
    ''' <summary>
    ''' The result is typed Object, so a caller that converts it with CBool gets False and one that
    ''' converts it to a number gets 0.
    ''' </summary>
    Private Function CompararGrilla(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerDatosFacturasCabecera(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function RellenarGridCabeceraFacturas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function RellenarGridConceptosFacturas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function RellenarGridFacturasMF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function RellenarGridFacturasWS(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function RellenarGridTicketsCabeceraClasico(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function RellenarGridTicketTotales(ByVal ParamArray valores() As Object) As Object
        ' A caller that calls a member on the returned Nothing, or unboxes it into a structure,
        ' gets a NullReferenceException.
        Return Nothing
    End Function

End Class
