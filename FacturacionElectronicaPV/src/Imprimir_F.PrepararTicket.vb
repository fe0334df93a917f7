' Builds the plain-text body of a fixed-width sales ticket for one invoice number.
' PrepararDetalleArticulosTicket returns the article lines, sale data, payment forms and the
' configured legend. PrepararEncabezadoTicket returns the tax lines, subtotal, discount,
' retention, TOTAL, a thank-you line and the print date and time. Both read through oConexionNet
' and pad with spaces so that labels and amounts fill Ancho columns. Each ends with the number of
' blank lines given by Interlineado_Despues_Final_Total, and each returns a string without
' printing anything.
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms

Partial Public Class Imprimir_F

    ''' <summary>
    ''' Every query in both methods goes through this connection, so it must be assigned before
    ''' either method is called.
    ''' </summary>
    Dim oConexionNet As ConexionNet
    ''' <summary>
    ''' PrepararEncabezadoTicket has a parameter with the same name that shadows this field, so that
    ''' method formats amounts with the value passed in.
    ''' </summary>
    Dim Decimales_Importes As Integer

    ''' <summary>
    ''' Builds the closing block of the ticket: a separator, one line per tax row, the nonzero
    ''' totals, a centred short rule, the TOTAL line, the thanks, the current date and time, and
    ''' trailing blank lines.
    ''' </summary>
    Private Function PrepararEncabezadoTicket(Ancho As Integer, Factura As Integer, Decimales_Importes As Integer) As String
        Dim Resultado As String = ""
        Dim lectorCliente As DataTableReader
        Dim Total_Factura As Double = 0

        Resultado = Me.Linea_Separadora(Ancho) & vbCrLf

        Dim Texto_Impuestos As String = ""

        Dim cadenaSQL As String = ""
        ' The RIGHT JOIN keeps the sale row even when it has no retention record, while the INNER
        ' JOIN drops it when no client matches Cliente_ID.
        cadenaSQL = "SELECT F_Venta_Encabezado.Numero_Factura, F_Venta_Encabezado.Tipo_Venta, F_Venta_Encabezado.Fecha, F_Venta_Encabezado.Fecha_Sistema, F_Venta_Encabezado.Total_Descuentos, F_Venta_Encabezado.Credito_Contado, F_Venta_Encabezado.VENCE, F_Clientes.Clave, F_Clientes.Razon_Social, F_Clientes.Direccion, F_Clientes.CP, F_Clientes.Colonia, F_Clientes.Telefono, F_Clientes.NO_INT, F_Venta_Encabezado.Nombre_Vendedor, F_Retencion.Total_Impuesto_Retenido FROM (F_Retencion RIGHT JOIN F_Venta_Encabezado ON F_Retencion.Folio_Documento = F_Venta_Encabezado.Folio) INNER JOIN F_Clientes ON F_Venta_Encabezado.Cliente_ID = F_Clientes.Ruta WHERE (((F_Venta_Encabezado.Numero_Factura)= " & Factura & "));"

        lectorCliente = oConexionNet.ConsultaBD_DataTableReader(cadenaSQL)

        Dim lectorTotales As DataTableReader
        Dim Fecha As String
        Dim FechaSistema As String
        Dim Interlineado As Integer
        Dim Importe_Impuesto As Double
        Dim Base_Impuesto As Double

        ' Each returned row appends one line to Texto_Impuestos, and the whole block is added
        ' after the opening separator.
        While lectorCliente.Read
            Importe_Impuesto = CDbl(lectorCliente("Importe_Impuesto"))
            ' This rounds to 6 places before truncating so that float noise does not lose a cent.
            ' For example, 0.29 gives 28.999999999999996, which rounds to 29 and comes back as
            ' 0.29. A value of 12.345 becomes 1234.5 and truncates to 12.34.
            Importe_Impuesto = Math.Truncate(Math.Round(100 * Importe_Impuesto, 6)) / 100
            Base_Impuesto = CDbl(lectorCliente("Total_Importe") - Importe_Impuesto)
            Base_Impuesto = Math.Truncate(Math.Round(100 * Base_Impuesto, 6)) / 100
            Texto_Impuestos = Texto_Impuestos & Me.Alinea_Columnas(CStr(Me.Sangria() & " " & lectorCliente("Nombre_Impuesto") & ":"), "", FormatNumber(Importe_Impuesto, Decimales_Importes), Ancho) & vbCrLf
        End While

        Resultado = Resultado & Texto_Impuestos

        lectorTotales = oConexionNet.ConsultaBD_DataTableReader("SELECT * FROM F_Venta_Totales_VIEW WHERE Numero_Factura = " & Factura)

        Dim Neto As String
        Dim SubTotal As String
        Dim Total_Descuento As String
        Dim Total_Impuesto_Retenido As String

        ' When the totals view has no row for the invoice, the totals are skipped, but the thanks
        ' and the timestamp are still appended.
        If lectorTotales.Read = True Then

            Total_Factura = CDbl(lectorTotales("Total_Importe"))

            ' The DBNull test has to come first, because comparing a DBNull value with 0 would
            ' throw.
            If Not IsDBNull(lectorTotales("SubTotal")) Then
                If lectorTotales("SubTotal") <> 0 Then
                    SubTotal = FormatNumber(lectorTotales("SubTotal"), Decimales_Importes)
                    Dim Cadena As String = "Subtotal " & lectorTotales("Tipo_Venta") & ":"

                    ' Pads the label until the label and the amount together fill Ancho. With
                    ' Ancho 40 and an 8-character amount, the label grows to 32. A longer label is
                    ' left as is, so the line exceeds Ancho.
                    Do While Cadena.Length < (Ancho - SubTotal.Length)
                        Cadena = Cadena & " "
                    Loop

                    Resultado = Resultado & Cadena & SubTotal & vbCrLf

                End If
            End If

            If Not IsDBNull(lectorTotales("Total_Descuentos")) Then
                If lectorTotales("Total_Descuentos") <> 0 Then
                    Total_Descuento = FormatNumber(lectorTotales("Total_Descuentos"), Decimales_Importes)

                    Dim Cadena As String = "Descuento " & lectorTotales("Tipo_Descuento") & ":"

                    Do While Cadena.Length < (Ancho - Total_Descuento.Length)
                        Cadena = Cadena & " "
                    Loop

                    Resultado = Resultado & Cadena & Total_Descuento & vbCrLf

                End If
            End If

            If Not IsDBNull(lectorTotales("Total_Impuesto_Retenido")) Then
                ' Retention is shown only when it is positive, whereas subtotal and discount are
                ' shown for any nonzero value.
                If lectorTotales("Total_Impuesto_Retenido") > 0 Then
                    Total_Impuesto_Retenido = FormatNumber(lectorTotales("Total_Impuesto_Retenido"), Decimales_Importes)

                    Dim Cadena As String = "Retención "

                    Do While Cadena.Length < (Ancho - Total_Impuesto_Retenido.Length)
                        Cadena = Cadena & " "
                    Loop

                    Resultado = Resultado & Cadena & Total_Impuesto_Retenido & vbCrLf

                End If
            End If

            Resultado = Resultado & Me.Centrar_Texto(Me.Linea_Separadora(11), Ancho) & vbCrLf

            Neto = FormatNumber(lectorTotales("Total_Importe"), Decimales_Importes)

            ' With Ancho 40 the limit is 40/2 - 6 = 14, so an 8-character amount gets 6 leading
            ' spaces. After "TOTAL " is added, the text is right-aligned to 40, which places it in
            ' the right half of the line.
            Do While Neto.Length < Ancho / 2 - "TOTAL ".Length
                Neto = " " & Neto
            Loop

            Neto = "TOTAL " & Neto

            Do While Neto.Length < Ancho
                Neto = " " & Neto
            Loop

            Resultado = Resultado & Neto & vbCrLf

        End If

        Resultado = Resultado & vbCrLf
        Resultado = Resultado & vbCrLf
        Resultado = Resultado & vbCrLf
        Resultado = Resultado & "GRACIAS POR SU COMPRA" & vbCrLf
        Resultado = Resultado & Me.Linea_Separadora(Ancho) & vbCrLf

        'Fecha Operacion y Sistema
        Fecha = System.DateTime.Now.ToShortDateString
        ' This uses the current clock in 12-hour form with an AM/PM designator, not the times
        ' stored with the sale.
        FechaSistema = Format(System.DateTime.Now, "hh:mm:ss tt")

        ' Left-pads the time so that the date sits at the left edge and the time ends at column
        ' Ancho.
        Do While FechaSistema.Length < (Ancho - Fecha.Length)
            FechaSistema = " " & FechaSistema
        Loop

        Resultado = Resultado & Fecha & FechaSistema & vbCrLf

        ' A result of zero or less adds no blank lines.
        Interlineado = Me.Interlineado_Despues_Final_Total()
        For i As Integer = 1 To Interlineado
            Resultado = Resultado & vbCrLf
        Next

        Return Resultado

    End Function

    ''' <summary>
    ''' Builds the article list, the item count, the sale date, time and seller, the payment forms,
    ''' and the configured legend for the invoice.
    ''' </summary>
    Private Function PrepararDetalleArticulosTicket(Ancho As Integer, Factura As Long) As String
        Dim Resultado As String = ""
        Dim lectorGenerico As DataTableReader
        Dim cadenaSQL As String = "SELECT * FROM F_Venta_Encabezado WHERE Numero_Factura = " & Factura

        lectorGenerico = oConexionNet.ConsultaBD_DataTableReader(cadenaSQL)

        Dim Interlineado As Integer
        Dim Texto As String
        Dim lectorArticulos As DataTableReader
        Dim Linea As String
        Dim Posicion As Integer

        ' When no header row matches, only the trailing blank lines are returned.
        If lectorGenerico.Read = True Then

            lectorArticulos = oConexionNet.ConsultaBD_DataTableReader("SELECT * FROM F_Venta_Cuerpo_VIEW WHERE Numero_Factura = " & Factura)

            While lectorArticulos.Read

                ' Each view row is passed to Ajusta_Texto, and results that are blank after
                ' trimming are dropped.
                Linea = Me.Ajusta_Texto(CStr(lectorArticulos("Costo_Unitario")), Ancho)

                If Trim(Linea).Length > 0 Then
                    Resultado = Resultado & Linea & vbCrLf
                End If

            End While

            Resultado = Resultado & vbCrLf

            Texto = CStr("         Número de artículos vendidos " & lectorGenerico("Cantidad_Partidas") & " " & lectorGenerico("Unidad_Medida"))
            Resultado = Resultado & Me.Alinea_Izquierda(Texto, Ancho) & vbCrLf

            ' Date and time here come from the stored sale, unlike the print stamp in
            ' PrepararEncabezadoTicket.
            Texto = "Fecha: " & FormatDateTime(CDate(lectorGenerico("Fecha")), DateFormat.ShortDate)
            Resultado = Resultado & Me.Alinea_Izquierda(Texto, Ancho) & vbCrLf

            Texto = "Hora: " & FormatDateTime(CDate(lectorGenerico("Fecha_Sistema")), DateFormat.ShortTime)
            Resultado = Resultado & Me.Alinea_Izquierda(Texto, Ancho) & vbCrLf

            Texto = CStr("Vendedor: " & lectorGenerico("Clave_Vendedor") & " " & lectorGenerico("Nombre_Vendedor"))
            Resultado = Resultado & Me.Alinea_Izquierda(Texto, Ancho) & vbCrLf

            Resultado = Resultado & vbCrLf

            Texto = Me.Ajusta_Texto("Forma de pago", Ancho)
            Resultado = Resultado & Me.Alinea_Izquierda(Texto, Ancho) & vbCrLf

            Resultado = Resultado & Me.Linea_Separadora(Ancho) & vbCrLf

            ' The first header row has already been read. The loop below continues the same
            ' reader, so each further header row for this invoice adds one payment-form line.
            Texto = CStr(lectorGenerico("Forma_Pago"))
            Resultado = Resultado & Me.Alinea_Izquierda(Texto, Ancho) & vbCrLf

            While lectorGenerico.Read
                Texto = CStr(lectorGenerico("Forma_Pago"))
                Resultado = Resultado & Me.Alinea_Izquierda(Texto, Ancho) & vbCrLf
            End While

            Resultado = Resultado & Me.Linea_Separadora(Ancho) & vbCrLf

            cadenaSQL = "SELECT Leyenda_Ticket FROM F_Configuracion"
            ' The reader is replaced here, so no header field can be read after this point.
            lectorGenerico = oConexionNet.ConsultaBD_DataTableReader(cadenaSQL)

            If lectorGenerico.Read Then
                If Not IsDBNull(lectorGenerico("Leyenda_Ticket")) Then
                    If lectorGenerico("Leyenda_Ticket").ToString.Length > 0 Then
                        ' Longer legends are cut into Ancho-sized pieces with the 1-based Mid. For
                        ' example, 95 characters with Ancho 40 give pieces at 1, 41 and 81 of 40,
                        ' 40 and 15 characters.
                        If lectorGenerico("Leyenda_Ticket").ToString.Length > Ancho Then
                            Posicion = 1
                            Do While Posicion <= lectorGenerico("Leyenda_Ticket").ToString.Length
                                Resultado = Resultado & Mid(CStr(lectorGenerico("Leyenda_Ticket")), Posicion, Ancho) & vbCrLf
                                Posicion = Posicion + Ancho
                            Loop
                        Else
                            Resultado = Resultado & lectorGenerico("Leyenda_Ticket") & vbCrLf
                        End If
                    End If
                End If
            End If

        End If

        ' This adds the same trailing spacing as PrepararEncabezadoTicket, and it applies even
        ' when the invoice was not found.
        Interlineado = Me.Interlineado_Despues_Final_Total()
        For i As Integer = 1 To Interlineado
            Resultado = Resultado & vbCrLf
        Next

        Return Resultado

    End Function

End Class
