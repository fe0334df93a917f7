Partial Public Class GenerarListado

#Region "Atributos"

    Private conexionDatos As ConexionNet
#End Region

#Region "Métodos públicos"

    ''' <summary>
    ''' Obtiene nombre de la seccion de producto o servicio
    ''' </summary>
    ''' <returns>Nombre de la seccion</returns>
    ''' <param name="cod">Codigo de la seccion</param>
    ''' <param name="tipoItem">Codigo de tipo de item</param>
    Public Function obtenerNombreSeccion(cod As Long, tipoItem As String)
        Dim cadena = ""
        Dim sql As String = "select nombreseccion from secondprod where codseccion =" & cod
        ' Only the exact text "SERVICIO" selects the service table; any other value, including
        ' lower case, queries the product table.
        If tipoItem = "SERVICIO" Then
            sql = "select nombreseccion from seccionserv where codseccion =" & cod
        End If
        Dim dr As DataTableReader
        dr = conexionDatos.ConsultaBD_DataTableReader(sql)
        ' Only the first row is read; an unknown code leaves the result empty.
        If dr.Read Then
            ' A NULL name also returns empty text.
            cadena = IIf(IsDBNull(dr("nombreseccion")), "", dr("nombreseccion"))
        End If
        dr.Close()
        Return cadena
    End Function

#End Region

End Class
