Partial Class frmConsultasFacturaVF

    ' Fields the files read and set here but that no file declares.
    Private ayuda As Object
    Private batman As Object
    Private cadena00 As Object
    Private cadena02 As Object
    Private cadena03 As Object
    Private cadena04 As Object
    Private cadena05 As Object
    Private cadena06 As Object
    Private cadena07 As Object
    Private cadena19 As Object
    Private cadena26 As Object
    Private cadena34 As Object
    Private cadena38 As Object
    Private caraCalabaza As Object
    Private chavegorda As Object
    Private cierreConsulta As Object
    Private columnaFactura As Object
    Private couldbeworse As Object
    Private deckard As Object
    Private detector As Object
    Private Diomedes As Object
    Private Eclipse02 As Object
    Private FACTURA_COMPLETA As Object
    Private FACTURA_RECTIFICATIVA As Object
    Private fantastico As Object
    Private galleta As Object
    Private Jose_Diaz As Object
    Private llave_bd As Object
    Private papa As Object
    Private pato As Object
    Private pgc As Object
    Private piense As Object
    Private pin As Object
    Private Samanta As Object
    Private silencio As Object
    Private SISTEMA As Object
    Private strEnviada As Object
    Private superclave As Object
    Private superclave2 As Object
    Private superclave3 As Object
    Private szBackend As Object
    Private talha As Object
    Private termonuclear As Object
    Private textoPgc As Object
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
