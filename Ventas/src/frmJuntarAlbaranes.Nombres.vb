' Names that the files use and no file declares, left with the empty value of their kind (Nothing) so
' that the class compiles. None of them is filled, for the reason their readers give:
' - GestionInicio: the resize it stands for is the Redimensionar call on the next line (1 name:
'   cambiaResolucion).

Partial Class frmJuntarAlbaranes

    Private Function cambiaResolucion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function



End Class
