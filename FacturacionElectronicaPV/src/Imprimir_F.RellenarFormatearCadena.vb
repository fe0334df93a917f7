' Builds fixed-width text fields for printed output, padding each part with Letras_Cero and
' joining the parts with separators from Letras_Pipe or Letras_Espacio. Rellenar_Con_Ceros
' assembles a header labelled NFACT and PREF from a text, a prefix and a number.
' Formatear_Cadena_Para lays out one row as four columns whose combined width is Cant. It reads
' the shared decimalesImpresion field to choose the width of the last column.
Imports System.Drawing.Printing
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Imaging
Imports Microsoft.Win32
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient

Partial Public Class Imprimir_F
    ''' <summary>
    ''' Formatear_Cadena_Para treats zero here as a signal to narrow the last column from 16 to 14
    ''' characters.
    ''' </summary>
    Private decimalesImpresion As Integer


    ''' <summary>
    ''' The number is left-padded to at least 10 characters and the prefix to at least 9. Cadena is
    ''' then forced to exactly Cantidad minus 20 characters, by padding on the right or by cutting.
    ''' </summary>
    Private Function Rellenar_Con_Ceros(ByVal Cantidad As Integer, ByVal Cadena As String, ByVal PreFijo As String, ByVal NumeroFacturaStr As String) As String
        Do While Len(NumeroFacturaStr) < 10
            NumeroFacturaStr = Letras_Cero() & NumeroFacturaStr
        Loop
        Do While Len(PreFijo) < 9
            PreFijo = Letras_Cero() & PreFijo
        Loop
        ' Twenty characters of Cantidad are held back for the rest of the line. For example,
        ' Cantidad 40 keeps or pads Cadena to 20 characters.
        Cantidad = Cantidad - 20
        If Len(Cadena) < Cantidad Then
            Do While Len(Cadena) < Cantidad
                Cadena = Cadena & Letras_Cero()
            Loop
        Else
            Cadena = Mid(Cadena, 1, Cantidad)
        End If
        Return "NFACT: " & Cadena & " " & "PREF: " & PreFijo & Letras_Espacio() & NumeroFacturaStr & "SERIE: "
    End Function
    Private Function Formatear_Cadena_Para(ByVal Haz2 As Boolean, ByVal Cant As Integer, ByVal Palabra1 As String, ByVal Cadena As String, ByVal Palabra2 As String, ByVal Palabra3 As String, ByVal pClavePRefijoIngresado As Boolean, Optional ByVal ElPop As Boolean = False) As String

        Dim Retorno As String = ""
        Dim CantPRefijoPan As Integer = 16
        If decimalesImpresion = 0 Then
            CantPRefijoPan = 14
        End If

        ' Palabra3 is left-padded so it sits right-aligned in its column, while Palabra1 below is
        ' padded on the right.
        Do While Len(Palabra3) < CantPRefijoPan : Palabra3 = Letras_Cero() & Palabra3 : Loop
        Do While Len(Palabra1) < 3 : Palabra1 = Palabra1 & Letras_Cero() : Loop
        ' Without a prefix, the third column is empty, which gives its width back to Cadena
        ' through Resto.
        If pClavePRefijoIngresado = False Then
            Palabra2 = ""
        Else
            ' Each pass adds Letras_Cero in front and, if the value is still short, Letras_Espacio
            ' behind. The value therefore grows at both ends until it reaches 9 characters.
            Do While Len(Palabra2) < 9
                Palabra2 = Letras_Cero() & Palabra2
                If Len(Palabra2) < 9 Then Palabra2 = Palabra2 & Letras_Espacio()
            Loop
        End If

        ' Resto is the width left over for Cadena. For example, with Cant 40 and the other parts
        ' at 16, 3 and 9 characters, Resto is 12.
        Dim Resto As Integer = Cant - (Len(Palabra3) + Len(Palabra1) + Len(Palabra2))
        Haz2 = False

        If Len(Cadena) > Resto Then
            If Haz2 Then

                Dim Haz As Integer = Cant - Len(Palabra1)
                Dim Cadena2() As String = Formatear_Cadena(Haz, Cadena).Split(vbCrLf)

                For Indice As Integer = 0 To Cadena2.Length - 1
                    Dim Linea As String = Cadena2(Indice).Replace(vbLf, "")
                    If Indice = 0 Then
                        Retorno += Palabra1 & Linea & Letras_Guion_Separacion()
                        If Indice = Cadena2.Length - 1 Then
                            Linea = ""
                            Do While Linea.Length < Resto
                                Linea += Letras_Cero()
                            Loop
                            Retorno += Letras_Pipe() & Linea & Palabra2 & Palabra3
                        End If
                    Else
                        If Linea.Length > Resto Then
                            Retorno += Letras_Pipe() & Linea & Letras_Guion_Separacion()
                            If Indice = Cadena2.Length - 1 Then
                                Linea = ""
                                Do While Linea.Length < Resto
                                    Linea += Letras_Cero()
                                Loop
                                Retorno += Letras_Pipe() & Linea & Palabra2 & Palabra3
                            End If
                        Else
                            Do While Linea.Length < Resto
                                Linea += Letras_Cero()
                            Loop
                            Retorno += Letras_Pipe() & Linea & Palabra2 & Palabra3
                        End If
                    End If
                Next
            Else

                'PELIGRO!!! NO TOCAR!! FUNCIONA!
                Cadena = Mid(Cadena, 1, Resto)
                If ElPop Then
                    Retorno = Letras_Pipe() & Palabra1 & Cadena & Letras_Pipe() &
                        Palabra2 & Letras_Pipe() & Palabra3 & Letras_Pipe
                Else
                    Retorno = Letras_Pipe() & Palabra1 & Cadena & Letras_Pipe() & Palabra2 & Letras_Pipe() & Palabra3 & Letras_Pipe
                End If

            End If
        Else
            ' A text shorter than Resto is padded on the right, so every row comes out the same
            ' length.
            Do While Cadena.Length < Resto : Cadena += Letras_Cero() : Loop

            If ElPop Then
                Retorno = Letras_Pipe() & Palabra1 & Cadena & Letras_Pipe() &
                    Palabra2 & Letras_Pipe() & Palabra3 & Letras_Pipe
            Else
                Retorno = Letras_Pipe() & Palabra1 & Cadena & Letras_Pipe() & Palabra2 & Letras_Pipe() & Palabra3 & Letras_Pipe
            End If
        End If

        ' The result holds one row bounded by separators, and its width depends on Cant and on the
        ' padded part lengths.
        Return Retorno

    End Function

End Class
