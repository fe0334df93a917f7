Namespace Licensing
''' <summary>Matrices de la longitud pedida, con que los archivos de licencia arman sus textos.</summary>
Friend Class StringArrayFactory
    Friend Shared Function Create(ByVal longitud As Integer) As String()
        Return New String(longitud - 1) {}
    End Function
End Class

Friend Class ObjectArrayFactory
    Friend Shared Function Create(ByVal longitud As Integer) As Object()
        Return New Object(longitud - 1) {}
    End Function
End Class

Friend Class CharArrayFactory
    Friend Shared Function Create(ByVal longitud As Integer) As Char()
        Return New Char(longitud - 1) {}
    End Function
End Class

''' <summary>Valor sin dato (título por defecto de los mensajes).</summary>
Friend Class ObjectValue
    Friend Shared ReadOnly Value As Object = Nothing
End Class

''' <summary>
''' Cómo se guardan los datos de licencia en la base de datos: cada carácter del texto combinado con
''' el de la clave (la tabla o privilegio) que le toca, en cuatro cifras hexadecimales;
''' ParseDelimitedText hace el camino inverso.
''' </summary>
Friend Module TextoLicencia
    Friend Function ParseEncodedText(ByVal texto As String, ByVal clave As String) As String
        Dim resultado As New System.Text.StringBuilder()
        For i As Integer = 0 To Len(texto) - 1
            resultado.Append((AscW(texto(i)) Xor CaracterClave(clave, i)).ToString("X4"))
        Next
        Return resultado.ToString()
    End Function

    Friend Function ParseDelimitedText(ByVal texto As String, ByVal clave As String) As String
        Dim resultado As New System.Text.StringBuilder()
        For i As Integer = 0 To Len(texto) \ 4 - 1
            Dim codigo As Integer
            If Not Integer.TryParse(texto.Substring(i * 4, 4), Globalization.NumberStyles.HexNumber, Nothing, codigo) Then Exit For
            resultado.Append(ChrW(codigo Xor CaracterClave(clave, i)))
        Next
        Return resultado.ToString()
    End Function

    ''' <summary>La marca de licencia que se guarda para ese valor y esa clave.</summary>
    Friend Function BuildLicenseToken(ByVal valor As String, ByVal clave As String) As String
        Return ParseEncodedText(valor, clave)
    End Function

    Private Function CaracterClave(ByVal clave As String, ByVal posicion As Integer) As Integer
        If String.IsNullOrEmpty(clave) Then Return 0
        Return AscW(clave(posicion Mod clave.Length))
    End Function
End Module
End Namespace
