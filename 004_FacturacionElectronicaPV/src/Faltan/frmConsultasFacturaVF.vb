Partial Class frmConsultasFacturaVF

    ' Fields the files read and set here but that no file declares.
    Private ayuda As Object
    Private batman As Object
    Private chavegorda As Object
    Private couldbeworse As Object
    Private Diomedes As Object
    Private galleta As Object
    Private llave_bd As Object
    Private papa As Object
    Private piense As Object
    Private pin As Object
    Private ticket As Object
    Private venganza As Object
    Private ZelGordaMala As Object

    Private Function AlingCenterHeader(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cargarMediosPagoFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CompararGrilla(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerDatosFacturasCabecera(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerDatosTicketCabecera(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function RellenarGridCabeceraFacturas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function RellenarGridConceptosFacturas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function RellenarGridConceptosTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function RellenarGridFacturas(ByVal ParamArray valores() As Object) As Object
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
        Return Nothing
    End Function
    Private Function RestaNotasCredito(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

End Class
