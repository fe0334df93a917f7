Partial Class AbonoFacturaVF_F

    ' Fields the files read and set here but that no file declares.
    Private SubtotalAbono As Object
    Private TotalAbono As Object
    Private TotalAbonoConExento As Object
    Private TotalAcuerdoNegativo As Object
    Private TotalAcuerdoPositivo As Object
    Private TotalExentoLineas As Object
    Private TotalNegativo As Object
    Private TotalPositivo As Object
    Private TotalPrecioLineas As Object
    Private TotalRestaNegativo As Object
    Private TotalRestaPositivo As Object

    ' Functions the files call here that no file holds: the layout ones hand on to FormatoTexto;
    ' the rest give back the empty value until their work is written.
    Private Function obtenerDesglose(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerDetalleLineas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerEmisor(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerIvaLineas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerIvaObservaciones(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerObservaciones(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    ' Members the other files reach here (by name, through Me or the class) that no file holds;
    ' handlers the files hand to AddressOf print nothing until their work is written.
    Friend Function obtenerImpuestos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

End Class
