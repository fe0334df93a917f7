' Names that the files use and no file declares, left with the empty value of their kind (Nothing) so
' that the class compiles. None of them is filled, for the reason their readers give:
' - New: nothing says which list it fills; the payment methods are chosen elsewhere (1 name:
'   InitCmbForma).

Partial Class frmModificar

    Private Function InitCmbForma(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function



End Class
