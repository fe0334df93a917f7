' Names that the files use and no file declares, left with the empty value of their kind (Nothing) so
' that the class compiles. None of them is filled, for the reason their readers give:
' - cmdAceptarPago2_Click: the collection's further steps (vouchers, card and mixed marks, the seller's
'   mail, the credit ticket, the payment's observations, TicketBAI and VERI*FACTU sends of a repair) work
'   on tables, fields and services that no file names, and nothing in the build opens the collection
'   screen (15 names).

Partial Class frmCobroFactura

    Private vendedorEMail As Object
    Private obsVentaDet As Object
    Private Function Enviar_Factura_AVendedor(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EnviarTicketBai(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EnviarVeriFactu(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ExisteValeActivo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GenerarVenta_Para_Vale(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GrabarCabecera_ValeAMano(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GrabarObsPagoCliente(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function guardoVale(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirTicketAbono(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function MarcarPagoMixtoEf(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function MarcarPagoTarjeta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function MostrarEnTextBox(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerNumValeDescuento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function



End Class
