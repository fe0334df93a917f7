' Names that the files of frmRecogida use and no file declares, outside the jobs' paths: declared with the
' empty value of their kind (Nothing) so that the class compiles; the jobs' own names are written in full
' beside the code that uses them.

Partial Class frmRecogida

    Private EmpleadoSupervisor As Object
    Private COL_0321 As Object
    Private COL_0324 As Object
    Private COL_0325 As Object
    Private COL_0326 As Object
    Private COL_0801 As Object
    Private COL_0327 As Object
    Private COL_0317 As Object
    Private COL_0328 As Object
    Private COL_0329 As Object
    Private COL_0330 As Object
    Private COL_0331 As Object
    Private COL_0160 As Object
    Private COL_BASE_IMP As Object
    Private COL_IMP_BASEIMP As Object
    Private COL_TOTAL_IMP As Object
    Private COL_0332 As Object
    Private MSG0321 As Object
    Private MSG0322 As Object
    Private MSG0333 As Object
    Private MSG0334 As Object
    Private MSG0124 As Object
    Private TITULO0122 As Object
    Private MSG0246 As Object
    Private COL_0323 As Object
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
