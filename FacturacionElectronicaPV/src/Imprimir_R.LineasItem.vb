' Builds the fixed-width text rows of a printed ticket: item rows with quantity, article, optional
' unit price and amount, plus summary, label/value and code/price rows. Each function right-aligns
' numeric text by prepending spaces and left-aligns the quantity by appending spaces. Whatever
' width is left of caracteres goes to the article or description, which is padded or cut. Amounts
' are never shortened, so an oversized amount narrows the text column instead. tipoImpresion sets
' the amount width in LineaItem and LineaItemFormateada. Wrapped articles depend on
' DividirEnLineas returning pieces separated by carriage returns.
Imports ComprobacionQR
Imports ThoughtWorks.QRCode.Codec
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports System.Xml.XPath
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Printing
Imports LibPrintTicket
Imports FacturacionElectronicaPV.B2B
Imports FacturacionElectronicaPV.Conformacion
Partial Public Class Imprimir_R
    ''' <summary>
    ''' Selects the amount column width in LineaItem and LineaItemFormateada: 0 gives 10 characters,
    ''' any other value gives 12.
    ''' </summary>
    Dim tipoImpresion As Integer
    ''' <summary>
    ''' Set to True when LineaCantidadArticulo or LineaItemCompacta emits a wrapped article; nothing
    ''' in this file resets it, so it stays True for later rows.
    ''' </summary>
    Dim hayMultilinea As Boolean

