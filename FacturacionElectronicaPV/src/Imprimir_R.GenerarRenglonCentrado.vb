' Formats one line of text for printing by centering, left-aligning or right-aligning it within a
' given width, then ending it with a carriage return.
Partial Public Class Imprimir_R

    Private Function GenerarRenglonCentrado(ByVal prRenglon As String, ByVal prBase As Integer, ByVal prFormatoRalentizador As Boolean, Optional prHorizontalAlignmentOrig As HorizontalAlignment = HorizontalAlignment.Left) As String
        Dim renglon As String = ""

        If IsDBNull(prRenglon) Then
            prRenglon = ""
        End If

        ' A marker character anywhere in the line forces centering and is removed before the width
        ' is measured.
        If prRenglon.Contains(ChrW(61695)) Then
            prHorizontalAlignmentOrig = HorizontalAlignment.Center
            prRenglon = prRenglon.Replace(ChrW(61695), "")
        End If

        ' Empty input returns an empty string with no carriage return, so blank lines add nothing.
        If prRenglon.Length > 0 Then
            If prHorizontalAlignmentOrig = HorizontalAlignment.Center Then
                renglon = IIf(prFormatoRalentizador, "", "") & CentrarTexto(prRenglon, prBase) & Chr(13)
            ElseIf prHorizontalAlignmentOrig = HorizontalAlignment.Left Then
                renglon = IIf(prFormatoRalentizador, "", "") & prRenglon & Chr(13)
            Else
                ' Every alignment other than Center or Left ends up here.
                renglon = AlinearTextoDerecha(prRenglon, prBase) & Chr(13)
            End If
        End If

        Return renglon

    End Function

End Class
