Partial Module FuncionesComunes

    ' The table type the schema lookup of crearTablaVeriFactu asks for, and the schema column that
    ' holds the table names (the values the other table checks of this part pass).
    Private Const NombreTablaParaCreacion As String = "TABLE"
    Private Const TABLE_NAME As String = "TABLE_NAME"

    ' Functions the files call here that no file holds: the layout ones hand on to FormatoTexto;
    ' the rest give back the empty value until their work is written.

    ' Members the other files reach here (by name, through Me or the class) that no file holds;
    ' handlers the files hand to AddressOf print nothing until their work is written.

    ' Stand-in for the hidden default version text ObtenerVersion starts from: empty; nothing is decoded.

End Module