#Region "FuncionesComunes"

    ''' <summary>
    ''' Returns a summary row: description padded or cut, quantity right-aligned in 9 characters,
    ''' amount right-aligned in 10; longer quantities or amounts are kept whole and lengthen the
    ''' row.
    ''' </summary>
    Private Function LineaResumen(ByVal caracteres As Integer, ByVal descripcion As String, ByVal cantidad As String, ByVal importe As String) As String
        While Len(importe) < 10
            importe = " " & importe
        End While
        While Len(cantidad) < 9
            cantidad = " " & cantidad
        End While
        ' The description gets what the two numeric columns leave, minus one: with caracteres = 40
        ' it is 20 wide, and the row is 20 + 9 + 10 = 39 characters. caracteres must be at least
        ' 20, since Mid raises an ArgumentException for a negative length.
        Dim anchoDescripcion As Integer = caracteres - 20
        If Len(descripcion) < anchoDescripcion Then
            While Len(descripcion) < anchoDescripcion
                descripcion += " "
            End While
        Else
            descripcion = Mid(descripcion, 1, anchoDescripcion)
        End If
        Return "" & descripcion & "" & cantidad & "" & importe & ""
    End Function

    ''' <summary>
    ''' Returns one item row: quantity left-aligned in 3, then the article, then the unit price
    ''' right-aligned in 9 (empty when mostrarPrecioUnitario is False), then the amount
    ''' right-aligned in 10 or 12 depending on tipoImpresion.
    ''' </summary>
    Private Function LineaItemFormateada(esMultilinea As Boolean, ByVal caracteres As Integer, ByVal cantidad As String, ByVal articulo As String, ByVal precioUnitario As String, ByVal importe As String, mostrarPrecioUnitario As Boolean, Optional ByVal conFormato As Boolean = False) As String
        Dim resultado As String = ""
        Dim longitud As Integer = 12
        If tipoImpresion = 0 Then
            longitud = 10
        End If
        While Len(importe) < longitud
            importe = " " & importe
        End While
        While Len(cantidad) < 3
            cantidad += " "
        End While
        If mostrarPrecioUnitario = False Then
            precioUnitario = ""
        Else
            While Len(precioUnitario) < 9
                precioUnitario = " " & precioUnitario
            End While
        End If
        ' The article width is what the padded columns leave; measuring the padded strings means
        ' an amount longer than its column shrinks the article rather than widening the row.
        ' Example: caracteres 48, tipoImpresion 0, price shown: 48 - (10 + 3 + 9) = 26.
        Dim anchoArticulo As Integer = caracteres - (Len(importe) + Len(cantidad) + Len(precioUnitario))
        esMultilinea = False
        If Len(articulo) > anchoArticulo Then
            If esMultilinea Then  'si existe campo item,si el padre tiene hijos
                Dim textoDividido As String = DividirEnLineas(caracteres - Len(cantidad), articulo)
                Dim lineas As String() = textoDividido.Split(ChrW(13))

                For i As Integer = 0 To lineas.Length() - 1
                    Dim ItemMultilinea As String = lineas(i).Replace(ChrW(10), "")
                    If i = 0 Then
                        resultado = (resultado & cantidad & ItemMultilinea & vbCrLf) 'Item
                        If (i = lineas.Length() - 1) Then 'La ULTIMA
                            ItemMultilinea = ""
                            While (ItemMultilinea.Length < anchoArticulo)
                                ItemMultilinea += " "
                            End While

                            resultado = (resultado & ChrW(27) & ChrW(71) & ItemMultilinea & precioUnitario & importe)
                        End If
                    Else
                        If ItemMultilinea.Length > anchoArticulo Then
                            resultado = (resultado & ChrW(27) & ChrW(71) & ItemMultilinea & vbCrLf)
                            If (i = lineas.Length() - 1) Then 'La ULTIMA
                                ItemMultilinea = ""
                                While (ItemMultilinea.Length < anchoArticulo)
                                    ItemMultilinea += " "
                                End While

                                resultado = (resultado & ChrW(27) & ChrW(71) & ItemMultilinea & precioUnitario & importe)
                            End If
                        Else 'Es MENOR IGUAL ( la menor, no importa ultima o no, rellenamos )
                            While (ItemMultilinea.Length < anchoArticulo)
                                ItemMultilinea += " "
                            End While

                            resultado = (resultado & ChrW(27) & ChrW(71) & ItemMultilinea & precioUnitario & importe)
                        End If
                    End If
                Next
            Else 'sino
                ' An article longer than its column is cut to exactly anchoArticulo characters, so
                ' the row keeps its width; Mid raises an ArgumentException if the fixed columns
                ' already exceed caracteres.
                articulo = Mid(articulo, 1, anchoArticulo)
                If conFormato Then
                    resultado = "" & cantidad & articulo & "" & precioUnitario & "" & importe & ""
                Else
                    resultado = "" & cantidad & articulo & "" & precioUnitario & "" & importe & ""
                End If
            End If
        Else 'si no llena las columnas
            ' Shorter articles are padded on the right so price and amount start at the same
            ' column on every row; an article exactly anchoArticulo long needs no padding.
            While articulo.Length < anchoArticulo
                articulo = articulo + " "
            End While
            If conFormato Then
                resultado = "" & cantidad & articulo & "" & precioUnitario & "" & importe & ""
            Else
                resultado = "" & cantidad & articulo & "" & precioUnitario & "" & importe & ""
            End If
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Returns only the quantity and article part of a row: quantity left-aligned in 3 characters,
    ''' then the article in the remaining width minus one. When the article does not fit and
    ''' esMultilinea is True, it is wrapped into several lines instead of cut.
    ''' </summary>
    Private Function LineaCantidadArticulo(esMultilinea As Boolean, ByVal caracteres As Integer, ByVal cantidad As String, ByVal articulo As String) As String
        Dim anchoArticulo As Integer
        Dim lineas As String()
        Dim textoDividido As String
        Dim resultado As String
        While Len(cantidad) < 3
            cantidad += " "
        End While
        ' One column is kept free: with caracteres 32 and a one-digit quantity, anchoArticulo = 32
        ' - (3 + 1) = 28.
        anchoArticulo = caracteres - (Len(cantidad) + 1)
        ' Uses >=, so an article exactly anchoArticulo long is also cut, keeping a trailing space.
        If Len(articulo) >= anchoArticulo Then
            If esMultilinea Then  'si existe campo item,si el padre tiene hijos
                ' Records that at least one row has been wrapped; the flag outlives this call.
                hayMultilinea = True
                textoDividido = DividirEnLineas(caracteres - Len(cantidad), articulo)
                ' Wrapping uses the full width after the quantity, which is wider than
                ' anchoArticulo; each CR-separated piece then has its line feed removed. resultado
                ' starts as Nothing, which & treats as an empty string.
                lineas = textoDividido.Split(ChrW(13))

                For i As Integer = 0 To lineas.Length() - 1
                    Dim ItemMultilinea As String = lineas(i).Replace(ChrW(10), "")
                    ' The first piece follows the quantity and ends with CRLF; if it is the only
                    ' piece, a blank article-width line prefixed with ChrW(27) & ChrW(71) is
                    ' appended.
                    If i = 0 Then
                        resultado = (resultado & cantidad & ItemMultilinea & vbCrLf)
                        If (i = lineas.Length() - 1) Then 'La ULTIMA
                            ItemMultilinea = ""
                            While (ItemMultilinea.Length < anchoArticulo)
                                ItemMultilinea += " "
                            End While

                            resultado = (resultado & ChrW(27) & ChrW(71) & ItemMultilinea)
                        End If
                    Else
                        ' Later pieces carry the same two-character prefix; one wider than
                        ' anchoArticulo is emitted whole with CRLF, and a blank padded line closes
                        ' the row when it is the last.
                        If ItemMultilinea.Length > anchoArticulo Then
                            resultado = (resultado & ChrW(27) & ChrW(71) & ItemMultilinea & vbCrLf)
                            If (i = lineas.Length() - 1) Then 'La ULTIMA
                                ItemMultilinea = ""
                                While (ItemMultilinea.Length < anchoArticulo)
                                    ItemMultilinea += " "
                                End While

                                resultado = (resultado & ChrW(27) & ChrW(71) & ItemMultilinea)
                            End If
                        Else 'Es MENOR IGUAL ( la menor, no importa ultima o no, rellenamos )
                            ' A piece that fits is padded to anchoArticulo and appended with no
                            ' line break.
                            While (ItemMultilinea.Length < anchoArticulo)
                                ItemMultilinea += " "
                            End While

                            resultado = (resultado & ChrW(27) & ChrW(71) & ItemMultilinea)
                        End If
                    End If
                Next
            Else 'sino
                ' Example: anchoArticulo 28 and a 40-character article give its first 27
                ' characters plus a space, so the row is 3 + 28 = 31 characters, one less than
                ' caracteres. anchoArticulo must be at least 1 or Mid raises an ArgumentException.
                articulo = Mid(articulo, 1, anchoArticulo - 1) + " "
                resultado = (cantidad & articulo)
            End If
        Else 'si no llena las columnas
            ' Right-padding gives a short article the same 31-character row as a cut one in the
            ' example above.
            While Len(articulo) < anchoArticulo
                articulo = articulo + " "
            End While
            resultado = (cantidad & articulo)
        End If
        Return resultado
    End Function
    ''' <summary>
    ''' Narrow item row: quantity in 2, unit price in 6, amount in 7, with a single space between
    ''' price and amount.
    ''' </summary>
    Private Function LineaItemCompacta(esMultilinea As Boolean, ByVal caracteres As Integer, ByVal cantidad As String, ByVal articulo As String, ByVal precioUnitario As String, ByVal importe As String, mostrarPrecioUnitario As Boolean) As String
        'Resto el precio a la capacidad total de la fila y listo
        Dim anchoArticulo As Integer
        Dim lineas As String()
        Dim textoDividido As String
        Dim resultado As String
        While Len(importe) < 7
            importe = " " & importe
        End While
        While Len(cantidad) < 2
            cantidad += " "
        End While

        If mostrarPrecioUnitario = False Then
            precioUnitario = ""
        Else
            While Len(precioUnitario) < 6
                precioUnitario = " " & precioUnitario
            End While
        End If
        ' The extra 1 reserves the space placed before the amount. Example: caracteres 32 with
        ' price shown: 32 - (7 + 2 + 6 + 1) = 16, so a 20-character article becomes its first 15
        ' characters plus a space and the row is 2 + 16 + 6 + 1 + 7 = 32.
        anchoArticulo = caracteres - (Len(importe) + Len(cantidad) + Len(precioUnitario) + 1)
        If Len(articulo) >= anchoArticulo Then
            If esMultilinea Then  'si existe campo item,si el padre tiene hijos
                ' Wrapped pieces are handled as in LineaCantidadArticulo, except that the closing
                ' padded line, and each piece that fits, carry the price and amount, without the
                ' separating space.
                hayMultilinea = True
                textoDividido = DividirEnLineas(caracteres - Len(cantidad), articulo)
                lineas = textoDividido.Split(ChrW(13))

                For i As Integer = 0 To lineas.Length() - 1
                    Dim ItemMultilinea As String = lineas(i).Replace(ChrW(10), "")
                    If i = 0 Then
                        resultado = (resultado & cantidad & ItemMultilinea & vbCrLf) 'Item
                        If (i = lineas.Length() - 1) Then 'La ULTIMA
                            ItemMultilinea = ""
                            While (ItemMultilinea.Length < anchoArticulo)
                                ItemMultilinea += " "
                            End While

                            resultado = (resultado & ChrW(27) & ChrW(71) & ItemMultilinea & precioUnitario & importe)
                        End If
                    Else
                        If ItemMultilinea.Length > anchoArticulo Then
                            resultado = (resultado & ChrW(27) & ChrW(71) & ItemMultilinea & vbCrLf)
                            If (i = lineas.Length() - 1) Then 'La ULTIMA
                                ItemMultilinea = ""
                                While (ItemMultilinea.Length < anchoArticulo)
                                    ItemMultilinea += " "
                                End While

                                resultado = (resultado & ChrW(27) & ChrW(71) & ItemMultilinea & precioUnitario & importe)
                            End If
                        Else 'Es MENOR IGUAL ( la menor, no importa ultima o no, rellenamos )
                            While (ItemMultilinea.Length < anchoArticulo)
                                ItemMultilinea += " "
                            End While

                            resultado = (resultado & ChrW(27) & ChrW(71) & ItemMultilinea & precioUnitario & importe)
                        End If
                    End If
                Next
            Else 'sino
                articulo = Mid(articulo, 1, anchoArticulo - 1) + " "
                resultado = (cantidad & articulo & precioUnitario & " " & importe)
            End If
        Else 'si no llena las columnas
            While Len(articulo) < anchoArticulo
                articulo = articulo + " "
            End While
            resultado = (cantidad & articulo & precioUnitario & " " & importe)
        End If
        Return resultado


    End Function
    ''' <summary>
    ''' Standard item row with the same column widths as LineaItemFormateada; when esMultilinea is
    ''' True an article that does not fit is wrapped instead of cut.
    ''' </summary>
    Private Function LineaItem(esMultilinea As Boolean, ByVal caracteres As Integer, ByVal cantidad As String, ByVal articulo As String, ByVal precioUnitario As String, ByVal importe As String, mostrarPrecioUnitario As Boolean) As String
        Dim anchoArticulo As Integer
        Dim lineas As String()
        Dim textoDividido As String
        Dim resultado As String
        Dim longitud As Integer = 12
        If tipoImpresion = 0 Then
            longitud = 10
        End If
        While Len(importe) < longitud
            importe = " " & importe
        End While
        While Len(cantidad) < 3
            cantidad += " "
        End While
        If mostrarPrecioUnitario = False Then
            precioUnitario = ""
        Else
            While Len(precioUnitario) < 9
                precioUnitario = " " & precioUnitario
            End While
        End If
        ' Example with the price hidden: caracteres 40 and tipoImpresion 1 give 40 - (12 + 3 + 0)
        ' = 25 columns for the article.
        anchoArticulo = caracteres - (Len(importe) + Len(cantidad) + Len(precioUnitario))
        ' Strict >: an article exactly anchoArticulo long fills its column and is kept whole.
        If Len(articulo) > anchoArticulo Then
            If esMultilinea Then  'si existe campo item,si el padre tiene hijos
                textoDividido = DividirEnLineas(caracteres - Len(cantidad), articulo)
                ' Pieces are wrapped to caracteres minus the quantity width, so a continuation
                ' piece can be wider than the article column; the branches below decide where
                ' price and amount go.
                lineas = textoDividido.Split(ChrW(13))

                For i As Integer = 0 To lineas.Length() - 1
                    Dim ItemMultilinea As String = lineas(i).Replace(ChrW(10), "")
                    If i = 0 Then
                        resultado = (resultado & cantidad & ItemMultilinea & vbCrLf) 'Item
                        If (i = lineas.Length() - 1) Then 'La ULTIMA
                            ItemMultilinea = ""
                            While (ItemMultilinea.Length < anchoArticulo)
                                ItemMultilinea += " "
                            End While

                            resultado = (resultado & ChrW(27) & ChrW(71) & ItemMultilinea & precioUnitario & importe)
                        End If
                    Else
                        ' A continuation piece wider than the column gets a line to itself; if it
                        ' is the last, a blank article-width line is added to hold the price and
                        ' amount.
                        If ItemMultilinea.Length > anchoArticulo Then
                            resultado = (resultado & ChrW(27) & ChrW(71) & ItemMultilinea & vbCrLf)
                            If (i = lineas.Length() - 1) Then 'La ULTIMA
                                ItemMultilinea = ""
                                While (ItemMultilinea.Length < anchoArticulo)
                                    ItemMultilinea += " "
                                End While

                                resultado = (resultado & ChrW(27) & ChrW(71) & ItemMultilinea & precioUnitario & importe)
                            End If
                        Else 'Es MENOR IGUAL ( la menor, no importa ultima o no, rellenamos )
                            While (ItemMultilinea.Length < anchoArticulo)
                                ItemMultilinea += " "
                            End While

                            ' Only the last piece receives the price and amount; earlier ones end
                            ' with CRLF. Example: anchoArticulo 26 and a 15-character last piece
                            ' give 26 padded characters followed by 9 + 10 numeric characters
                            ' after the two-character prefix.
                            If (i = lineas.Length() - 1) Then 'La ULTIMA
                                resultado = (resultado & ChrW(27) & ChrW(71) & ItemMultilinea & precioUnitario & importe)
                            Else
                                resultado = (resultado & ChrW(27) & ChrW(71) & ItemMultilinea & vbCrLf)
                            End If
                        End If
                    End If
                Next
            Else 'sino
                ' Without wrapping, the article is cut to exactly anchoArticulo so the row stays
                ' caracteres wide.
                articulo = Mid(articulo, 1, anchoArticulo)
                resultado = (cantidad & articulo & precioUnitario & importe)
            End If
        Else 'si no llena las columnas
            While articulo.Length < anchoArticulo
                articulo = articulo + " "
            End While
            resultado = (cantidad & articulo & precioUnitario & importe)
        End If
        Return resultado


    End Function
    ''' <summary>
    ''' Right-aligns the price in 13 characters after the code and one space; code "A1" and price
    ''' "9.99" give "A1", a space, 9 spaces and "9.99". With no As clause the function returns
    ''' Object.
    ''' </summary>
    Private Function FormatearCodigoPrecio(precio As String, codigo As String)

        While Len(precio) < 13
            precio = " " & precio
        End While
        Return codigo & " " & precio
    End Function
    ''' <summary>
    ''' Right-aligns valor so it ends at column caracteres: with caracteres 32, a 6-character label
    ''' and a 6-character value, 20 spaces go in between. Nothing is cut, so a longer label and
    ''' value exceed the width.
    ''' </summary>
    Private Function LineaEtiquetaValor(ByVal caracteres As Integer, ByVal etiqueta As String, ByVal valor As String) As String
        While (Len(valor) < caracteres - Len(etiqueta))
            valor = " " & valor
        End While
        Return etiqueta & valor
    End Function
#End Region

End Class
