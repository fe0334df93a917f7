' Builds the totals block of a ticket that records a debt payment, as one string in which each
' printed line ends with a control separator. It reads the sale row to print invoice totals and
' the debt figures passed in by the caller. It then sums each payment column of the sale's
' payments, one query per column, and ends with blank lines reserved for a signature. The order of
' the appends is the print order.
Imports System.Drawing.Printing
Imports Configuracion
Imports Utilidades
Imports Impresion.RecibosVarios
Imports ImpresionVentas.DesgloseTickets

Partial Public Class Imprimir

    ''' <summary>
    ''' The amount parameters arrive as strings and go through FormatNumber, so each must convert to
    ''' a number or formatting throws.
    ''' </summary>
    Private Function CrearTotalesTicketCobroDeuda(numCaracteres As Integer, numVenta As Integer, numDecimales As Integer, deudainicial As String, deudapagada As String, pagadohoy As String, pendienteporpagar As String) As String
        ' Every line ends with this sequence, so appending it on its own yields an empty printed
        ' line.
        Const separador As String = Chr(27) & Chr(105)
        Dim totales As String = ""
        Dim rsforma As DataTableReader
        Dim descuentoGeneral As Double = 0

        'Linea de guiones
        totales = CrearGuiones(numCaracteres) & separador
        Dim campos As String = "descuentoGeneral, totalFactura, totalfacturasiniva, pagada"
        ' numVenta is an Integer, so the concatenated filter can only hold digits.
        Dim recordset As DataTableReader = _database.ConsultaBD_DataTableReader("select " & campos & " from ventas where numVenta=" & numVenta)
        If recordset.Read Then
            'Hay que calcular cuanto supone el descuento de la factura
            descuentoGeneral = recordset("descuentoGeneral")
            ' IsDBNull returns a Boolean, and comparing it with 0 is true when the value is not
            ' null (False equals 0).
            If IsDBNull(recordset("totalFactura")) = 0 Then
                If recordset("totalFactura") > 0 Then
                    'Total con descuento
                    Dim tratamientotxt As String = FormatNumber(recordset("totalFactura"), numDecimales, TriState.True, TriState.False, TriState.True)
                    Dim guiones As String = "-"
                    ' Pads the dash marker so that marker plus amount fill numCaracteres exactly.
                    ' With 32 characters and an 8-character amount, the marker becomes "-" plus 23
                    ' spaces.
                    While (guiones.Length < numCaracteres - tratamientotxt.Length)
                        guiones = guiones & " "
                    End While
                    totales = totales & guiones & tratamientotxt & separador
                End If

            End If
            If IsDBNull(recordset("totalfacturasiniva")) = 0 Then
                If recordset("totalfacturasiniva") > 0 Then
                    Dim tratamientotxt As String = FormatNumber(recordset("totalfacturasiniva"), numDecimales, TriState.True, TriState.False, TriState.True)
                    ' The double dash marks the pre-VAT total, against the single dash of the
                    ' total with discount above.
                    Dim guiones As String = "--"
                    While (guiones.Length < numCaracteres - tratamientotxt.Length)
                        guiones = guiones & " "
                    End While
                    totales = totales & guiones & tratamientotxt & separador
                End If

            End If

            ' The TOTAL DEUDA figure comes from the deudainicial parameter.
            Dim tratamientotxt1 As String = FormatNumber(deudainicial, numDecimales, TriState.True, TriState.False, TriState.True)
            ' "/" is floating-point division, so the label and amount are first fitted to a
            ' fraction of the width and then right-aligned to the full width. With 48 characters
            ' and a divisor of 2, the amount is padded to 13 so the block is 24 long, then 24
            ' spaces are added in front.
            While tratamientotxt1.Length < (numCaracteres / numCaracteresSinEspacioDoble) - "TOTAL DEUDA".Length
                tratamientotxt1 = " " & tratamientotxt1
            End While
            tratamientotxt1 = "TOTAL DEUDA" & tratamientotxt1
            While tratamientotxt1.Length < numCaracteres
                tratamientotxt1 = " " & tratamientotxt1
            End While

            totales = totales & tratamientotxt1 & separador
            ' The paid and pending lines print only when the sale's pagada field is 0. Any other
            ' value leaves just TOTAL DEUDA.
            If recordset("pagada") = 0 Then
                'Total pagado
                Dim tratamientotxt As String = FormatNumber(deudapagada, numDecimales, TriState.True, TriState.False, TriState.True)
                While (tratamientotxt.Length < (numCaracteres / numCaracteresSinEspacioDoble - "TOTAL PAGADO".Length))
                    tratamientotxt = " " & tratamientotxt
                End While
                tratamientotxt = "TOTAL PAGADO" & tratamientotxt
                While tratamientotxt.Length < numCaracteres
                    tratamientotxt = " " & tratamientotxt
                End While
                totales = totales & tratamientotxt & separador

                'Total pendiente a pagar
                Dim tratamientotxt3 As String = FormatNumber(pendienteporpagar, numDecimales, TriState.True, TriState.False, TriState.True)
                While (tratamientotxt3.Length < (numCaracteres / numCaracteresSinEspacioDoble) - "PENDIENTE POR PAGAR".Length)
                    tratamientotxt3 = " " & tratamientotxt3
                End While
                tratamientotxt3 = "PENDIENTE POR PAGAR" & tratamientotxt3
                While tratamientotxt3.Length < numCaracteres
                    tratamientotxt3 = " " & tratamientotxt3
                End While
                totales = totales & tratamientotxt3 & separador
            End If

        End If


        ' A blank line separates the debt figures from the payment summary.
        totales = totales & separador

        ' pagadohoy and deudapagada are printed as received, without FormatNumber, so their
        ' decimals follow the caller's text.
        Dim tratamientoFormaPago As String = TextoCentro(("PAGOS HOY " & pagadohoy), numCaracteres)
        totales = totales & tratamientoFormaPago & separador

        tratamientoFormaPago = TextoCentro(("PAGOS ANTERIORES " & deudapagada), numCaracteres)
        totales = totales & tratamientoFormaPago & separador

        'Cargamos las formas que se han usado
        tratamientoFormaPago = ""
        ' SUM over this sale's payment rows gives NULL when there are none. The line is then left
        ' empty but still centered and appended, so the payment section always has the same number
        ' of lines.
        rsforma = _database.ConsultaBD_DataTableReader("SELECT SUM(valeTotal) as importe from Pagos INNER JOIN Ventas ON Ventas.numVenta=pagos.numFactura WHERE Ventas.numVenta=" & numVenta)
        If rsforma.Read Then
            If (IsDBNull(rsforma.Item("importe")) = 0) Then
                ' The amount is turned into text with CStr before GenerarLinea receives it,
                ' together with the sale number and decimals.
                tratamientoFormaPago = GenerarLinea(CStr(rsforma.Item("importe")), numVenta, numDecimales, False, False, False, False)
            End If
        End If
        tratamientoFormaPago = TextoCentro(tratamientoFormaPago, numCaracteres)
        totales = totales & tratamientoFormaPago & separador

        tratamientoFormaPago = ""
        rsforma = _database.ConsultaBD_DataTableReader("SELECT SUM(material) as importe from Pagos INNER JOIN Ventas ON Ventas.numVenta=pagos.numFactura WHERE Ventas.numVenta=" & numVenta)
        If rsforma.Read Then
            If (IsDBNull(rsforma.Item("importe")) = 0) Then
                tratamientoFormaPago = GenerarLinea(CStr(rsforma.Item("importe")), numVenta, numDecimales, False, False, False, False)
            End If
        End If
        tratamientoFormaPago = TextoCentro(tratamientoFormaPago, numCaracteres)
        totales = totales & tratamientoFormaPago & separador

        tratamientoFormaPago = ""
        rsforma = _database.ConsultaBD_DataTableReader("SELECT SUM(loteria) as importe from Pagos INNER JOIN Ventas ON Ventas.numVenta=pagos.numFactura WHERE Ventas.numVenta=" & numVenta)
        If rsforma.Read Then
            If (IsDBNull(rsforma.Item("importe")) = 0) Then
                tratamientoFormaPago = GenerarLinea(CStr(rsforma.Item("importe")), numVenta, numDecimales, False, False, False, False)
            End If
        End If
        tratamientoFormaPago = TextoCentro(tratamientoFormaPago, numCaracteres)
        totales = totales & tratamientoFormaPago & separador

        tratamientoFormaPago = ""
        rsforma = _database.ConsultaBD_DataTableReader("SELECT SUM(tarjeta) as importe from Pagos INNER JOIN Ventas ON Ventas.numVenta=pagos.numFactura WHERE Ventas.numVenta=" & numVenta)
        If rsforma.Read Then
            If (IsDBNull(rsforma.Item("importe")) = 0) Then
                tratamientoFormaPago = GenerarLinea(CStr(rsforma.Item("importe")), numVenta, numDecimales, False, False, False, False)
            End If
        End If
        tratamientoFormaPago = TextoCentro(tratamientoFormaPago, numCaracteres)
        totales = totales & tratamientoFormaPago & separador

        tratamientoFormaPago = ""
        rsforma = _database.ConsultaBD_DataTableReader("SELECT SUM(bizum) as importe from Pagos INNER JOIN Ventas ON Ventas.numVenta=pagos.numFactura WHERE Ventas.numVenta=" & numVenta)
        If rsforma.Read Then
            If (IsDBNull(rsforma.Item("importe")) = 0) Then
                tratamientoFormaPago = GenerarLinea(CStr(rsforma.Item("importe")), numVenta, numDecimales, False, False, False, False)
            End If
        End If
        tratamientoFormaPago = TextoCentro(tratamientoFormaPago, numCaracteres)
        totales = totales & tratamientoFormaPago & separador

        tratamientoFormaPago = ""
        ' Unlike the columns above, the cash result is added as GenerarLinea returns it, without
        ' TextoCentro. Because the aggregate yields a single row, the loop body runs at most once.
        rsforma = _database.ConsultaBD_DataTableReader("SELECT SUM(efectivo) as importe from Pagos INNER JOIN Ventas ON Ventas.numVenta=pagos.numFactura WHERE Ventas.numVenta=" & numVenta)
        While rsforma.Read
            If (IsDBNull(rsforma.Item("importe")) = 0) Then
                tratamientoFormaPago = tratamientoFormaPago + GenerarLinea(CStr(rsforma.Item("importe")), numVenta, numDecimales, False, False, False, False)
            End If
        End While
        totales = totales & tratamientoFormaPago & separador

        'Almacenamos el numero de lineas en blanco que va a a necesitar la firma
        Dim numeroLineas As Integer = ObtenerNumLineasEnBlanco()

        ' The bounds are inclusive, so numeroLineas + 1 separators are added. A value of 3 gives 4
        ' blank lines.
        For i As Integer = 0 To numeroLineas
            totales = totales & separador
        Next

        ' The caller receives raw text with its separators embedded and must send it to the
        ' printer unchanged.
        Return totales
    End Function


End Class
