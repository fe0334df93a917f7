' Names that the files of frmNuevaRemesa use and no file declares, outside the jobs' paths: declared with the
' empty value of their kind (Nothing) so that the class compiles; the jobs' own names are written in full
' beside the code that uses them.

Partial Class frmNuevaRemesa

    Private PASS As Object
    Private TABLA_BBDD_CONTABILIDAD_PAGOS As Object
    Private Function CargarBancos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CargarPagosFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Delete_Abonado(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function MostrarInforme(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerPagosFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function



End Class
