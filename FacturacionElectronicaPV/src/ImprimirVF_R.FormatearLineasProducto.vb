' Builds fixed-width text lines for a printed receipt: product rows, quantity-plus-description
' rows, labelled amounts and right-aligned values. Each formatter works the same way. It pads the
' numeric columns to a minimum width by repeatedly adding the value returned for 12931, then
' computes the room left for the description, then pads, cuts or wraps the description to fit that
' room. The product and item formatters read decimalesImpresion from the form to choose the
' importe width. The wrapping formatters split the text from AjustarTextoEnLineas into lines and
' rebuild the block one line at a time.
Imports System.Net.Mail
Imports ThoughtWorks.QRCode.Codec
Imports Microsoft.Office.Interop
Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient
Imports System.Data.Common
Imports Newtonsoft.Json
Imports ComunicacionAlvatec
Imports System.Drawing.Printing
Imports ThoughtWorks.QRCode.Codec.QRCodeEncoder
Imports System.Xml.XPath
Imports System.ServiceModel
Imports System.Printing

Partial Public Class ImprimirVF_R
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to True by FormatearLineaCantidadDescripcion and FormatearLineaProductoCorta whenever
    ''' they take the wrapping path; nothing in this file sets it back to False or reads it, so it
    ''' stays True for the form's lifetime once any description has been wrapped.
    ''' </summary>
    Private descripcionPartida As Boolean

    ''' <summary>
    ''' Produces one detail row: description in a column of ancho - 20, then cantidad and importe,
    ''' with the whole row wrapped by the values for 67237, 67246, 67265 and 67304.
    ''' </summary>
    Private Function FormatearLineaDetalle(ancho As Integer, descripcion As String, cantidad As String, importe As String) As String
        ' Left-pads importe so that amounts line up on the right; input already 10 or more
        ' characters long is left untouched and will widen the row.
        While (Len(importe) < 10)
            importe = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & importe
        End While
        ' cantidad is also left-padded, here to at least 9 characters, so quantities are
        ' right-aligned in their column.
        While (Len(cantidad) < 9)
            cantidad = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & cantidad
        End While
        ' The 20 positions reserved here are fixed and do not depend on how long importe and
        ' cantidad actually end up; for ancho 40 the description column is 20.
        Dim largo As Integer = ancho - 20
        If (Len(descripcion) < largo) Then
            While (Len(descripcion) < largo)
                descripcion = descripcion + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
            End While
        Else
            ' A description of exactly largo characters also lands here and is returned unchanged;
            ' largo must not be negative, or Mid raises an ArgumentException when ancho is below
            ' 20.
            descripcion = Mid(descripcion, 1, largo)
        End If

        Return A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(67237) & descripcion & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(67246) & cantidad & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(67265) & importe & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(67304)
    End Function

    ''' <summary>
    ''' Formats a product row as cantidad, description, optional precio and importe, with the
    ''' description fitted into whatever width the other columns leave over. conSaltoLinea chooses
    ''' which of two sets of wrapping values surround the row.
    ''' </summary>
    Private Function FormatearLineaProducto(ByVal presentacion As Boolean, ancho As Integer, cantidad As String, descripcion As String, precio As String, importe As String, mostrarPrecio As Boolean, Optional conSaltoLinea As Boolean = False) As String
        Dim resultado As String = ""
        ' importe gets 12 columns normally and 10 when decimalesImpresion is 0, so the change in
        ' decimal places is absorbed by the amount column rather than the description.
        Dim largoCantidad = 12
        If decimalesImpresion = 0 Then
            largoCantidad = 10
        End If
        ' Amounts are right-aligned by adding padding in front; cantidad below is padded at the
        ' end instead, so it sits left-aligned in at least 3 columns.
        While (Len(importe) < largoCantidad)
            importe = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & importe
        End While

        While (Len(cantidad) < 3)
            cantidad = cantidad & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
        End While

        ' When the price is hidden it takes up no width at all, and the space it frees goes to the
        ' description through largo.
        If mostrarPrecio = False Then
            precio = ""
        Else
            While (Len(precio) < 9)
                precio = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & precio
            End While
        End If

        ' The description gets whatever is left after the padded columns. Example: with importe,
        ' cantidad and precio at 12, 3 and 9 characters and ancho 48, largo = 48 - 24 = 24.
        Dim largo As Integer = ancho - (Len(importe) + Len(cantidad) + Len(precio))

        presentacion = False

        ' The comparison is strict, so a description whose length equals largo falls to the
        ' padding branch unchanged.
        If (Len(descripcion) > largo) Then
            If presentacion = True Then 'presentacion tomar el importe segun presentacion en el header
                Dim lentSpace As Integer = ancho - Len(cantidad)

                Dim lines() As String = AjustarTextoEnLineas(lentSpace, descripcion).Split(vbCr)
                For i As Integer = 0 To lines.Length - 1
                    Dim newline As String = lines(i).Replace(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50072), "")
                    If i = 0 Then
                        resultado = resultado + cantidad + newline + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)

                        If (i = lines.Length - 1) Then 'la linea actual es la ultima
                            newline = ""
                            While (newline.Length < largo)
                                newline = newline + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
                            End While
                            resultado = resultado + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49088) & newline & precio + importe
                        End If

                    Else
                        If newline.Length > largo Then
                            resultado = resultado + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49088) & newline & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)

                            If (i = lines.Length - 1) Then 'la linea actual es la ultima
                                newline = ""
                                While (newline.Length < largo)
                                    newline = newline + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
                                End While
                                resultado = resultado + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49088) & newline & precio + importe
                            End If
                        Else

                            While (newline.Length < largo)
                                newline = newline + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
                            End While
                            resultado = resultado + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49088) & newline & precio + importe
                        End If
                    End If
                Next
            Else
                ' The description is cut to exactly largo characters so the row keeps its width;
                ' anything beyond is dropped.
                descripcion = Mid(descripcion, 1, largo) ''cortando una linea al medio
                ' The two branches build the same columns but surround them with different values:
                ' 67315/115820/67775 when conSaltoLinea is set, and 67808/115962/68270 otherwise.
                If conSaltoLinea Then
                    resultado = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(67315) & cantidad + descripcion & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(115820) & precio + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(115820) + importe + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(67775)
                Else
                    resultado = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(67808) + cantidad + descripcion & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(115962) & precio + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(115962) + importe + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(68270)
                End If
            End If
        Else
            ' descripcion.Length is used here rather than Len, so descripcion must not be Nothing
            ' on this path.
            While (descripcion.Length < largo)
                descripcion = descripcion & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
            End While
            If conSaltoLinea Then
                resultado = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(67315) & cantidad + descripcion & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(115820) & precio + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(115820) + importe + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(67775)
            Else
                resultado = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(67808) + cantidad + descripcion & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(115962) + precio & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(115962) & importe + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(68270)
            End If
        End If

        Return resultado
    End Function

    ''' <summary>
    ''' Formats a row with only cantidad and description. A description that does not fit is either
    ''' wrapped across several lines or cut, depending on presentacion.
    ''' </summary>
    Private Function FormatearLineaCantidadDescripcion(ByVal presentacion As Boolean, ancho As Integer, cantidad As String, descripcion As String) As String
        Dim resultado As String = ""
        ' cantidad is padded at the end to at least 3 characters and becomes the left column.
        While (Len(cantidad) < 3)
            cantidad = cantidad & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
        End While
        ' One position is subtracted beyond cantidad. For a 3-character cantidad and ancho 32,
        ' largo = 32 - 4 = 28.
        Dim largo As Integer = (ancho - (Len(cantidad) + 1))
        ' Uses >=, so a description exactly largo long is treated as too long. It is then cut or
        ' wrapped, never padded.
        If (Len(descripcion) >= largo) Then

            If presentacion = True Then
                ' Records that at least one description was split across lines.
                descripcionPartida = True

                Dim lentSpace As Integer = ancho - Len(cantidad)

                ' The lines are fitted to ancho minus cantidad, which is wider than largo by one.
                ' Each line has the 50072 value stripped. The first line gets cantidad in front
                ' and the 50067 value after it. Later lines start with the 49088 value, and those
                ' no longer than largo are padded to largo. If there is only one line, a blank
                ' padded line is added after it.
                Dim lines() As String = AjustarTextoEnLineas(lentSpace, descripcion).Split(vbCr)
                For i As Integer = 0 To lines.Length - 1
                    Dim newline As String = lines(i).Replace(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50072), "")
                    If i = 0 Then
                        resultado = resultado + cantidad + newline + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)

                        If (i = lines.Length - 1) Then 'la linea actual es la ultima
                            newline = ""
                            While (newline.Length < largo)
                                newline = newline + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
                            End While
                            resultado = resultado + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49088) & newline
                        End If

                    Else
                        If newline.Length > largo Then
                            resultado = resultado + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49088) & newline & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)

                            If (i = lines.Length - 1) Then 'la linea actual es la ultima
                                newline = ""
                                While (newline.Length < largo)
                                    newline = newline + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
                                End While
                                resultado = resultado + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49088) & newline
                            End If
                        Else

                            While (newline.Length < largo)
                                newline = newline + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
                            End While
                            resultado = resultado + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49088) & newline
                        End If
                    End If
                Next

            Else
                ' Cuts to largo - 1 characters and appends one 12931 value, so largo must be at
                ' least 1 or Mid rejects the negative length. With largo 28, a 40-character
                ' description keeps its first 27 characters.
                descripcion = Mid(descripcion, 1, largo - 1) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
                resultado = cantidad + descripcion
            End If

        Else
            ' Short descriptions are padded at the end until they reach largo, so cantidad plus
            ' description spans the computed width.
            While (Len(descripcion) < largo)
                descripcion = descripcion & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
            End While
            resultado = cantidad + descripcion
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Narrow variant of the product row. It uses smaller minimum widths (importe 7, cantidad 2,
    ''' precio 6) and a single 12931 value between precio and importe.
    ''' </summary>
    Private Function FormatearLineaProductoCorta(ByVal presentacion As Boolean, ancho As Integer, cantidad As String, descripcion As String, precio As String, importe As String, mostrarPrecio As Boolean) As String
        Dim resultado As String = ""


        ' The importe width here is fixed at 7 and does not depend on decimalesImpresion.
        While (Len(importe) < 7)
            importe = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & importe
        End While

        ' cantidad is padded at the end to at least 2 characters.
        While (Len(cantidad) < 2)
            cantidad = cantidad & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
        End While

        ' A hidden price contributes no width, so the description gets its columns.
        If mostrarPrecio = False Then
            precio = ""
        Else
            While (Len(precio) < 6)
                precio = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & precio
            End While
        End If

        ' The extra 1 reserves room for the 12931 value placed between precio and importe in the
        ' assembled row. Example: ancho 32 with columns at 7, 2 and 6 gives largo = 32 - 16 = 16.
        Dim largo As Integer = ancho - (Len(importe) + Len(cantidad) + Len(precio) + 1)

        ' As in FormatearLineaCantidadDescripcion, a description of exactly largo characters is
        ' cut or wrapped, not padded.
        If (Len(descripcion) >= largo) Then
            If presentacion = True Then
                ' Only this branch marks descripcionPartida. The cut branch below leaves it as it
                ' was.
                descripcionPartida = True

                Dim lentSpace As Integer = ancho - Len(cantidad)

                ' Each wrapped line is rebuilt with the 49088 value in front. Lines no longer than
                ' largo are padded to largo and followed by precio and importe. A single-line
                ' result gets a padded blank line carrying precio and importe.
                Dim lines() As String = AjustarTextoEnLineas(lentSpace, descripcion).Split(vbCr)
                For i As Integer = 0 To lines.Length - 1
                    Dim newline As String = lines(i).Replace(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50072), "")
                    If i = 0 Then
                        resultado = resultado + cantidad + newline + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)

                        If (i = lines.Length - 1) Then 'la linea actual es la ultima
                            newline = ""
                            While (newline.Length < largo)
                                newline = newline + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
                            End While
                            resultado = resultado + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49088) & newline & precio + importe
                        End If

                    Else
                        If newline.Length > largo Then
                            resultado = resultado + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49088) & newline & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)

                            If (i = lines.Length - 1) Then 'la linea actual es la ultima
                                newline = ""
                                While (newline.Length < largo)
                                    newline = newline + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
                                End While
                                resultado = resultado + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49088) & newline & precio + importe
                            End If
                        Else

                            While (newline.Length < largo)
                                newline = newline + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
                            End While
                            resultado = resultado + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49088) & newline & precio + importe
                        End If
                    End If
                Next

            Else
                ' The cut keeps largo - 1 characters plus one 12931 value, so the description
                ' column ends up the same width as in the padding branch.
                descripcion = Mid(descripcion, 1, largo - 1) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
                resultado = cantidad + descripcion + precio & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) + importe
            End If

        Else
            ' The padded description followed by precio, the 12931 value and importe gives the
            ' same column layout as the cut branch.
            While (Len(descripcion) < largo)
                descripcion = descripcion & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
            End While
            resultado = cantidad + descripcion + precio & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) + importe
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Same column widths and width calculation as FormatearLineaProducto, but the result is the
    ''' bare columns concatenated, with no surrounding values and no line-break option.
    ''' </summary>
    Private Function FormatearLineaItem(ByVal presentacion As Boolean, ancho As Integer, cantidad As String, descripcion As String, precio As String, importe As String, mostrarPrecio As Boolean) As String
        Dim resultado As String = ""
        ' importe gets 12 columns, or 10 when decimalesImpresion is 0, mirroring
        ' FormatearLineaProducto so both kinds of row line up.
        Dim largoCantidad = 12
        If decimalesImpresion = 0 Then
            largoCantidad = 10
        End If
        While (Len(importe) < largoCantidad)
            importe = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & importe
        End While

        While (Len(cantidad) < 3)
            cantidad = cantidad & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
        End While

        If mostrarPrecio = False Then
            precio = ""
        Else
            While (Len(precio) < 9)
                precio = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & precio
            End While
        End If

        Dim largo As Integer = ancho - (Len(importe) + Len(cantidad) + Len(precio))

        ' Strict comparison: a description exactly largo long is kept whole and padded by zero
        ' characters.
        If (Len(descripcion) > largo) Then
            ' With presentacion set, the description is wrapped at ancho minus cantidad. Each
            ' continuation line starts with the 49088 value. Those longer than largo keep their
            ' full text and end with the 50067 value. Those that fit are padded to largo and
            ' followed by precio and importe.
            If presentacion = True Then 'presentacion tomar el importe segun presentacion en el header
                Dim lentSpace As Integer = ancho - Len(cantidad)

                Dim lines() As String = AjustarTextoEnLineas(lentSpace, descripcion).Split(vbCr)
                For i As Integer = 0 To lines.Length - 1
                    Dim newline As String = lines(i).Replace(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50072), "")
                    If i = 0 Then
                        resultado = resultado + cantidad + newline + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)

                        If (i = lines.Length - 1) Then 'la linea actual es la ultima
                            newline = ""
                            While (newline.Length < largo)
                                newline = newline + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
                            End While
                            resultado = resultado + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49088) & newline & precio + importe
                        End If

                    Else
                        If newline.Length > largo Then
                            resultado = resultado + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49088) & newline & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)

                            If (i = lines.Length - 1) Then 'la linea actual es la ultima
                                newline = ""
                                While (newline.Length < largo)
                                    newline = newline + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
                                End While
                                resultado = resultado + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49088) & newline & precio + importe
                            End If
                        Else

                            While (newline.Length < largo)
                                newline = newline + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
                            End While
                            resultado = resultado + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49088) & newline & precio + importe
                        End If
                    End If
                Next
            Else
                ' Without wrapping, the overflow is dropped so the row stays exactly ancho wide
                ' when the columns are at their minimum widths; largo must not be negative here.
                descripcion = Mid(descripcion, 1, largo) ''cortando una linea al medio
                resultado = cantidad & descripcion + precio & importe
            End If
        Else

            ' Uses .Length, so descripcion must not be Nothing when it already fits.
            While (descripcion.Length < largo)
                descripcion = descripcion & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
            End While
            resultado = cantidad & descripcion + precio & importe

        End If

        Return resultado
    End Function

    ''' <summary>
    ''' Left-pads importe to at least 13 characters and places it after etiqueta, separated by one
    ''' 12931 value. Longer amounts are kept whole and push the row wider.
    ''' </summary>
    Private Function FormatearImporte(importe As String, etiqueta As String)
        While (Len(importe) < 13)
            importe = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & importe
        End While


        ' Only the amount is padded. The label's length is not adjusted, so amounts line up only
        ' when the labels passed in are the same length.
        Return etiqueta + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) + importe
    End Function
    ''' <summary>
    ''' Right-aligns valor so that etiqueta plus valor fills ancho. Padding goes in front of the
    ''' value, not after the label.
    ''' </summary>
    Private Function AlinearTextoDerecha(ancho As Integer, etiqueta As String, valor As String) As String

        ' The target length for valor is ancho minus the label length. With ancho 40 and a
        ' 10-character etiqueta, valor grows to at least 30. A label already ancho long or longer
        ' gets no padding.
        While (Len(valor) < (ancho - (Len(etiqueta))))
            valor = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & valor
        End While

        Return etiqueta + valor
    End Function

End Class
