' Names that the files of frmJuntarAlbaranes use and no file declares, outside the jobs' paths: declared with the
' empty value of their kind (Nothing) so that the class compiles; the jobs' own names are written in full
' beside the code that uses them.

Partial Class frmJuntarAlbaranes

    Private Function cambiaResolucion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function



End Class
