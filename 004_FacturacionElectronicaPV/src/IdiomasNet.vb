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
        Dim traduccion As String = texto
        Dim lector As DataTableReader = con.ConsultaBD_DataTableReader("SELECT TRADUCCION1 FROM TEXTOS_TRADUCIDOS WHERE ESPAÑOL='" & Replace(texto, "'", "''") & "'")
        If lector IsNot Nothing AndAlso lector.Read() AndAlso Not IsDBNull(lector("TRADUCCION1")) AndAlso CStr(lector("TRADUCCION1")).Length > 0 Then
            traduccion = CStr(lector("TRADUCCION1"))
        End If
        If lector IsNot Nothing Then lector.Close()
        Return traduccion
    End Function
End Class
