' Builds the header text of a sales-invoice ticket as one string, adding one formatted line at a
' time. It reads the first point-of-sale row for eight descriptive lines and several legend
' prefixes. When a sale id is given, it also reads that sale to replace the emission date and
' notice number, and, if the sale has a discount, the discount legends. The document label comes
' from the point-of-sale row, then the SimboloMonetario argument, then optionally the sale's
' invoice type, each overriding the one before. The point-of-sale reader stays open to the end
' because the later legend lines still read from it.
Imports System.Drawing.Printing
Imports System.Management

Partial Public Class ImprimirVF_T
#Region "Declaraciones variables"
#End Region

#Region "Metodos Personales"

    'Encabezado del ticket de Factura de Venta
    Private Function TicketFV(CaracteresLinea As Integer, IdVenta As Long, IdEntidadFinanciera As Integer, SimboloMonetario As String) As String
        ' Accumulates every header line; it is returned unchanged, and so empty, when the
        ' point-of-sale query yields no row.
        Dim respuesta = ""
        ''' ******************************************
        ''' *****  Escribimos el los puntos de venta
        ''' ******************************************
        Dim readerPuntosVenta As DataTableReader
        ' Only the first row of this query is ever read; any further rows are ignored.
        readerPuntosVenta = conexion.ConsultaBD_DataTableReader(My.Resources.SELECT_PuntosVenta)

        If readerPuntosVenta.Read() Then
            ' One bold flag from the point-of-sale row applies to all eight descriptive lines.
            ' Each DBNull column is turned into an empty string so Centrado always receives text.
            Dim negrita = CBool(readerPuntosVenta(Diccionario.Fields.Negrita))
            'Linea descriptiva 1
            respuesta += Centrado(IIf(IsDBNull(readerPuntosVenta(Diccionario.Fields.LineaDescriptiva1)), "", readerPuntosVenta(Diccionario.Fields.LineaDescriptiva1)), CaracteresLinea, negrita, HorizontalAlignment.Left)

            'Linea descriptiva 2
            respuesta += Centrado(IIf(IsDBNull(readerPuntosVenta(Diccionario.Fields.LineaDescriptiva2)), "", readerPuntosVenta(Diccionario.Fields.LineaDescriptiva2)), CaracteresLinea, negrita, HorizontalAlignment.Left)

            'Linea descriptiva 3
            respuesta += Centrado(IIf(IsDBNull(readerPuntosVenta(Diccionario.Fields.LineaDescriptiva3)), "", readerPuntosVenta(Diccionario.Fields.LineaDescriptiva3)), CaracteresLinea, negrita, HorizontalAlignment.Left)

            'Linea descriptiva 4
            respuesta += Centrado(IIf(IsDBNull(readerPuntosVenta(Diccionario.Fields.LineaDescriptiva4)), "", readerPuntosVenta(Diccionario.Fields.LineaDescriptiva4)), CaracteresLinea, negrita, HorizontalAlignment.Left)

            'Linea descriptiva 5
            respuesta += Centrado(IIf(IsDBNull(readerPuntosVenta(Diccionario.Fields.LineaDescriptiva5)), "", readerPuntosVenta(Diccionario.Fields.LineaDescriptiva5)), CaracteresLinea, negrita, HorizontalAlignment.Left)

            'Linea descriptiva 6
            respuesta += Centrado(IIf(IsDBNull(readerPuntosVenta(Diccionario.Fields.LineaDescriptiva6)), "", readerPuntosVenta(Diccionario.Fields.LineaDescriptiva6)), CaracteresLinea, negrita, HorizontalAlignment.Left)

            'Linea descriptiva 7
            respuesta += Centrado(IIf(IsDBNull(readerPuntosVenta(Diccionario.Fields.LineaDescriptiva7)), "", readerPuntosVenta(Diccionario.Fields.LineaDescriptiva7)), CaracteresLinea, negrita, HorizontalAlignment.Left)

            'Linea descriptiva 8
            respuesta += Centrado(IIf(IsDBNull(readerPuntosVenta(Diccionario.Fields.LineaDescriptiva8)), "", readerPuntosVenta(Diccionario.Fields.LineaDescriptiva8)), CaracteresLinea, negrita, HorizontalAlignment.Left)

            'Leyenda Factura de venta
            respuesta += My.Resources.FACTURA_DE_VENTA

            'Fecha de emision en el formato fdia/mes/año
            Dim fechaEmision = Format(Now, "dd/MM/yyyy")
            ' The time is added only for widths of 32 characters or more; for example, a 24-column
            ' ticket shows only the date.
            If CaracteresLinea >= 32 Then
                fechaEmision += " " & Now.ToShortTimeString
            End If
            'Variables Nro. de Aviso aviso
            Dim nroAviso = My.Resources.AVISO
            ' These defaults from resources are kept unless the sale read below has a discount
            ' greater than zero, in which case all five are replaced.
            Dim ventas = My.Resources.ventas
            Dim ventaMonedaExtr = My.Resources.ventaMonedaExtr
            Dim nroAvisoVentaMonedaExtr = My.Resources.nroAvisoVentaMonedaExtr
            Dim totalVenta = My.Resources.totalVenta
            ' Stays empty unless the discount branch fills it from the sale.
            Dim efectivo = ""

            'Verificar si la factura tiene descuento global para mostrar el aviso correspondiente
            Dim TieneDescuentoGlobal = False

            ' With no positive sale id, the current date and time and the resource defaults are
            ' used as they are.
            If IdVenta > 0 Then

                ' SimboloMonetario is inserted between each pair of the ten query fragments, and
                ' the sale id is appended at the very end.
                Dim consultaVenta As String = My.Resources.SELECT_Venta_Parte1 & SimboloMonetario &
                        My.Resources.SELECT_Venta_Parte2 & SimboloMonetario &
                        My.Resources.SELECT_Venta_Parte3 & SimboloMonetario &
                        My.Resources.SELECT_Venta_Parte4 & SimboloMonetario &
                        My.Resources.SELECT_Venta_Parte5 & SimboloMonetario &
                        My.Resources.SELECT_Venta_Parte6 & SimboloMonetario &
                        My.Resources.SELECT_Venta_Parte7 & SimboloMonetario &
                        My.Resources.SELECT_Venta_Parte8 & SimboloMonetario &
                        My.Resources.SELECT_Venta_Parte9 & SimboloMonetario &
                        My.Resources.SELECT_Venta_Parte10 &
                        IdVenta
                Dim reader = conexion.ConsultaBD_DataTableReader(consultaVenta)

                If reader.Read() Then
                    ' The sale's stored date replaces the current date. The time comes from the
                    ' separate FechaHoraReal column and is added only when that column is not null
                    ' and the width is at least 32.
                    fechaEmision = Format(IIf(IsDBNull(reader(Diccionario.Fields.FechaHora)), "", reader(Diccionario.Fields.FechaHora)), "dd/MM/yyyy")
                    If Not IsDBNull(reader(Diccionario.Fields.FechaHoraReal)) And CaracteresLinea >= 32 Then
                        fechaEmision += " " & Format(reader(Diccionario.Fields.FechaHoraReal), "HH:mm")
                    End If
                    ' The sale's notice number is used only when the TicketeraId column has text.
                    ' A null or empty value falls back to the default notice constant.
                    nroAviso = IIf(reader(Diccionario.Fields.TicketeraId).ToString.Length > 0, reader(Diccionario.Fields.NroAviso), Diccionario.Constantes.AVISO_POR_DEFECTO)
                    ' A discount above zero turns on the discount block printed further down and
                    ' swaps in the sale's own legends.
                    If reader(Diccionario.Fields.Descuento) > 0 Then
                        TieneDescuentoGlobal = True
                        'Variables de descuento
                        ventas = IIf(IsDBNull(reader(Diccionario.Fields.LeyendaPromocion)), Diccionario.Constantes.LEYENDA_DESCUENTO_POR_DEFECTO, reader(Diccionario.Fields.LeyendaPromocion))
                        ventaMonedaExtr = IIf(IsDBNull(reader(Diccionario.Fields.LeyendaTipo)), "", reader(Diccionario.Fields.LeyendaTipo))
                        nroAvisoVentaMonedaExtr = IIf(IsDBNull(reader(Diccionario.Fields.LeyendaSecundaria)), "", reader(Diccionario.Fields.LeyendaSecundaria))
                        ' The total suffix is taken from the sale's LineaDescriptiva2 column.
                        totalVenta = IIf(IsDBNull(reader(Diccionario.Fields.LineaDescriptiva2)), "", reader(Diccionario.Fields.LineaDescriptiva2))
                        efectivo = IIf(IsDBNull(reader(Diccionario.Fields.LeyendaEntidadFinanciera)), "", reader(Diccionario.Fields.LeyendaEntidadFinanciera))
                    End If
                End If
                ' Only the sale reader is closed here; readerPuntosVenta is still needed below.
                reader.Close()
            End If

            ' Order of precedence: start with the point-of-sale legend. Then "t" gives TICKET, and
            ' "f" or "remito" gives FACTURA, compared without regard to case. Any other symbol
            ' keeps the legend.
            Dim tipoComprobante As String = IIf(IsDBNull(readerPuntosVenta(Diccionario.Fields.LeyendaFacturaVenta)), "", readerPuntosVenta(Diccionario.Fields.LeyendaFacturaVenta))
            'Verificar si el tipo de factura es ticket ó factura
            If LCase(SimboloMonetario) = "t" Then
                tipoComprobante = My.Resources.TICKET
            ElseIf LCase(SimboloMonetario) = "f" Then
                tipoComprobante = My.Resources.FACTURA
            ElseIf LCase(SimboloMonetario) = "remito" Then
                tipoComprobante = My.Resources.FACTURA
            End If

            ' When enabled, a second query on the sale can replace the label with a customer-type
            ' legend. The sale id is appended even when it is zero.
            If MostrarLeyendaDeClienteEnTicket() Then
                'Verificar si la factura es del tipo 1,2,3,4 para mostrar la leyenda de Clientes por cada tipo.
                'Leyenda Consumidor Final (Tipo 1)
                'Leyenda Exento (Tipo 2)
                'Leyenda Responsable No Inscripto (Tipo 3)
                'Leyenda Monotributo (Tipo 4)
                Dim reader = conexion.ConsultaBD_DataTableReader(My.Resources.SELECT_All_Ventas & IdVenta)

                If reader.Read Then
                    Dim numeroComprobante As String
                    If Not IsDBNull(reader(Diccionario.Fields.TipoFactura)) Then
                        ' Only invoice types 1 to 4 change the label; any other value keeps the
                        ' label chosen above.
                        Select Case reader(Diccionario.Fields.TipoFactura)
                            Case 1
                                tipoComprobante = My.Resources.CONSUMIDOR_FINAL
                            Case 2
                                tipoComprobante = My.Resources.EXENTO
                            Case 3
                                tipoComprobante = My.Resources.RESPONSABLE_NO_INSCRIPTO
                            Case 4
                                tipoComprobante = My.Resources.MONOTRIBUTO
                        End Select
                    End If
                    ' Falls back to the sale id when the sale has no receipt number. Label and
                    ' number are joined with no separator, and the emission date gets its own
                    ' line.
                    numeroComprobante = IIf(IsDBNull(reader(Diccionario.Fields.NroComprobante)), IdVenta, reader(Diccionario.Fields.NroComprobante))
                    respuesta += Centrado(tipoComprobante & numeroComprobante, CaracteresLinea, False, HorizontalAlignment.Left)
                    'Emitido fechaEmision
                    respuesta += Centrado(My.Resources.EMITIDO & fechaEmision, CaracteresLinea, False, HorizontalAlignment.Left)
                Else
                    ' With no sale row, LineaComprobanteYFecha combines the label, the sale id and
                    ' the date into a single line instead of two.
                    respuesta += Centrado(LineaComprobanteYFecha(CaracteresLinea, tipoComprobante & IdVenta, fechaEmision), CaracteresLinea, False, HorizontalAlignment.Left)
                End If

                reader.Close()
            Else
                ' Same single-line form as when no sale row is found, used whenever the customer
                ' legend is turned off.
                respuesta += Centrado(LineaComprobanteYFecha(CaracteresLinea, tipoComprobante & IdVenta, fechaEmision), CaracteresLinea, False, HorizontalAlignment.Left)
            End If

            'Leyenda Nro. de aviso
            respuesta += Centrado(IIf(IsDBNull(readerPuntosVenta(Diccionario.Fields.NroAviso)), "", readerPuntosVenta(Diccionario.Fields.NroAviso)) & nroAviso, CaracteresLinea, False, HorizontalAlignment.Left)

            'Verificar si tiene descuento global para mostrar el aviso correspondiente en el ticket
            If TieneDescuentoGlobal Then
                'Leyenda venta
                respuesta += Centrado(IIf(IsDBNull(readerPuntosVenta(Diccionario.Fields.LeyendaVentas)), "", readerPuntosVenta(Diccionario.Fields.LeyendaVentas)) & ventas, CaracteresLinea, False, HorizontalAlignment.Left)
                'Leyenda venta moneda extranjera y Nro de aviso de venta moneda extranjera
                respuesta += Centrado(IIf(IsDBNull(readerPuntosVenta(Diccionario.Fields.LeyendaVentaMonedaExtr)), "", readerPuntosVenta(Diccionario.Fields.LeyendaVentaMonedaExtr)) & ventaMonedaExtr & Diccionario.Constantes.SEPARADOR_AVISO & IIf(IsDBNull(readerPuntosVenta(Diccionario.Fields.LeyendaNroAvisoVentaMonedaExtr)), "", readerPuntosVenta(Diccionario.Fields.LeyendaNroAvisoVentaMonedaExtr)) & nroAvisoVentaMonedaExtr, CaracteresLinea, False, HorizontalAlignment.Left)
                'Leyenda Total
                Dim lineaTotal As String = IIf(IsDBNull(readerPuntosVenta(Diccionario.Fields.LeyendaTotalVenta)), "", readerPuntosVenta(Diccionario.Fields.LeyendaTotalVenta)) & totalVenta
                ' Only the total line is passed through AjustarLinea, using the line width, before
                ' it is formatted like the other lines.
                lineaTotal = AjustarLinea(CaracteresLinea, lineaTotal)
                respuesta += Centrado(lineaTotal, CaracteresLinea, False, HorizontalAlignment.Left)
                'Leyenda EntidadFinanciera
                respuesta += Centrado(IIf(IsDBNull(readerPuntosVenta(Diccionario.Fields.LeyendaEfectivo)), "", readerPuntosVenta(Diccionario.Fields.LeyendaEfectivo)) & efectivo, CaracteresLinea, False, HorizontalAlignment.Left)
            End If

        End If

        ' Closed here, after the discount legends, because every prefix above is read from this
        ' reader.
        readerPuntosVenta.Close()
        Return respuesta
    End Function

#End Region

End Class
