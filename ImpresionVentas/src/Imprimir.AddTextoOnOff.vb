' Builds one print line from a text, padding it to a character width as centred or
' right-justified, adding an optional bold prefix and a closing suffix.
Imports ConexionBD
Imports Redimensionar
Imports Utilidades
Imports Configuracion
Imports Lookups
Partial Public Class Imprimir
#Region "Funciones"

#Region "Impresion TICKET y FACTURA"

    'Imprimir
#Region "Funciones Generales"

#Region "FuncionesTexto"

    ''' <summary>
    ''' Returns an empty string unless the text is longer than a configured length; the fallback
    ''' branch never adds the bold prefix, even when enNegrita is True.
    ''' </summary>
    Private Function AddTextoOnOff(texto As String, numcaracteres As Integer, Optional enNegrita As Boolean = False, Optional ByVal Alineado As HorizontalAlignment = HorizontalAlignment.Left) As String
        Dim textoCadena As String = ""
        If IsDBNull(texto) Then texto = ""

        ' An embedded marker overrides the caller's alignment and is removed so it is not printed.
        If texto.Contains(StringTable.GetString(34996)) Then
            Alineado = CType(NumericConstants.GetInteger(33316), HorizontalAlignment)
            texto = texto.Replace(StringTable.GetString(34996), "")
        End If

        If texto.Length > NumericConstants.GetInteger(33320) Then
            If CInt(Alineado) = NumericConstants.GetInteger(33324) Then
                textoCadena = IIf(enNegrita, StringTable.GetString(62058), "") & TextoCentro(texto, numcaracteres) & StringTable.GetString(27338)
            ElseIf CInt(Alineado) = NumericConstants.GetInteger(33328) Then
                ' This alignment prints the text unpadded, so numcaracteres is ignored.
                textoCadena = IIf(enNegrita, StringTable.GetString(62058), "") & texto & StringTable.GetString(27338)
            Else
                textoCadena = TextoDerecha(texto, numcaracteres) & StringTable.GetString(27338)
            End If
        End If


        Return textoCadena
    End Function

#End Region

#End Region

#End Region

#End Region

End Class
