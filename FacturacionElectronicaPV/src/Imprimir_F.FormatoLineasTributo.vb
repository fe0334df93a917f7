' Formats text into fixed-width lines, each ended by C_SALTO, and reads two values from the
' database. DividirTextoEnLineas cuts long text into chunks, and FormatearLinea aligns or pads a
' single value to the line width, optionally prefixed with C_CLEAR_FONT. The two query helpers
' share the conexionBD field, which must be set before either is called.
Imports System.Drawing.Printing
Imports ThoughtWorks.QRCode.Codec
Imports FirmaXadesNet
Imports FirmaXadesNet.Crypto
Imports FirmaXadesNet.Signature.Parameters
Imports System.Security.Cryptography.Xml
Imports System.Web

Partial Public Class Imprimir_F
    Dim conexionBD As ConexionNet

    ''' <summary>
    ''' Returns "" for empty text; otherwise each chunk of at most p_CaracterMax characters gets
    ''' C_SALTO. With 25 characters and a maximum of 10, the chunks are 10, 10 and 5.
    ''' </summary>
    Private Function DividirTextoEnLineas(p_CaracterMax As Integer, p_Texto As String) As String
        Dim RETORNO = ""
        Dim NumEnte As Integer = 1
        If p_Texto.Length > 0 Then
            ' Only one leading line feed is dropped, so the first line does not start blank.
            If Asc(p_Texto.Chars(0)) = 10 Then
                p_Texto = p_Texto.Substring(1)
            End If
            If p_Texto.Length > p_CaracterMax Then
                RETORNO += Mid(p_Texto, NumEnte, p_CaracterMax) + C_SALTO
                ' NumEnte is a 1-based position for Mid, so it is converted back to 0-based for
                ' Substring.
                NumEnte = p_CaracterMax + 1
                Do While NumEnte <= p_Texto.Length
                    If p_Texto.Substring(NumEnte - 1).Length > p_CaracterMax Then
                        RETORNO += Mid(p_Texto, NumEnte, p_CaracterMax) + C_SALTO
                        NumEnte += p_CaracterMax
                    Else
                        RETORNO += p_Texto.Substring(NumEnte - 1) + C_SALTO
                        NumEnte = p_Texto.Length + 1
                    End If
                Loop
            Else
                RETORNO += p_Texto + C_SALTO
            End If
        End If
        Return RETORNO
    End Function

    ''' <summary>
    ''' Returns "" when no row matches or the description is null; the reader is closed in both
    ''' cases.
    ''' </summary>
    Private Function ObtenerDescripcionTributo() As String
        Dim RETORNO As String = ""
        Dim Consulta As String = "SELECT DescripcionTipoTributo FROM dbo.TiposTributo WHERE Codigo='22'"
        Dim DR = conexionBD.ConsultaBD_DataTableReader(Consulta)
        If DR.Read Then
            If Not IsDBNull(DR.Item(CD_TIPOTRIBUTO_DESCRIPCION)) Then
                RETORNO = CStr(DR.Item(CD_TIPOTRIBUTO_DESCRIPCION))
            End If
        End If
        DR.Close()
        Return RETORNO
    End Function


    Private Function FormatearLinea(p_Dato As String, p_CaracterMax As Integer, p_Tot As Boolean, Optional p_Alineado As HorizontalAlignment = HorizontalAlignment.Left) As String
        Dim RETORNO As String = ""
        If IsDBNull(p_Dato) Then
            p_Dato = ""
        End If
        ' The "<C>" marker overrides the requested alignment and is removed from the text.
        If p_Dato.Contains("<C>") Then
            p_Alineado = HorizontalAlignment.Center
            p_Dato = p_Dato.Replace("<C>", "")
        End If
        ' Empty data yields "", with no line break at all.
        If p_Dato.Length > 0 Then
            If p_Alineado = HorizontalAlignment.Center Then
                RETORNO = IIf(p_Tot, C_CLEAR_FONT, "") & rellenarString(p_Dato, p_CaracterMax) & C_SALTO
            ElseIf p_Alineado = HorizontalAlignment.Left Then
                RETORNO = IIf(p_Tot, C_CLEAR_FONT, "") & p_Dato & C_SALTO
            Else
                RETORNO = rellenarStringDerecha(p_Dato, p_CaracterMax) + C_SALTO
            End If
        End If

        Return RETORNO
    End Function

    ''' <summary>
    ''' Only the first row of App_Full is read; a missing row, null, or any value other than "Si" or
    ''' "Yes" gives False.
    ''' </summary>
    Private Function EsClienteBelleza() As Boolean
        Dim RETORNO = False
        Dim Consulta As String = "select ClienteBelleza from App_Full"
        Dim DR = conexionBD.ConsultaBD_DataTableReader(Consulta)
        If DR.Read Then
            If Not IsDBNull(DR.Item("ClienteBelleza")) Then
                If DR.Item("ClienteBelleza") = "Si" Or DR.Item("ClienteBelleza") = "Yes" Then
                    RETORNO = True
                End If
            End If
        End If
        DR.Close()
        Return RETORNO
    End Function

End Class
