' Names that the files of frmRecogida use and no file declares, outside the jobs' paths: declared with the
' empty value of their kind (Nothing) so that the class compiles; the jobs' own names are written in full
' beside the code that uses them.

Partial Class frmRecogida

    Private EmpleadoSupervisor As Object
    Private Function DeshacerEstadosFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EditorClick(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ExisteClienteEnFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FacturaHistoricoventa(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function InBorrarFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function IRPFTotal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LimpiaDatosPantalla(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function MuestraLineasPago(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function MuestraTotales(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ProcesaBorradoVenta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function RecargoEquivalenciaTotal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function



End Class
