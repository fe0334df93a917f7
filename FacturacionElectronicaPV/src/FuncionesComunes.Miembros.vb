Partial Module FuncionesComunes

    ' The table type the schema lookup of crearTablaVeriFactu asks for, and the schema column that
    ' holds the table names (the values the other table checks of this part pass).
    Private Const NombreTablaParaCreacion As String = "TABLE"
    Private Const TABLE_NAME As String = "TABLE_NAME"

End Module
