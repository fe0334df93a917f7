' Builds the fixed-width text blocks of a printed sale: one line per sold item for tickets and
' boletas, the item list of a gift ticket, the description and total of a flower-arrangement
' receipt, and the closing reason of a gift ticket. Each method returns a string with vbNewLine
' separators for the caller to join with other sections. The line builders follow the same
' pattern: a right-aligned amount string is built first, and the description is cut or padded to
' whatever width remains. They depend on the class's shared settings PrecioUnit, CadenaPrecioUnit
' and CadenaImporteUnit, which fix the column widths, and on _database for every query.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports Impresion
Imports ThoughtWorks.QRCode.Codec
Imports ImpresionVentas.FacturaElectronica
Imports FacturacionElectronicaPV

Partial Public Class Imprimir

    ''' <summary>
    ''' For sale numbers up to 1487, no items are read and only a padded caption line from
    ''' strLinDetalle and strTitDetalles is returned.
    ''' </summary>
    Private Function CrearDetallesTicket(ByVal numCaracteres As Integer, ByVal numVenta As Integer, ByVal numDecimales As Integer, ByVal abono As Boolean, Optional ByVal albaran As Boolean = False) As String
        Dim cadena = ""
        If numVenta > 1487 Then
            Dim precio As String = "precio"
            Dim importe As String = "importe"
            Dim cantidad As String = "cantidad"
            ' A refund reads the refund price and amount columns and negates the quantity in SQL;
            ' a delivery note then replaces all three, so albaran takes precedence when both flags
            ' are set.
            If abono Then
                precio = "abono"
                importe = "importeabono"
                cantidad = "-cantidad"
            End If

            If albaran Then
                precio = "preciosinoferta"
                importe = "importesinoferta"
                cantidad = "cantidad"
            End If
            ' The store code, till number and sale number are concatenated into the SQL text as
            ' quoted literals.
            Dim consultaDetalles As String = "select descripcion, " & cantidad & " as cantidad, " & precio & " as precio, " & importe & " as importe, p.oferta " +
                "FROM " & eGlobal.TablaAsociadosVentas & " v, " & eGlobal.TablaAsociadosProductos & " p " +
                "WHERE v.cod_tienda=p.cod_tienda AND v.cod_caja=p.cod_caja AND v.num_venta=p.num_venta AND v.cod_tienda='" & eGlobal.Settings.CodigoTienda & "' and v.num_caja='" & eGlobal.Settings.NumCaja & "' AND v.num_venta='" & numVenta & "'"
            Dim dtrDetallesVenta As DataTableReader = _database.ConsultaBD_DataTableReader(consultaDetalles)

            While dtrDetallesVenta.Read
                Dim cantidadLinea As Double = CDbl(dtrDetallesVenta("cantidad"))
                Dim precioLinea As Double = CDbl(dtrDetallesVenta("precio"))
                ' The line's amount, under the IMPORTE caption. Digit grouping is off so the number
                ' has no thousands separators and its width stays predictable.
                Dim aux = FormatNumber(CDbl(dtrDetallesVenta("importe")), numDecimales, , , TriState.False)
                ' For a refund, the sign is added after formatting, so it counts toward the padded
                ' width below.
                If abono Then
                    aux = "-" & aux
                End If
                ' With unit prices, the amount is right-aligned to the unit-price caption width
                ' and the price is put straight in front of it. Otherwise the amount is aligned
                ' to the amount caption width and gets one leading space.
                If PrecioUnit Then
                    While aux.Length < CadenaPrecioUnit.Length
                        aux = " " & aux
                    End While
                    aux = FormatNumber(precioLinea, numDecimales, , , TriState.False) & aux
                Else
                    While aux.Length < CadenaImporteUnit.Length
                        aux = " " & aux
                    End While
                    aux = " " & aux
                End If

                'Escribo ahora la descrición del producto que la ajusto al acho del ticket.
                'Primero compruebo si esta en oferta
                If dtrDetallesVenta("oferta") = "S" Or dtrDetallesVenta("oferta") = "s" Then
                    aux = "*" & aux
                End If
                If dtrDetallesVenta("oferta") = "X" Or dtrDetallesVenta("oferta") = "x" Then
                    aux = "%" & aux
                End If
                If dtrDetallesVenta("oferta") = Comillas Then
                    aux = "+" & aux
                End If
                ' The quantity is taken from the raw column value without FormatNumber, so its
                ' text depends on the stored type and the current culture.
                Dim desc As String = dtrDetallesVenta("cantidad") & " x " & dtrDetallesVenta("descripcion")
                If abono Then
                    desc = "-" & desc
                End If
                ' Worked example: with numCaracteres 32 and an amount block of 10 characters, 22
                ' are left; a 30-character description is cut to 19 characters plus "...", giving
                ' exactly 22.
                If desc.Length > (numCaracteres - aux.Length) Then
                    desc = desc.Substring(0, numCaracteres - aux.Length - 3) & "..."
                Else
                    While desc.Length < (numCaracteres - aux.Length)
                        desc = desc & " "
                    End While
                End If
                aux = desc & aux
                ' Every line, including the last, ends with vbNewLine.
                cadena = cadena & aux & vbNewLine
            End While
        Else
            Dim linea As String = strLinDetalle
            If PrecioUnit Then
                While linea.Length < CadenaPrecioUnit.Length
                    linea = " " & linea
                End While
                ' With unit prices, the caption gets a euro sign in front, which widens it by two
                ' characters before the description caption is padded.
                linea = " €" & linea
            Else
                While linea.Length < CadenaImporteUnit.Length
                    linea = " " & linea
                End While
            End If
            Dim desc As String = strTitDetalles
            While desc.Length < (numCaracteres - linea.Length)
                desc = desc & " "
            End While
            linea = desc & linea
            cadena = cadena & linea & vbNewLine
        End If
        Return cadena
    End Function

    ''' <summary>
    ''' Works like the ticket detail without refund, delivery-note or offer handling, and returns an
    ''' empty string for sale numbers up to 1491 instead of a caption.
    ''' </summary>
    Private Function CrearDetallesBoleta(ByVal numCaracteres As Integer, ByVal numVenta As Integer, ByVal numDecimales As Integer) As String
        Dim cadena = ""
        If (numVenta > 1491) Then
            Dim dtrDetallesBoleta As DataTableReader = _database.ConsultaBD_DataTableReader("select descripcion, cantidad as cantidad, precio as precio, importe as importe " +
                "FROM " & eGlobal.TablaAsociadosVentas & " v, " & eGlobal.TablaAsociadosProductos & " p " +
                "WHERE v.cod_tienda=p.cod_tienda AND v.cod_caja=p.cod_caja AND v.num_venta=p.num_venta AND v.cod_tienda='" & eGlobal.Settings.CodigoTienda & "' and v.num_caja='" & eGlobal.Settings.NumCaja & "' AND v.num_venta='" & numVenta & "'")
            While dtrDetallesBoleta.Read
                ' The column value is passed to FormatNumber directly, without CDbl.
                Dim aux = FormatNumber(dtrDetallesBoleta("importe"), numDecimales, , , TriState.False)
                If PrecioUnit Then
                    While aux.Length < CadenaPrecioUnit.Length
                        aux = " " & aux
                    End While
                    aux = FormatNumber(dtrDetallesBoleta("precio"), numDecimales, , , TriState.False) & aux
                Else
                    While aux.Length < CadenaImporteUnit.Length
                        aux = " " & aux
                    End While
                    aux = " " & aux
                End If
                Dim desc As String = dtrDetallesBoleta("cantidad") & " x " & dtrDetallesBoleta("descripcion")
                If desc.Length > (numCaracteres - aux.Length) Then
                    desc = desc.Substring(0, numCaracteres - aux.Length - 3) & "..."
                Else
                    While desc.Length < (numCaracteres - aux.Length)
                        desc = desc & " "
                    End While
                End If
                aux = desc & aux
                cadena = cadena & aux & vbNewLine
            End While
        End If
        Return cadena
    End Function


    ''' <summary>
    ''' Each item string is printed as given, with no width fitting, followed by a dashed rule
    ''' across the full width.
    ''' </summary>
    Private Function CrearDetallesTicketRegalo(ByVal numCaracteres As Integer, ByVal ListaProductosTicket As List(Of String)) As String
        Dim cadena = ""
        For Each producto In ListaProductosTicket
            cadena += producto & vbNewLine
        Next
        cadena += CrearGuiones(numCaracteres) & vbNewLine
        Return cadena
    End Function

    Private Function CrearDetallesTicketResguardoArreglo(numCaracteres As Integer, numArreglo As Long) As String
        Dim cadena As String = ""
        ' Both texts start from Comillas and take each row's description with nothing in between,
        ' so several rows of the same kind run together on one line.
        Dim Encabezado = Comillas
        Dim Ingredientes = Comillas

        Dim consultaDetalles = "select descripcion, tipoitem, importe from VentasConfeccionArreglosProductosFloristeria where NumArreglo=" & numArreglo
        Dim dtrDetallesVenta As DataTableReader = _database.ConsultaBD_DataTableReader(consultaDetalles)
        While dtrDetallesVenta.Read
            ' Only rows whose tipoitem is exactly "E" go to the header; every other value,
            ' including lowercase, goes to the ingredients.
            If dtrDetallesVenta("tipoitem") = "E" Then
                Encabezado += dtrDetallesVenta("descripcion")
            Else
                Ingredientes += dtrDetallesVenta("descripcion")
            End If
        End While

        cadena += Encabezado & vbNewLine
        cadena += Ingredientes & vbNewLine

        Return cadena
    End Function

    Private Function CrearTotalesTicketTicketResguardoArreglo(numCaracteres As Integer, numArreglo As Long) As String
        Dim cadena As String = ""
        cadena = CrearGuiones(numCaracteres) & vbNewLine

        cadena += CadenaImporteTotal & vbNewLine

        Dim aux As String = ""

        ' Grouping by NumArreglo yields at most one row; if there is none, aux stays empty and the
        ' total prints as a blank line.
        Dim consultaDetalles = "select sum(Importe) as total, sum(ImporteIva) as totaliva from VentasConfeccionArreglosProductosFloristeria where NumArreglo=" & numArreglo & " group by VentasConfeccionArreglosProductosFloristeria.NumArreglo"
        Dim dtrDetallesVenta As DataTableReader = _database.ConsultaBD_DataTableReader(consultaDetalles)
        While dtrDetallesVenta.Read
            ' The total is printed through ToString, without FormatNumber, so it follows the
            ' current culture and is not rounded to a fixed number of decimals.
            aux = dtrDetallesVenta("total").ToString()
        End While

        ' Wraps the total into chunks of numCaracteres, using 1-based Mid positions. For example,
        ' with 70 characters and width 32, the lines cover 1–32 and 33–64, then the remaining 6
        ' characters, and iniLinea becomes 71, which ends the loop.
        Dim iniLinea As Integer = 1
        If aux.Length > numCaracteres Then
            cadena += Mid(aux, iniLinea, numCaracteres) & vbNewLine
            iniLinea = numCaracteres + 1
            While iniLinea <= aux.Length()
                If aux.Substring(iniLinea - 1).Length > numCaracteres Then
                    cadena += Mid(aux, iniLinea, numCaracteres) & vbNewLine
                    iniLinea = iniLinea + numCaracteres
                Else
                    cadena += aux.Substring(iniLinea - 1) & vbNewLine
                    iniLinea = aux.Length() + 1
                End If
            End While
        Else
            cadena += aux & vbNewLine
        End If


        ' Trailing empty lines are appended, as many as ObtenerNumLineasEnBlanco returns.
        Dim numLineasEnBlanco As Integer = ObtenerNumLineasEnBlanco()
        For i As Integer = 1 To numLineasEnBlanco
            cadena += vbNewLine
        Next

        Return cadena
    End Function

    ''' <summary>
    ''' Uses only the first row of TempTicketRegalo; when the table is empty, the reason stays empty
    ''' and only line breaks are returned.
    ''' </summary>
    Private Function CrearTotalesTicketRegalo(numCaracteres As Integer)
        Dim cadena As String = ""

        Dim Motivo As String = ""

        Dim consultaMotivo As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT tmpregalo, motivodev FROM TempTicketRegalo")
        If consultaMotivo.Read Then
            Motivo = consultaMotivo("motivodev")
        End If



        ' The assignment replaces cadena, so the returned text begins with the fitted reason,
        ' followed by two line breaks and the configured blank lines.
        cadena = CortarTextoLargo(numCaracteres, Motivo)


        cadena += vbNewLine & vbNewLine

        Dim numLineasEnBlanco As Integer = ObtenerNumLineasEnBlanco()
        For i As Integer = 1 To numLineasEnBlanco
            cadena += vbNewLine
        Next

        Return cadena
    End Function

End Class
