' Builds the header text of a sales ticket as one string. Each configured header line is read from
' the database and passed through GenerarLinea with the same sale number, decimals and
' credit-note/delivery-note flags, and only lines that come back non-blank are added. One template
' line gets special handling when a special invoice number is set for a credit note. A fixed
' column header padded to numCaracteres and a line of dashes follow, and the "FACTURA" to
' "ALBARAN" swap runs only at the end so it reaches everything built before it.
Partial Public Class Imprimir

    Private Function CrearCabeceraTicket(ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal numdecimales As Integer, ByVal Abono As Boolean, Optional ByVal Albaran As Boolean = False) As String
        Dim Salida As String = ""
        Dim auxLin As String

        'Obtenemos las líneas de la cabecera:
        ' Linea 1 centrada
        Dim Lector As DataTableReader = _database.ConsultaBD_DataTableReader(gLin1CabTick)
        ' Only the first row of each query is used. If there is no row or the description is
        ' DBNull, the line is skipped entirely rather than left blank, and the same holds for
        ' every header line below.
        If Lector.Read Then
            If IsDBNull(Lector(gCampoDescripcion)) = False Then
                auxLin = GenerarLinea(Lector(gCampoDescripcion), numVenta, numdecimales, Abono, Albaran, False, True)
                ' A result that is empty or all spaces after GenerarLinea is dropped, so unused
                ' template lines add no blank rows.
                If auxLin.Trim.Length > 0 Then Salida &= auxLin & vbNewLine
            End If
        End If
        ' Línea 2 centrada
        Lector = _database.ConsultaBD_DataTableReader(gLin2CabTick)
        If Lector.Read Then
            If IsDBNull(Lector(gCampoDescripcion)) = False Then
                auxLin = GenerarLinea(Lector(gCampoDescripcion), numVenta, numdecimales, Abono, Albaran, False, True)
                If auxLin.Trim.Length > 0 Then Salida &= auxLin & vbNewLine
            End If
        End If
        ' Línea 3 centrada
        Lector = _database.ConsultaBD_DataTableReader(gLin3CabTick)
        If Lector.Read Then
            If IsDBNull(Lector(gCampoDescripcion)) = False Then
                auxLin = GenerarLinea(Lector(gCampoDescripcion), numVenta, numdecimales, Abono, Albaran, False, True)
                If auxLin.Trim.Length > 0 Then Salida &= auxLin & vbNewLine
            End If
        End If
        ' Línea 4 centrada
        Lector = _database.ConsultaBD_DataTableReader(gLin4CabTick)
        If Lector.Read Then
            If IsDBNull(Lector(gCampoDescripcion)) = False Then
                auxLin = GenerarLinea(Lector(gCampoDescripcion), numVenta, numdecimales, Abono, Albaran, False, True)
                If auxLin.Trim.Length > 0 Then Salida &= auxLin & vbNewLine
            End If
        End If
        ' Línea 5 centrada
        Lector = _database.ConsultaBD_DataTableReader(gLin5CabTick)
        If Lector.Read Then
            If IsDBNull(Lector(gCampoDescripcion)) = False Then
                auxLin = GenerarLinea(Lector(gCampoDescripcion), numVenta, numdecimales, Abono, Albaran, False, True)
                If auxLin.Trim.Length > 0 Then Salida &= auxLin & vbNewLine
            End If
        End If

        ' Inicio Factura electrónica
        Salida &= vbNewLine
        ' The blank line added just before this one is always written, even when this query
        ' returns nothing.
        Lector = _database.ConsultaBD_DataTableReader(gLin8CabTick)
        If Lector.Read Then
            If IsDBNull(Lector(gCampoDescripcion)) = False Then
                Dim Cadena As String = Lector(gCampoDescripcion)
                ' All four conditions must hold: a special invoice number is set, the ticket is a
                ' credit note, it is not a delivery note, and the template contains the
                ' invoice-number token. Otherwise the template goes through unchanged in the final
                ' Else branch.
                If numFacturaEspecial.Length > 0 And Abono = True And Albaran = False And InStr(Cadena, gCadenaNumFactura) > 0 Then
                    ' The token becomes the special number followed by the original-invoice label
                    ' in parentheses, for example "X12 (" & label & ")" when numFacturaEspecial is
                    ' "X12".
                    Cadena = Cadena.Replace(gCadenaNumFactura, numFacturaEspecial & " (" & gCadenaNumFacturaOriginal & ")")
                    If Cadena.Contains(gCadenaFechaFactura) Then
                        ' The date token is removed from the template line. The current date and
                        ' time are then added on their own line after it.
                        Cadena = Cadena.Replace(gCadenaFechaFactura, "")
                        ' Añadimos 1 línea para la factura original 
                        auxLin = GenerarLinea(Cadena, numVenta, numdecimales, Abono, Albaran, False, True)
                        If auxLin.Trim.Length > 0 Then Salida &= auxLin & vbNewLine
                        ' This runs even when the line above was dropped as blank, so the date and
                        ' time line always appears on this path.
                        Salida = String.Concat(Salida, " ", Now.ToShortDateString(), " ", Now.ToShortTimeString, vbNewLine)
                    Else
                        auxLin = GenerarLinea(Cadena, numVenta, numdecimales, Abono, Albaran, False, True)
                        If auxLin.Trim.Length > 0 Then Salida &= auxLin & vbNewLine
                    End If
                Else
                    auxLin = GenerarLinea(Lector(gCampoDescripcion), numVenta, numdecimales, Abono, Albaran, False, True)
                    If auxLin.Trim.Length > 0 Then Salida &= auxLin & vbNewLine
                End If

            End If
        End If

        ' Línea 6 centrada
        Lector = _database.ConsultaBD_DataTableReader(gLin9CabTick)
        If Lector.Read Then
            If IsDBNull(Lector(gCampoDescripcion)) = False Then
                auxLin = GenerarLinea(Lector(gCampoDescripcion), numVenta, numdecimales, Abono, Albaran, False, True)
                If auxLin.Trim.Length > 0 Then Salida &= auxLin & vbNewLine
            End If
        End If
        ' Linea 7 centrada
        Lector = _database.ConsultaBD_DataTableReader(gLin10CabTick)
        If Lector.Read Then
            If IsDBNull(Lector(gCampoDescripcion)) = False Then
                auxLin = GenerarLinea(Lector(gCampoDescripcion), numVenta, numdecimales, Abono, Albaran, False, True)
                If auxLin.Trim.Length > 0 Then Salida &= auxLin & vbNewLine
            End If
        End If
        ' Linea 8 centrada
        Lector = _database.ConsultaBD_DataTableReader(gLin11CabTick)
        If Lector.Read Then
            If IsDBNull(Lector(gCampoDescripcion)) = False Then
                auxLin = GenerarLinea(Lector(gCampoDescripcion), numVenta, numdecimales, Abono, Albaran, False, True)
                If auxLin.Trim.Length > 0 Then Salida &= auxLin & vbNewLine
            End If
        End If
        ' Linea 9 centrada
        Lector = _database.ConsultaBD_DataTableReader(gLin12CabTick)
        If Lector.Read Then
            If IsDBNull(Lector(gCampoDescripcion)) = False Then
                auxLin = GenerarLinea(Lector(gCampoDescripcion), numVenta, numdecimales, Abono, Albaran, False, True)
                If auxLin.Trim.Length > 0 Then Salida &= auxLin & vbNewLine
            End If
        End If

        ' The blank line separates the configured header from the column titles.
        Salida &= vbCrLf


        ' Cabecera 1:
        '   Cant. Artículo...
        '   PVP...
        '   Dto..
        '   Total...
        auxLin = "CANT.ARTICULO         P.V.P DTO."
        If PrecioUnit Then
            ' The title is padded with spaces so the last column ends at numCaracteres. The fixed
            ' part is 32 characters and "       P.Unit" is 13, so with numCaracteres 48 it is
            ' padded to 35. When numCaracteres is below 45, the loop adds nothing and the line is
            ' longer than numCaracteres.
            While auxLin.Length < numCaracteres - "       P.Unit".Length
                auxLin &= " "
            End While
            auxLin &= "       P.Unit"
        Else
            ' " IMPORTE" is 8 characters, so with numCaracteres 40 the 32-character title needs no
            ' padding and the line is exactly 40 characters.
            While auxLin.Length < numCaracteres - " IMPORTE".Length
                auxLin &= " "
            End While
            auxLin &= " IMPORTE"
        End If
        Salida = Salida & auxLin & vbNewLine


        ' Una línea de guiones.
        Salida = Salida & CrearGuiones(numCaracteres) & vbNewLine

        ' String.Replace is case-sensitive. It changes every "FACTURA" in the whole header,
        ' including text from the database templates, but not lowercase variants.
        If Albaran Then
            Salida = Salida.Replace("FACTURA", "ALBARAN")
        End If
        Return Salida
    End Function


End Class
