''' <summary>
''' Translates a form's texts into the program's language through the TEXTOS_TRADUCIDOS table
''' (ESPAÑOL holds the designer text, TRADUCCION1 its translation), as GenerarListadoVF.traducirTexto
''' does for report texts. A text with no translation keeps its designer text.
''' </summary>
Public Class IdiomasNet

    Public Sub TraducirFormulario(ByVal con As ConexionNet, ByVal formulario As Control)
        formulario.Text = TraducirTexto(con, formulario.Text)
        For Each c As Control In formulario.Controls
            TraducirFormulario(con, c)
        Next
    End Sub

    Public Shared Function TraducirTexto(ByVal con As ConexionNet, ByVal texto As String) As String
        If con Is Nothing OrElse String.IsNullOrEmpty(texto) Then Return texto
        Using comando As New OleDb.OleDbCommand("SELECT TRADUCCION1 FROM TEXTOS_TRADUCIDOS WHERE ESPAÑOL = ?", con._conexion)
            comando.Parameters.AddWithValue("@texto", texto)
            Dim traduccion As Object = comando.ExecuteScalar()
            If traduccion Is Nothing OrElse IsDBNull(traduccion) OrElse CStr(traduccion).Length = 0 Then Return texto
            Return CStr(traduccion)
        End Using
    End Function
End Class
