' Names that the files of frmCobroFactura use and no file declares, outside the jobs' paths: declared with the
' empty value of their kind (Nothing) so that the class compiles; the jobs' own names are written in full
' beside the code that uses them.

Partial Class frmCobroFactura

    Private _colorVale As Object
    Private estructCliente As Object
    Private NombreClienteCodigo As Object
    Private ClienteSeleccionado As Object
    Private FNula As Object
    Private vendedorEMail As Object
    Private empEmpresa As Object
    Private clienteEMail As Object
    Private IrA As Object
    Private FechaNula As Object
    Private WhereMasUno As Object
    Private obsVentaDet As Object
    Private NumNulo As Object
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
    Private Function obtenerFechaVenta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerNumValeDescuento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function



End Class
