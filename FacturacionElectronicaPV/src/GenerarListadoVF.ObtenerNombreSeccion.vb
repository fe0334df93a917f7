' Looks up the description of a section, or of an article when the item type is "A", by numeric
' code, returning an empty string when no row matches or the description is null.
Partial Public Class GenerarListadoVF

    ''' <summary>
    ''' Must be assigned before obtenerNombreSeccion is called, since the lookup queries through it.
    ''' </summary>
    Private conex As ConexionNet

    Public Function obtenerNombreSeccion(ByVal cod As Long, ByVal tipoItem As String)
        Dim retorno As String = ""
        Dim sql As String = "Select * FROM SECCIONES WHERE COD_SECCION=" & cod
        ' Any other type value, including an empty one, queries sections.
        If tipoItem = "A" Then
            sql = "Select * FROM ARTICULO WHERE COD_ARTICULO=" & cod
        End If
        Dim dtr As DataTableReader = conex.ConsultaBD_DataTableReader(sql)

        ' Only the first matching row is used.
        If dtr.Read Then
            retorno = IIf(IsDBNull(dtr("descripcion")), "", dtr("descripcion"))
        End If
        dtr.Close()
        Return retorno
    End Function


End Class
