' Names that the files of frmPrincipalSolver use and no file declares, outside the jobs' paths: declared with the
' empty value of their kind (Nothing) so that the class compiles; the jobs' own names are written in full
' beside the code that uses them.

Partial Class frmPrincipalSolver

    Private TipoCiudad As Object
    Private Function ClienteIncompletoTicketbai(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ClienteIncompletoVeriFactu(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function DatosIncompletosTicketbai(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function DatosIncompletosVeriFactu(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function



End Class
