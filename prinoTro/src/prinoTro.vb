Option Explicit On
Public Class prinoTro

    'PROTECCION ANTIPIRATA
    Public Function Comprobacion(ByVal cadena As String, ByVal cadenaR As String) As Boolean
        Comprobacion = False

        '------------------------------------------------------------------
        Dim cr, ctr As Integer
        Dim altCad As String

        '------------ EFECTUA VERIFICACION ------------------

        cr = Right(cadena, 3)            'OBTIENE EL CRC GUARDADO EN LA CADENA
        ctr = Right(Left(cadena, 8), 5)
        ' Everything from position 12 to the end becomes the text to encode.
        cadena = Mid(cadena, 12)                        'OBTIENE CADENA GUARDADA EN BASE DE DATOS

        altCad = cadenaR
        ' The last 6 characters of cadenaR followed by characters 2 to 6 form the 11-character
        ' key, e.g. a 20-character input gives characters 15 to 20 and then 2 to 6.
        cadenaR = Mid(altCad, Len(altCad) - 5) & Mid(altCad, 2, 5)                 'CADENA DE INFORMACION DE VEHICULO

        cadena = tipoCalculo(cadena, cr, ctr)

        If cadena = cadenaR Then
            Comprobacion = True
        End If

    End Function

    Private Function tipoCalculo(ByVal texto As String, ByVal valor1 As Integer, ByVal valor2 As Integer) As String
        ' Digit root plus both offsets; sums above 1000 are reduced to their own digit root.
        Dim cant As Integer = longitud(texto) + valor1 + valor2
        If (cant > 1000) Then
            cant = longitud(cant)
        End If

        tipoCalculo = complementar(texto, cant)

    End Function


    ''' <summary>
    ''' Repeated digit sum until one digit remains, with 0 becoming 9, so "999" gives 27, then 9.
    ''' </summary>
    Private Function longitud(ByVal texto As String) As Integer
        Dim cant As Integer = 0
        Dim z As Integer

        For z = 1 To Len(texto)
            cant = cant + (Mid(texto, z, 1))
        Next z

        texto = cant

        While texto.Length > 1

            cant = 0
            For z = 1 To Len(texto)
                cant = cant + Mid(texto, z, 1)
            Next z
            texto = cant

        End While
        If texto = 0 Then
            texto = texto + 9
        End If
        If texto = 0 Then
            texto = texto + 9
        End If
        longitud = texto

    End Function


    Private Function complementar(ByVal texto As String, ByVal factor As Integer) As String
        Dim x As Integer
        Dim encriptado As String = ""

        ' Only texts shorter than 12 characters are encoded; longer ones yield an empty string.
        If Len(texto) < 12 Then
            Dim sig As String = ""
            For x = 0 To 11
                sig = sig & texto
            Next x
            texto = sig
            For x = 0 To 11
                Dim auxmul As Integer
                ' Each x from 0 to 11 selects position factor * x of the twelvefold text.
                auxmul = factor * x
                encriptado = encriptado & Mid(texto, auxmul, 1)
            Next x

        End If
        complementar = encriptado

    End Function

End Class
