Imports System.Data.Common
Imports System.Drawing.Printing

Partial Public Class ImprimirVF_R

#Region "FUNCIONES PRIVADAS"

    ''' <summary>
    ''' Formatear el texto según la justificación indicada y añadir un salto de línea
    ''' </summary>
    ''' <param name="descripcion">Texto que se quiere ajustar</param>
    ''' <param name="columnnas">Numero de columnas con cual se cuenta</param>
    ''' <param name="Justificacion">Señala que posición de espacio debe ocupar el texto</param>
    Private Function Formatear(ByVal descripcion As String, ByVal columnnas As Integer, ByVal borrarPuntos As Boolean,
                               Optional ByVal Justificacion As HorizontalAlignment = HorizontalAlignment.Left) As String
        Dim desc As String = ""
        ' Null becomes empty so Contains below can't fail.
        If IsDBNull(descripcion) OrElse descripcion Is Nothing Then descripcion = ""
        ' Chr(254) anywhere in the text forces centring and is removed first, so it isn't counted
        ' in the width.
        If descripcion.Contains(Chr(254)) Then
            Justificacion = HorizontalAlignment.Center
            descripcion = descripcion.Replace(Chr(254), "")
        End If
        ' Empty text, including text holding only the marker, returns an empty string with no line
        ' break.
        If descripcion.Length > 0 Then
            If Justificacion = HorizontalAlignment.Center Then
                desc = IIf(borrarPuntos, "", "") & Centrar(descripcion, columnnas) & Chr(10)
            ElseIf Justificacion = HorizontalAlignment.Left Then
                desc = IIf(borrarPuntos, "", "") & descripcion & Chr(10)
            Else
                ' Right and other alignments go to the two-argument overload.
                desc = Formatear(descripcion, columnnas) & Chr(10)
            End If
        End If
        Return desc
    End Function

#End Region

End Class
