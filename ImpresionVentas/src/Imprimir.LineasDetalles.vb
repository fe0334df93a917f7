' Builds fixed-width text rows for a printout: product detail rows with quantity, description,
' unit price and line total, total rows with a right-aligned amount, and rows with text pushed to
' both edges. Each function pads its inputs with spaces so columns line up for a given number of
' characters per line. When a description does not fit, it is either truncated or wrapped by
' CortarTextoLargo into several lines, with the price and total on the last line.
' LineaDetallesNuevo and LineaDetalles do the same job with different column widths and spacing.
Imports System.Drawing.Printing
Imports ConexionBD.BD
Imports Configuracion.Configuracion
Imports Utilidades.Utilidades
Imports FacturacionElectronicaPV.Modelos
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports System.Security.Cryptography
Imports Redimensionar.Redimensionar

Partial Public Class Imprimir

    '*************************************************************************************************************
    '****************** LINEAS que van en los DOCUMENTOS NUEVOS (PRESUPUESTOS, PEDIDOS, ALBARANES)  *****

    Private Function LineaDetallesNuevo(variasLineas As Boolean, numcaracteres As Integer, unidades As String,
                               nombre As String, precioUnit As String, total As String, mostrarPunit As Boolean) As String

        ' The quantity is left-aligned in 8 characters, the unit price right-aligned in 13 plus a
        ' trailing space, and the total right-aligned in 11; the description takes what remains.
        ' Inputs already longer than their width keep their length and take room from the
        ' description.
        Dim valorDevuelto As String = ""

        While Len(total) < 11
            total = " " & total
        End While

        While Len(unidades) < 8
            unidades = unidades & " "
        End While

        ' A hidden price removes its whole column, so its 14 characters go to the description.
        If mostrarPunit = False Then
            precioUnit = ""
        Else

            While Len(precioUnit) < 13
                precioUnit = " " & precioUnit
            End While

            precioUnit = precioUnit & " "

        End If

        ' Two extra characters are reserved beyond the columns. Example: numcaracteres 48 with the
        ' price shown gives 48 - (11 + 8 + 14 + 2) = 13 characters for the description.
        Dim nCaracteresRestantesDescrip As Integer = numcaracteres - (Len(total) + Len(unidades) + Len(precioUnit) + 2)

        ' A description exactly as long as the space goes to the else branch, whereas
        ' LineaDetalles keeps that case on one line. With the 48 example, the single-line row is 8
        ' + 13 + 14 + 1 + 11 = 47 characters.
        If Len(nombre) < nCaracteresRestantesDescrip Then ' Datos que van en una única LÍNEA
            While Len(nombre) < nCaracteresRestantesDescrip
                nombre = nombre & " "
            End While
            valorDevuelto = String.Concat(unidades, nombre, precioUnit, " ", total)

        Else ' Productos que ocupan VARIAS LINEAS

            If variasLineas Then
                ' The wrapping width is the whole line minus the quantity column, so wrapped
                ' pieces can be wider than the description column.
                Dim nCaracteresCortarTexto As Integer = numcaracteres - Len(unidades)
                Dim textoCortado As String = CortarTextoLargo(nCaracteresCortarTexto, nombre)
                ' The formatting header line is removed first, then the text is split on the full
                ' line break.
                Dim arrayLineasProducto = textoCortado.Replace("RTF1\ansi\ansicpg1252\deff0\nouicompat\deflangc1033" & vbCrLf, "").Split(New String() {vbCrLf}, StringSplitOptions.None)

                For i As Integer = 0 To arrayLineasProducto.Length - 1
                    Dim str As String = arrayLineasProducto(i)
                    str = str.Replace("RTF1\ansi\ansicpg1252\deff0\nouicompat\deflangc1033" & vbCrLf, "")

                    ' The first piece follows the quantity column and ends its own line. If it is
                    ' the only piece, the price and total go on a following line, padded with
                    ' blanks under the description column.
                    If i = 0 Then
                        valorDevuelto = valorDevuelto & unidades & str & vbCrLf

                        If i = arrayLineasProducto.Length - 1 Then
                            Dim completarNombre As String = ""

                            While completarNombre.Length < nCaracteresRestantesDescrip
                                completarNombre = completarNombre & " "
                            End While

                            valorDevuelto = String.Concat(valorDevuelto, completarNombre, " ", precioUnit, total)
                        End If

                    Else
                        ' A later piece wider than the description column gets a line of its own
                        ' with no price. If that piece is the last, an extra line carries the
                        ' price and total.
                        If str.Length > nCaracteresRestantesDescrip Then
                            valorDevuelto = valorDevuelto & str & vbCrLf

                            If i = arrayLineasProducto.Length - 1 Then

                                Dim completarNombre As String = ""

                                While completarNombre.Length < nCaracteresRestantesDescrip
                                    completarNombre = completarNombre & " "
                                End While

                                valorDevuelto = String.Concat(valorDevuelto, completarNombre, " ", precioUnit, total)
                            End If

                        Else

                            ' A shorter later piece is padded to the column width and indented by
                            ' one space, and the last one carries the price and total on the same
                            ' line.
                            While str.Length < nCaracteresRestantesDescrip
                                str = str & " "
                            End While

                            If i = arrayLineasProducto.Length - 1 Then
                                valorDevuelto = String.Concat(valorDevuelto, " ", str, precioUnit, total)
                            Else
                                valorDevuelto = String.Concat(valorDevuelto, " ", str, vbCrLf)
                            End If
                        End If
                    End If
                Next
            Else
                ' Without wrapping, the description is cut to one less than the space and closed
                ' with a space, so it still fills exactly nCaracteresRestantesDescrip characters.
                nombre = Mid(nombre, 1, nCaracteresRestantesDescrip - 1) & " "
                valorDevuelto = String.Concat(unidades, nombre, precioUnit, " ", total)
            End If

        End If

        Return valorDevuelto
    End Function

    Private Function LineaDetalles(variasLineas As Boolean, numcaracteres As Integer, unidades As String,
                               nombre As String, precioUnit As String, total As String, mostrarPunit As Boolean) As String

        ' Uses the same layout as LineaDetallesNuevo but with narrower columns and no reserved
        ' characters, so columns touch. The total is right-aligned in 10 characters, or 11 when
        ' numDecimales is 3, and the price in 10 with no trailing space. Example: numcaracteres
        ' 40, two decimals and the price shown give 40 - (10 + 8 + 10) = 12 characters for the
        ' description.
        Dim valorDevuelto As String = ""
        Dim nCaracteresTotal As Integer = 10

        If numDecimales = 3 Then
            nCaracteresTotal = 11
        End If

        While Len(total) < nCaracteresTotal
            total = " " & total
        End While

        While Len(unidades) < 8
            unidades = unidades & " "
        End While

        ' A hidden price frees its 10 characters for the description.
        If mostrarPunit = False Then
            precioUnit = ""
        Else

            While Len(precioUnit) < 10
                precioUnit = " " & precioUnit
            End While

        End If

        Dim nCaracteresRestantesDescrip As Integer = numcaracteres - (Len(total) + Len(unidades) + Len(precioUnit))

        ' A description wraps or is truncated only when it is longer than the space. One of
        ' exactly that length is padded onto a single line.
        If Len(nombre) > nCaracteresRestantesDescrip Then ' Productos que ocupan VARIAS LINEAS

            If variasLineas Then
                Dim nCaracteresCortarTexto As Integer = numcaracteres - Len(unidades)
                Dim textoCortado As String = CortarTextoLargo(nCaracteresCortarTexto, nombre)
                Dim arrayLineasProducto = textoCortado.Replace("RTF1\ansi\ansicpg1252\deff0\nouicompat\deflangc1033" & vbCrLf, "").Split(New String() {vbCrLf}, StringSplitOptions.None)

                For i As Integer = 0 To arrayLineasProducto.Length - 1
                    Dim str As String = arrayLineasProducto(i).Replace("RTF1\ansi\ansicpg1252\deff0\nouicompat\deflangc1033" & vbCrLf, "")

                    ' The first piece follows the quantity column on its own line, and a lone
                    ' piece gets the price and total on a following blank-padded line.
                    If i = 0 Then
                        valorDevuelto = valorDevuelto & unidades & str & vbCrLf

                        If i = arrayLineasProducto.Length - 1 Then
                            str = ""

                            While str.Length < nCaracteresRestantesDescrip
                                str = str & " "
                            End While

                            valorDevuelto = String.Concat(valorDevuelto, "", str, precioUnit, total)
                        End If

                    Else
                        If str.Length > nCaracteresRestantesDescrip Then
                            valorDevuelto = valorDevuelto & "" & str & vbCrLf

                            If i = arrayLineasProducto.Length - 1 Then
                                str = ""

                                While str.Length < nCaracteresRestantesDescrip
                                    str = str & " "
                                End While

                                valorDevuelto = String.Concat(valorDevuelto, "", str, precioUnit, total)
                            End If

                        Else

                            ' Continuation pieces are not indented here, unlike in
                            ' LineaDetallesNuevo. They are padded to the column width so the price
                            ' and total line up with single-line rows.
                            While str.Length < nCaracteresRestantesDescrip
                                str = str & " "
                            End While

                            If i = arrayLineasProducto.Length - 1 Then
                                valorDevuelto = String.Concat(valorDevuelto, "", str, precioUnit, total)
                            Else
                                valorDevuelto = String.Concat(valorDevuelto, "", str, vbCrLf)
                            End If
                        End If
                    End If
                Next
            Else
                ' Truncation keeps exactly nCaracteresRestantesDescrip characters, so the row is
                ' numcaracteres long when each field fits its column.
                nombre = Mid(nombre, 1, nCaracteresRestantesDescrip)
                valorDevuelto = unidades & nombre & precioUnit & total
            End If

        Else ' Datos que van en una única LÍNEA
            While nombre.Length < nCaracteresRestantesDescrip
                nombre = nombre & " "
            End While
            valorDevuelto = unidades & nombre & precioUnit & total
        End If

        Return valorDevuelto
    End Function

    ' Pone espacios en blanco delante del importe, de manera que el importe quede justificado a la derecha
    ' Concatena el rótulo al importe
    Private Function LineaTotales(importe As String, texto As String) As Object

        ' The amount is right-aligned in 10 characters. With a 5-character label and the
        ' separating space, the line is 16 characters; amounts longer than 10 are left unchanged.
        While Len(importe) < 10
            importe = " " & importe
        End While
        Return texto & " " & importe
    End Function

    ' Pone espacios blancos entre el texto de la izquierda y el de la derecha, de manera que alcance el número máximo de caracteres
    ' Concatena el rótulo a lo que tenga
    Private Function LineaExtremos(numcaracteres As Integer, izq As String, derecha As String) As String
        ' Padding stops once izq plus derecha reaches numcaracteres, and if both together are
        ' already longer, the result exceeds the width. Example: numcaracteres 20, izq "Total" and
        ' derecha "9,50" give 11 spaces in front of the amount.
        While Len(derecha) < numcaracteres - Len(izq)
            derecha = " " & derecha
        End While
        Return izq & derecha
    End Function

End Class
