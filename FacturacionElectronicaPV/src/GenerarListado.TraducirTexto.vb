' Returns the stored replacement for a text from a database table, or the text itself; unknown
' texts are inserted as new rows.
Imports FV_LibreriaAyuda

Partial Public Class GenerarListado

    Function traducirTexto(ByVal bd As ConexionNet, ByVal origen As String) As String
        Dim destino As String = origen
        ' Quotes in origen become comillas_ODBC before being embedded in the query.
        Dim r As DataTableReader = bd.ConsultaBD_DataTableReader(
            l_textos &
            Replace(origen, comillas, comillas_ODBC) &
            comillas)
        If r.Read() Then
            ' A null or empty stored value keeps origen and registers nothing.
            If Not IsDBNull(r(l_nombre)) AndAlso r(l_nombre).ToString().Length > 0 Then
                destino = r(l_nombre).ToString()
            End If
        Else
            registrarTextoNuevo(bd, origen)
        End If
        r.Close()
        Return destino
    End Function

    Private Sub registrarTextoNuevo(ByVal bd As ConexionNet, ByVal texto As String)
        Dim nuevoId As Long = 1
        Dim r As DataTableReader = bd.ConsultaBD_DataTableReader(
            l_textos_ultimoId)
        If r.Read() Then
            ' A null last id gives 0 + 1 = 1, like no row; 41 gives 42.
            nuevoId = IIf(IsDBNull(r(l_id)), 0, r(l_id)) + 1
        End If
        r.Close()
        bd.GrabacionBD(
            l_textos_nuevoRegistro1 &
            nuevoId &
            l_textos_nuevoRegistro2 &
            Replace(texto, comillas, comillas_ODBC) &
            l_textos_nuevoRegistro3
        )
    End Sub

End Class
