' Builds fixed-width text rows by padding and cutting strings with spaces, so that columns line up
' in a monospaced layout. CentrarTexto and centrartextov2 join a start field, a body, an optional
' end field and a right-side padding into a row of p_TamanioMaximo characters. A body that is too
' long is either wrapped through CortarTexto or truncated. The two functions differ in minimum
' field widths, wrap threshold and continuation indent, and centrartextov2 reads
' TamanioFuentePosicion to choose its padding width. AlinearImporte and RellenarTexto right-align
' single values.
#Region "Imports"

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Imports ComprobacionQR
Imports System.Security.Cryptography
Imports System.Web

#End Region

Partial Public Class Imprimir_F

  ''' <summary>
  ''' Only centrartextov2 reads this field: a value of 0 narrows its right padding from 12 to 10
  ''' characters.
  ''' </summary>
  Private TamanioFuentePosicion As Integer

  Private Function CentrarTexto(p_Seleccion As Boolean, p_TamanioMaximo As Integer, p_StringInicio As String, p_texto As String, p_StringFin As String, p_PaddingIzquierdo As String, p_TextoCortar As Boolean) As String
    CentrarTexto = ""

    ' Fields are widened to a minimum size: padding to 7 (right-aligned) and start to 2
    ' (left-aligned). Longer values stay whole and take width away from the body.
    While Len(p_PaddingIzquierdo) < 7
      p_PaddingIzquierdo = " " & p_PaddingIzquierdo
    End While

    While Len(p_StringInicio) < 2
      p_StringInicio = p_StringInicio & " "
    End While

    ' When p_TextoCortar is off, the end field is dropped. Otherwise it is right-aligned in 6
    ' characters and followed by one space, 7 in all.
    If Not p_TextoCortar Then
      p_StringFin = ""
    Else
      While Len(p_StringFin) < 6
        p_StringFin = " " & p_StringFin
      End While

      p_StringFin = p_StringFin & " "
    End If


    ' Example: max 40, padding 7, start "2 " and end "  1,00 " give 40-(7+2+7+1)=23. "Pan" then
    ' gets 20 trailing spaces and the row is exactly 40 characters.
    Dim lngCentrarTexto As Integer = p_TamanioMaximo - (Len(p_PaddingIzquierdo) + Len(p_StringInicio) + Len(p_StringFin) + 1)

    ' A body exactly as long as the width counts as too long here, while centrartextov2 uses a
    ' strict greater-than.
    If Len(p_texto) >= lngCentrarTexto Then
      If p_Seleccion = True Then
        Dim _TamanioMaximoEncambio As Integer
        _TamanioMaximoEncambio = p_TamanioMaximo - Len(p_StringInicio)

        Dim _LineasCortarArray() As String
        Dim linea As String
        ' CortarTexto receives the row width minus the start field, and its result is split on
        ' vbCrLf into one piece per output line.
        _LineasCortarArray = CortarTexto(_TamanioMaximoEncambio, p_texto).Split(New String() {vbCrLf}, StringSplitOptions.None)

        For i As Integer = 0 To _LineasCortarArray.Length - 1
          linea = _LineasCortarArray(i).Replace(vbCrLf, "")
          ' If the first piece is the only one, a blank padded line follows so that the end field
          ' and padding still get printed.
          If i = 0 Then
            CentrarTexto = CentrarTexto & p_StringInicio & linea & vbCrLf
            If i = _LineasCortarArray.Length - 1 Then
              linea = ""
              While linea.Length < lngCentrarTexto
                linea = linea & " "
              End While

              CentrarTexto = CentrarTexto & " " & linea & p_StringFin & p_PaddingIzquierdo
            End If
          Else
            ' A piece wider than the body is put on its own line, indented 26 spaces. End and
            ' padding follow on a blank line only after the last piece.
            If linea.Length > lngCentrarTexto Then
              CentrarTexto = CentrarTexto & Space(26) & linea & vbCrLf
              If i = _LineasCortarArray.Length - 1 Then
                linea = ""
                While linea.Length < lngCentrarTexto
                  linea = linea & " "
                End While

                CentrarTexto = CentrarTexto & " " & linea & p_StringFin & p_PaddingIzquierdo
              End If
            Else
              While linea.Length < lngCentrarTexto
                linea = linea & " "
              End While

              CentrarTexto = CentrarTexto & " " & linea & p_StringFin & p_PaddingIzquierdo

            End If
          End If
        Next

      Else
        ' Keeps width-1 characters plus a space, so the body still fills the width.
        p_texto = Mid(p_texto, 1, lngCentrarTexto - 1) & " "
        CentrarTexto = p_StringInicio & p_texto & p_StringFin & " " & p_PaddingIzquierdo
      End If
    Else
      While Len(p_texto) < lngCentrarTexto
        p_texto = p_texto & " "
      End While
      CentrarTexto = p_StringInicio & p_texto & p_StringFin & " " & p_PaddingIzquierdo
    End If
  End Function

  ''' <summary>
  ''' Start is at least 3, end is right-aligned in 9 with no trailing space, there is no separator
  ''' space, and continuation lines are indented 16.
  ''' </summary>
  Private Function centrartextov2(p_Seleccion As Boolean, p_TamanioMaximo As Integer, p_StringInicio As String, p_texto As String, p_StringFin As String, p_PaddingIzquierdo As String, p_TextoCortar As Boolean) As String
    centrartextov2 = ""

    Dim separador As Integer
    separador = 12


    If TamanioFuentePosicion = 0 Then
      separador = 10
    End If
    While Len(p_PaddingIzquierdo) < separador
      p_PaddingIzquierdo = " " & p_PaddingIzquierdo
    End While

    While Len(p_StringInicio) < 3
      p_StringInicio = p_StringInicio & " "
    End While

    If Not p_TextoCortar Then
      p_StringFin = ""
    Else
      While Len(p_StringFin) < 9
        p_StringFin = " " & p_StringFin
      End While
    End If

    Dim lngCentrarTexto As Integer
    ' Example: max 48 with padding 12, start 3 and end 9 leaves 24 body characters.
    lngCentrarTexto = p_TamanioMaximo - (Len(p_PaddingIzquierdo) + Len(p_StringInicio) + Len(p_StringFin))

    If Len(p_texto) > lngCentrarTexto Then
      If p_Seleccion = True Then

        Dim _TamanioMaximoEncambio As Integer
        _TamanioMaximoEncambio = p_TamanioMaximo - Len(p_StringInicio)

        Dim _LineasCortarArray() As String
        Dim linea As String
        _LineasCortarArray = CortarTexto(_TamanioMaximoEncambio, p_texto).Split(New String() {vbCrLf}, StringSplitOptions.None)

        For i As Integer = 0 To _LineasCortarArray.Length - 1
          linea = _LineasCortarArray(i).Replace(vbCrLf, "")
          If i = 0 Then
            centrartextov2 = centrartextov2 & p_StringInicio & linea & vbCrLf
            If i = _LineasCortarArray.Length - 1 Then
              linea = ""
              While linea.Length < lngCentrarTexto
                linea = linea & " "
              End While

              centrartextov2 = centrartextov2 & Space(16) & linea & p_StringFin & p_PaddingIzquierdo
            End If

          Else

            If linea.Length > lngCentrarTexto Then

              centrartextov2 = centrartextov2 & Space(16) & linea & vbCrLf
              If i = _LineasCortarArray.Length - 1 Then
                linea = ""
                While linea.Length < lngCentrarTexto
                  linea = linea & " "
                End While

                centrartextov2 = centrartextov2 & Space(16) & linea & p_StringFin & p_PaddingIzquierdo

              End If
            Else
              While linea.Length < lngCentrarTexto
                linea = linea & " "
              End While

              centrartextov2 = centrartextov2 & Space(16) & linea & p_StringFin & p_PaddingIzquierdo

            End If
          End If
        Next


      Else

        p_texto = Mid(p_texto, 1, lngCentrarTexto)

        centrartextov2 = p_StringInicio & p_texto & p_StringFin & p_PaddingIzquierdo

      End If
    Else

      While p_texto.Length < lngCentrarTexto
        p_texto = p_texto & " "
      End While

      centrartextov2 = p_StringInicio & p_texto & p_StringFin & p_PaddingIzquierdo

    End If
  End Function

  ''' <summary>
  ''' Right-aligns the amount in at least 13 characters, so "12,50" gets 8 leading spaces.
  ''' </summary>
  Private Function AlinearImporte(p_Importe As String, p_Texto As String) As Object
    While Len(p_Importe) < 13
      p_Importe = " " & p_Importe
    End While
    AlinearImporte = p_Texto & " " & p_Importe
  End Function

  ''' <summary>
  ''' With max 10 and start "X", "45" gains 7 leading spaces. Text that is already long enough is
  ''' left unchanged.
  ''' </summary>
  Private Function RellenarTexto(p_TamanioMaximo As Integer, p_StringInicio As String, p_texto As String) As String
    While Len(p_texto) < p_TamanioMaximo - Len(p_StringInicio)
      p_texto = " " & p_texto
    End While
    RellenarTexto = p_StringInicio & p_texto
  End Function

End Class
