''' <summary>
''' Puts a screen's texts in the program's language through TEXTOS_TRADUCIDOS (ESPAÑOL holds the
''' screen's text, TRADUCCION1 its translation; the languages screen keeps them). A text with no
''' translation stays as it is.
''' </summary>
Friend Module Idiomas
    Friend Sub TraducirFormulario(ByVal bd As ConexionBD.ConexionBD, ByVal control As Control)
        control.Text = TraducirTexto(bd, control.Text)
        For Each hijo As Control In control.Controls
            TraducirFormulario(bd, hijo)
        Next
    End Sub

    Friend Function TraducirTexto(ByVal bd As ConexionBD.ConexionBD, ByVal texto As String) As String
        If String.IsNullOrEmpty(texto) Then Return texto
        Using cmd As New OleDb.OleDbCommand("SELECT TRADUCCION1 FROM TEXTOS_TRADUCIDOS WHERE ESPAÑOL = ?", bd.conexion)
            cmd.Parameters.AddWithValue("ESPAÑOL", texto)
            Dim traduccion As Object = cmd.ExecuteScalar()
            If traduccion Is Nothing OrElse IsDBNull(traduccion) OrElse CStr(traduccion).Length = 0 Then Return texto
            Return CStr(traduccion)
        End Using
    End Function
End Module
