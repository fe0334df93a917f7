' Names that the files use and no file declares, left with the empty value of their kind (Nothing) so
' that the class compiles. None of them is filled, for the reason their readers give:
' - the payments' table (IdAbono, Serie, ImporteCobrado), the password asked to delete a credit note and
'   the payments' report are in no file, and the payments' grid columns the code reads are not the ones
'   its layout holds (7 names).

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
