Partial Module FuncionesComunes

    ' Fields the files read and set here but that no file declares.
    Private NombreTablaParaCreacion As Object
    Private TABLE_NAME As Object

    ' Functions the files call here that no file holds: the layout ones hand on to FormatoTexto;
    ' the rest give back the empty value until their work is written.
    Private Function CalcularCadenaControl(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function sqlCreacionTablaVeriFactu(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    ' Members the other files reach here (by name, through Me or the class) that no file holds;
    ' handlers the files hand to AddressOf print nothing until their work is written.
    Friend IVA_VDI As Object

    ' Stand-in for the hidden default version text ObtenerVersion starts from: empty; nothing is decoded.
    Private Version As String = ""

End Module
