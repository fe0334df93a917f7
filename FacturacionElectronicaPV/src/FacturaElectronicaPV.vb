' Builds one invoice as an XmlDocument from the data handed to the constructor, using one of six
' near-identical writer methods. The constructor stores issuer and recipient objects, the detail
' and VAT-breakdown DataSets, totals rounded to two decimals and software data in fields. When no
' operation date is given, it takes the operation date from the sale date.
' CreaXMLFacturaElectronica picks a writer from three inputs: whether there is a customer, whether
' the previous invoice number is above zero, and the receptor's Esextranjero flag. The chosen
' writer streams every element into a MemoryStream and flushes it, and the flushed text is then
' parsed back into the returned document. The writers differ only in the recipient block, one
' header element, the breakdown wrapper and an optional origin-invoice block.
Imports System.Text
Imports System.Xml

''' <summary>
''' One instance holds one invoice. CreaXMLFacturaElectronica only reads the fields, apart from
''' replacing _xmlstream, so calling it again rebuilds the same document.
''' </summary>
Public Class FacturaElectronicaPV

    Private _xmlFacturaElectronica As XmlDocument
    ''' <summary>
    ''' Set anew by each CreaXMLFacturaElectronica call. Once that call returns, the writer's Close
    ''' has also closed this stream, so it can no longer be read or seeked.
    ''' </summary>
    Private _xmlstream As IO.MemoryStream
    ''' <summary>
    ''' Written unchanged into Cabecera/NumeroConsecutivo by every writer.
    ''' </summary>
    Private _numeroConsecutivo As String = ""
    Private _numeroClave As String = ""


    ''' <summary>
    ''' Only Identificacion_Numero and Nombre are read from it, and both go into
    ''' Receptor/DatosEmisor.
    ''' </summary>
    Private _emisor As EmisorPV
    ''' <summary>
    ''' Read only on the customer paths. CreaXMLFacturaElectronica checks Esextranjero, and the
    ''' customer writers copy its identification, name, CP, address and, for the foreign ones,
    ''' CodigoPais. The paths without a customer never touch it.
    ''' </summary>
    Private _receptor As ReceptorPV

    Private _condicionVenta As String = ""
    Private _plazoCredito As String = ""
    Private _medioPago As String = ""

    ''' <summary>
    ''' Written as Emision/RegimenSimplificado/RegimenSimplificadoEnum inside DatosFactura.
    ''' </summary>
    Private _RegimenIva As String
    ''' <summary>
    ''' The constructor always overwrites the "N" initializer with regimenSimEq. The value is
    ''' repeated in RegimenEquivalencia on every DetalleIva line.
    ''' </summary>
    Private _RegimenSimplificado As String = "N"


    ''' <summary>
    ''' Must contain a table named "Detalle" with columns Codigo, Precio, Cantidad, Subtotal and
    ''' Total. Each row becomes one LineaDetalle.
    ''' </summary>
    Private _dsDetalle As DataSet
    ''' <summary>
    ''' Must contain a table named "Desglose" with columns Base, Porcentaje and Cuota. Each row
    ''' becomes one DetalleIva.
    ''' </summary>
    Private _dsDesglose As DataSet

    Private _serie As String
    Private _situacionComp As String = ""

    ''' <summary>
    ''' Each total is kept rounded to two decimals by the constructor.
    ''' </summary>
    Private _totalImporte As Decimal
    Private _totalServGravados As Decimal
    Private _totalServExentos As Decimal
    Private _totalMercGravadas As Decimal
    Private _totalMercExentos As Decimal

    Private _totalGravado As Decimal
    Private _totalExento As Decimal
    ''' <summary>
    ''' Of the sale totals, this is the one that reaches the XML, as DatosFactura/TotalVenta.
    ''' </summary>
    Private _totalVenta As Decimal
    Private _totalDescuentos As Decimal

    Private _totalVentaNeta As Decimal
    Private _totalImpuesto As Decimal
    Private _totalComprobante As Decimal

    ''' <summary>
    ''' _Licencia, _NombrePrograma and _verProg go unchanged into Otros/otroTexto.
    ''' </summary>
    Private _Licencia As String
    Private _NombrePrograma As String
    ''' <summary>
    ''' True selects one of the four writers that emit a Destinatarios block built from _receptor.
    ''' </summary>
    Private _conCliente As Boolean
    ''' <summary>
    ''' A value above zero selects the writers that add Otros/FacturaOrigen. Zero or a negative
    ''' value gives no origin block.
    ''' </summary>
    Private _numeroFacturaAnterior As Long
    ''' <summary>
    ''' _serieAnterior, _fechaAnterior and _signatureAnterior are written as text, exactly as given,
    ''' into FacturaOrigen. This happens only when _numeroFacturaAnterior is above zero.
    ''' </summary>
    Private _serieAnterior As String
    Private _fechaAnterior As String
    Private _signatureAnterior As String
    Private _verProg As String

    ''' <summary>
    ''' Source of FechaEmision and HoraEmision, and the fallback for _fechaOperacion.
    ''' </summary>
    Private _fechaVenta As Date
    ''' <summary>
    ''' Written as otroTexto/Desarrollador/Identificacion.
    ''' </summary>
    Private _cifEmpresa As String
    ''' <summary>
    ''' Held as a non-negative value rounded to two decimals. Zero means no TotalRetencionRenta
    ''' element is written.
    ''' </summary>
    Private _totalIRPF As Decimal

    ''' <summary>
    ''' Compared with _fechaVenta by calendar day only. FechaOperacion is emitted only when the two
    ''' days differ.
    ''' </summary>
    Private _fechaOperacion As Date


    ''' <summary>
    ''' Only stores its arguments, rounding the money values to two decimals. Nothing is validated
    ''' or written here. The parameters are positional, and around the previous invoice the order is
    ''' FechaAnterior then serieAnterior, which is the reverse of the field order, so callers must
    ''' match it carefully.
    ''' </summary>
    Public Sub New(ByVal numeroConsecutivo As String,
                   ByVal numeroClave As String,
                   ByVal emisor As EmisorPV,
                   ByVal receptor As ReceptorPV,
                   ByVal condicionVenta As String,
                   ByVal plazoCredito As String,
                   ByVal medioPago As String,
                   ByVal dsDetalle As DataSet,
                   ByVal dsDesglose As DataSet,
                   ByVal serie As String,
                   ByVal TotalServGravados As Decimal,
                   ByVal TotalServExentos As Decimal,
                   ByVal TotalMercanciasGravadas As Decimal,
                   ByVal TotalMercanciasExentas As Decimal,
                   ByVal TotalGravado As Decimal,
                   ByVal TotalExento As Decimal,
                   ByVal TotalVenta As Decimal,
                   ByVal TotalDescuentos As Decimal,
                   ByVal TotalVentaNeta As Decimal,
                   ByVal TotalImpuesto As Decimal,
                   ByVal TotalComprobante As Decimal,
                   ByVal Licencia As String,
                   ByVal NomProg As String,
                   ByVal conCliente As Boolean,
                   ByVal NumeroFacturaAnterior As Long,
                   ByVal FechaAnterior As String,
                   ByVal serieAnterior As String,
                   ByVal signatureAnterior As String,
                   ByVal versionProg As String,
                   ByVal FechaVenta As Date,
                   ByVal cifEmpresa As String,
                   ByVal regimenIva As String,
                   ByVal regimenSimEq As String,
                   Optional ByVal totalIRPF As Decimal = 0,
                   Optional ByVal fechaOperacion As Date = Nothing)

        Me._numeroConsecutivo = numeroConsecutivo
        Me._numeroClave = numeroClave

        Me._emisor = emisor
        Me._receptor = receptor

        Me._condicionVenta = condicionVenta
        Me._plazoCredito = plazoCredito
        Me._medioPago = medioPago

        Me._dsDetalle = dsDetalle
        Me._dsDesglose = dsDesglose
        Me._serie = serie

        ' FormatNumber returns text rounded to two decimals, which the assignment converts back to
        ' Decimal. For example, 10.4567 is stored as 10.46.
        Me._totalServGravados = FormatNumber(TotalServGravados, 2)
        Me._totalServExentos = FormatNumber(TotalServExentos, 2)
        Me._totalMercGravadas = FormatNumber(TotalMercanciasGravadas, 2)
        Me._totalMercExentos = FormatNumber(TotalMercanciasExentas, 2)

        Me._totalGravado = FormatNumber(TotalGravado, 2)
        Me._totalExento = FormatNumber(TotalExento, 2)
        Me._totalVenta = FormatNumber(TotalVenta, 2)
        Me._totalDescuentos = FormatNumber(TotalDescuentos, 2)

        Me._totalVentaNeta = FormatNumber(TotalVentaNeta, 2)
        Me._totalImpuesto = FormatNumber(TotalImpuesto, 2)
        Me._totalComprobante = FormatNumber(TotalComprobante, 2)

        ' Previous-invoice, licence and program values are kept without any conversion.
        Me._numeroFacturaAnterior = NumeroFacturaAnterior
        Me._serieAnterior = serieAnterior
        Me._fechaAnterior = FechaAnterior
        Me._signatureAnterior = signatureAnterior
        Me._Licencia = Licencia
        Me._NombrePrograma = NomProg
        Me._conCliente = conCliente
        Me._verProg = versionProg
        Me._fechaVenta = FechaVenta
        Me._cifEmpresa = cifEmpresa
        Me._RegimenIva = regimenIva
        Me._RegimenSimplificado = regimenSimEq
        ' Abs runs before rounding, so the sign is dropped. -15.5 and 15.5 are both stored as
        ' 15.5, and TotalRetencionRenta is never written as a negative amount.
        Me._totalIRPF = FormatNumber(System.Math.Abs(totalIRPF), 2)

        ' For a Date, Nothing is the default value, midnight on 1 January of year 1. An omitted
        ' argument and an explicit DateTime.MinValue therefore both take this branch.
        If fechaOperacion = Nothing Then

            ' Keeps only the day, at midnight. Since the writers compare days only, this default
            ' never produces a FechaOperacion element.
            Me._fechaOperacion = Me._fechaVenta.Date

        Else

            Me._fechaOperacion = fechaOperacion

        End If


    End Sub


    ''' <summary>
    ''' Returns a new XmlDocument holding the whole invoice. A writer method emits the complete
    ''' document into the stream and flushes it. This method then rewinds the stream and parses it.
    ''' Any exception from the writer or from the parse reaches the caller.
    ''' </summary>
    Public Function CreaXMLFacturaElectronica() As Xml.XmlDocument

        Try

            ' A fresh stream on every call, so repeated calls never append to an earlier document.
            Me._xmlstream = New IO.MemoryStream()
            ' Encoding.UTF8 sets the byte encoding and the encoding named in the XML declaration
            ' that WriteStartDocument writes.
            Dim writer As New XmlTextWriter(Me._xmlstream, Encoding.UTF8)
            Dim document As XmlDocument = New XmlDocument()

            ' Dispatch examples: _conCliente True, previous number 0 and a receptor with
            ' Esextranjero True lead to CreaXML_FE_Cliente_Extranjero. _conCliente False with
            ' previous number 12 leads to CreaXML_FE_NumeroAnterior_SinCliente, whatever the
            ' receptor holds.
            If Me._conCliente Then

                ' The test is "greater than zero", so a negative previous number takes the same
                ' path as zero.
                If Me._numeroFacturaAnterior > 0 Then

                    If Me._receptor.Esextranjero Then
                        Me.CreaXML_FE_NumeroAnterior_Cliente_Extranjero(writer)
                    Else
                        Me.CreaXML_FE_NumeroAnterior_Cliente(writer)
                    End If

                Else

                    If Me._receptor.Esextranjero Then
                        Me.CreaXML_FE_Cliente_Extranjero(writer)
                    Else
                        Me.CreaXML_FE_Cliente(writer)
                    End If


                End If

            Else

                ' Without a customer the Esextranjero check is skipped, so _receptor is not
                ' dereferenced on this side.
                If Me._numeroFacturaAnterior > 0 Then

                    Me.CreaXML_FE_NumeroAnterior_SinCliente(writer)

                Else

                    Me.CreaXML_FE_SinCliente(writer)

                End If


            End If



            ' Writing left the position at the end of the stream. Without rewinding, Load would
            ' find nothing to read.
            Me._xmlstream.Seek(0, System.IO.SeekOrigin.Begin)
            ' Parsing places every unprefixed element in the default namespace declared on the
            ' root. XPath queries on the result therefore need a namespace manager mapped to that
            ' namespace.
            document.Load(Me._xmlstream)

            ' Closed only after Load, because closing the XmlTextWriter also closes the underlying
            ' MemoryStream. Closing it before Load would make the read fail.
            writer.Close()

            Return document

        Catch ex As Exception

            Throw ex

        End Try

    End Function


    ''' <summary>
    ''' Writes the invoice for a sale with no customer data and no previous invoice. The issuer
    ''' appears under Receptor/DatosEmisor, the header carries an extra fixed Receptor element, and
    ''' Otros holds only the software block. It ends with Flush so the caller can read the stream.
    ''' </summary>
    Private Sub CreaXML_FE_SinCliente(writer As XmlTextWriter)

        Try

            ' WriteStartDocument must come first. The root FacturaElectronica gets a default
            ' namespace through the xmlns attribute, and the final WriteEndDocument closes it
            ' along with any element still open.
            writer.WriteStartDocument()
            writer.WriteStartElement("FacturaElectronica")
            writer.WriteAttributeString("xmlns", "https://tribunet.hacienda.go.cr/docs/esquemas/2016/v4.4/facturaElectronica")

            ' The Emisor element always carries the fixed text "CLIENTE CONTADO"; no field feeds
            ' it.
            writer.WriteStartElement("Emisor")
            writer.WriteElementString("NombreRazonSocial", "CLIENTE CONTADO")
            writer.WriteEndElement()

            ' Here Receptor wraps only DatosEmisor, which holds the identification and name read
            ' from _emisor.
            writer.WriteStartElement("Receptor")

            'Parte del emisor
            writer.WriteStartElement("DatosEmisor")
            writer.WriteElementString("Identificacion", Me._emisor.Identificacion_Numero)
            writer.WriteElementString("Nombre", Me._emisor.Nombre)
            writer.WriteEndElement()
            ' The second close ends Receptor, so Factura below is its sibling under the root.
            writer.WriteEndElement()

            ' Factura stays open until the last end in the closing run after the VAT breakdown, so
            ' Cabecera, DatosFactura and Desglose are all its children.
            writer.WriteStartElement("Factura")
            writer.WriteStartElement("Cabecera")
            writer.WriteElementString("Serie", Me._serie)
            writer.WriteElementString("NumeroConsecutivo", Me._numeroConsecutivo)
            ' The offset "-06:00" is fixed text; it does not come from the date's Kind or the
            ' machine's time zone. "ff" puts the hundredths of a second after the seconds
            ' following a dot, so seconds 07 with 45 hundredths give "07.45". Each ":" in the
            ' pattern, the offset's included, is the culture's time separator.
            writer.WriteElementString("FechaEmision", Me._fechaVenta.ToString("yyyy-MM-ddTHH:mm:ss.ff-06:00"))
            ' Uses the 24-hour clock on the same sale date, so 3:04:09 in the afternoon gives
            ' "15:04:09". Each ":" is the culture's time separator.
            writer.WriteElementString("HoraEmision", Me._fechaVenta.ToString("HH:mm:ss"))
            ' Fixed text written only by the two writers without a customer. The customer writers
            ' leave this header element out.
            writer.WriteElementString("Receptor", "Factura Proforma")
            writer.WriteEndElement()

            writer.WriteStartElement("DatosFactura")

            ' For example, a sale at 18:00 and an operation two days earlier produce a
            ' FechaOperacion element carrying the operation date. Equal days produce none,
            ' whatever the hours.
            If Me._fechaVenta.Date <> Me._fechaOperacion.Date Then
                ' Same fixed-offset pattern as FechaEmision. When the constructor supplied the
                ' default, execution never reaches this line.
                writer.WriteElementString("FechaOperacion", Me._fechaOperacion.ToString("yyyy-MM-ddTHH:mm:ss.ff-06:00"))
            End If

            writer.WriteElementString("Descripcion", "Venta")

            writer.WriteStartElement("DetalleServicio")

            ' Detail rows are written in table order, and an empty table yields an empty
            ' DetalleServicio. A missing table or column raises an exception that reaches the
            ' caller.
            For Each row As DataRow In Me._dsDetalle.Tables("Detalle").Rows
                writer.WriteStartElement("LineaDetalle")
                ' Codigo is copied as text, so a DBNull cell becomes an empty element.
                writer.WriteElementString("Codigo", row("Codigo").ToString)
                ' The chain strips every dot and then turns commas into dots, so it expects
                ' comma-decimal text with dot grouping. For example, "1.234,56" becomes "1234,56"
                ' and then "1234.56". Cantidad, Subtotal and Total go through the same chain.
                writer.WriteElementString("Precio", row("Precio").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("Cantidad", row("Cantidad").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("Subtotal", row("Subtotal").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("MontoTotal", row("Total").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteEndElement()
            Next

            writer.WriteEndElement()


            ' Decimal.ToString uses the current culture with no grouping. With a comma decimal
            ' mark, 1234.56 prints as "1234,56" and is written as "1234.56".
            writer.WriteElementString("TotalVenta", Me._totalVenta.ToString.Replace(".", "").Replace(",", "."))

            'inicio cambio agregar IRPF
            If Me._totalIRPF <> 0 Then

                ' Emitted only for a non-zero retention, right after TotalVenta inside
                ' DatosFactura.
                writer.WriteElementString("TotalRetencionRenta", Me._totalIRPF.ToString.Replace(".", "").Replace(",", "."))

            End If
            'end cambio IRPF



            writer.WriteStartElement("Emision")
            ' The regime code comes from _RegimenIva.
            writer.WriteStartElement("RegimenSimplificado")
            writer.WriteElementString("RegimenSimplificadoEnum", Me._RegimenIva)
            writer.WriteEndElement()
            writer.WriteEndElement()
            ' This third close ends DatosFactura, so Desglose below is its sibling inside Factura.
            writer.WriteEndElement()

            ' Six nested openings lead down to DesgloseIva. The whole breakdown is filed under one
            ' operation type, with TipoOperacion fixed at "1" whatever the rows hold.
            writer.WriteStartElement("Desglose")
            writer.WriteStartElement("DesgloseFactura")
            writer.WriteStartElement("Operacion")
            writer.WriteStartElement("Gravada")
            writer.WriteStartElement("DetalleGravada")
            writer.WriteElementString("TipoOperacion", "1")
            writer.WriteStartElement("DesgloseIva")

            ' One DetalleIva per Desglose row. Base, Porcentaje and Cuota use the same dot/comma
            ' chain as the detail lines, so "21,00" becomes "21.00".
            For Each row As DataRow In Me._dsDesglose.Tables("Desglose").Rows
                writer.WriteStartElement("DetalleIva")
                writer.WriteElementString("BaseImponible", row("Base").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("TipoImpositivo", row("Porcentaje").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("CuotaImpuesto", row("Cuota").ToString.Replace(".", "").Replace(",", "."))
                ' The same flag appears on every line, because it comes from a field rather than
                ' from the row.
                writer.WriteElementString("RegimenEquivalencia", Me._RegimenSimplificado)
                writer.WriteEndElement()
            Next

            ' Seven closes: the six breakdown levels plus Factura, which leaves only the root
            ' open.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()


            'Inicio Otros
            writer.WriteStartElement("Otros")
            ' otroTexto sits under Otros, a sibling of Factura. It carries the licence, the
            ' developer identification from _cifEmpresa, the program name and the version.
            writer.WriteStartElement("otroTexto")
            writer.WriteElementString("Licencia", Me._Licencia)
            writer.WriteStartElement("Desarrollador")
            writer.WriteElementString("Identificacion", Me._cifEmpresa)
            writer.WriteEndElement()
            writer.WriteElementString("nombrePrograma", Me._NombrePrograma)
            writer.WriteElementString("versionPrograma", Me._verProg)
            writer.WriteEndElement()
            writer.WriteEndElement()
            'Fin Otros

            writer.WriteEndDocument()
            ' Pushes buffered text into the stream. The caller rewinds and parses right after
            ' this, and without the flush the parsed text could be cut short.
            writer.Flush()

        Catch ex As Exception

            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Writes the invoice for a customer without Esextranjero and without a previous invoice. It
    ''' matches CreaXML_FE_SinCliente, except that Receptor also holds a Destinatarios block built
    ''' from _receptor and the header has no fixed Receptor element.
    ''' </summary>
    Private Sub CreaXML_FE_Cliente(writer As XmlTextWriter)

        Try

            writer.WriteStartDocument()
            writer.WriteStartElement("FacturaElectronica")
            writer.WriteAttributeString("xmlns", "https://tribunet.hacienda.go.cr/docs/esquemas/2016/v4.4/facturaElectronica")

            writer.WriteStartElement("Emisor")
            writer.WriteElementString("NombreRazonSocial", "CLIENTE CONTADO")
            writer.WriteEndElement()

            ' Here Receptor wraps both the issuer block and the recipient block.
            writer.WriteStartElement("Receptor")

            'Parte del emisor
            writer.WriteStartElement("DatosEmisor")
            writer.WriteElementString("Identificacion", Me._emisor.Identificacion_Numero)
            writer.WriteElementString("Nombre", Me._emisor.Nombre)
            writer.WriteEndElement()

            'Parte del receptor
            writer.WriteStartElement("Destinatarios")
            ' One Destinatario whose identification, name, CodigoPostal (from CP) and address are
            ' copied as text from _receptor.
            writer.WriteStartElement("Destinatario")
            writer.WriteElementString("Identificacion", Me._receptor.Identificacion_Numero)
            writer.WriteElementString("Nombre", Me._receptor.Nombre)
            writer.WriteElementString("CodigoPostal", Me._receptor.CP)
            writer.WriteElementString("Direccion", Me._receptor.Direccion)
            writer.WriteEndElement()
            writer.WriteEndElement()
            ' The third close ends Receptor, after Destinatario and Destinatarios.
            writer.WriteEndElement()

            writer.WriteStartElement("Factura")
            writer.WriteStartElement("Cabecera")
            writer.WriteElementString("Serie", Me._serie)
            writer.WriteElementString("NumeroConsecutivo", Me._numeroConsecutivo)
            ' Same date pattern and fixed offset as in the writer without a customer.
            writer.WriteElementString("FechaEmision", Me._fechaVenta.ToString("yyyy-MM-ddTHH:mm:ss.ff-06:00"))
            writer.WriteElementString("HoraEmision", Me._fechaVenta.ToString("HH:mm:ss"))
            writer.WriteEndElement()

            writer.WriteStartElement("DatosFactura")

            ' The operation date appears only when its day differs from the sale day.
            If Me._fechaVenta.Date <> Me._fechaOperacion.Date Then
                writer.WriteElementString("FechaOperacion", Me._fechaOperacion.ToString("yyyy-MM-ddTHH:mm:ss.ff-06:00"))
            End If

            writer.WriteElementString("Descripcion", "Venta")

            writer.WriteStartElement("DetalleServicio")

            ' Detail lines use the same table, columns and dot/comma conversion as every other
            ' writer.
            For Each row As DataRow In Me._dsDetalle.Tables("Detalle").Rows
                writer.WriteStartElement("LineaDetalle")
                writer.WriteElementString("Codigo", row("Codigo").ToString)
                writer.WriteElementString("Precio", row("Precio").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("Cantidad", row("Cantidad").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("Subtotal", row("Subtotal").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("MontoTotal", row("Total").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteEndElement()
            Next

            writer.WriteEndElement()

            ' TotalVenta and the optional retention follow the detail list inside DatosFactura.
            writer.WriteElementString("TotalVenta", Me._totalVenta.ToString.Replace(".", "").Replace(",", "."))

            'inicio cambio agregar IRPF
            If Me._totalIRPF <> 0 Then

                writer.WriteElementString("TotalRetencionRenta", Me._totalIRPF.ToString.Replace(".", "").Replace(",", "."))

            End If
            'end cambio IRPF


            writer.WriteStartElement("Emision")
            ' The three closes that follow end RegimenSimplificado, Emision and DatosFactura, in
            ' that order.
            writer.WriteStartElement("RegimenSimplificado")
            writer.WriteElementString("RegimenSimplificadoEnum", Me._RegimenIva)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()

            ' Domestic breakdown wrapper:
            ' Desglose/DesgloseFactura/Operacion/Gravada/DetalleGravada/DesgloseIva.
            writer.WriteStartElement("Desglose")
            writer.WriteStartElement("DesgloseFactura")
            writer.WriteStartElement("Operacion")
            writer.WriteStartElement("Gravada")
            writer.WriteStartElement("DetalleGravada")
            writer.WriteElementString("TipoOperacion", "1")
            writer.WriteStartElement("DesgloseIva")

            ' Same per-row VAT lines as in CreaXML_FE_SinCliente, each carrying the shared
            ' RegimenEquivalencia flag.
            For Each row As DataRow In Me._dsDesglose.Tables("Desglose").Rows
                writer.WriteStartElement("DetalleIva")
                writer.WriteElementString("BaseImponible", row("Base").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("TipoImpositivo", row("Porcentaje").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("CuotaImpuesto", row("Cuota").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("RegimenEquivalencia", Me._RegimenSimplificado)
                writer.WriteEndElement()
            Next

            ' Seven closes leave only the root open. The count must change if a breakdown level is
            ' added or removed.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()

            'Inicio Otros
            writer.WriteStartElement("Otros")
            ' Software block only; there is no FacturaOrigen because this path has no previous
            ' invoice.
            writer.WriteStartElement("otroTexto")
            writer.WriteElementString("Licencia", Me._Licencia)
            writer.WriteStartElement("Desarrollador")
            writer.WriteElementString("Identificacion", Me._cifEmpresa)
            writer.WriteEndElement()
            writer.WriteElementString("nombrePrograma", Me._NombrePrograma)
            writer.WriteElementString("versionPrograma", Me._verProg)
            writer.WriteEndElement()
            writer.WriteEndElement()
            'Fin Otros


            writer.WriteEndDocument()
            ' Flushes before returning so CreaXMLFacturaElectronica can rewind and load the
            ' stream.
            writer.Flush()

        Catch ex As Exception

            Throw ex

        End Try

    End Sub


    ''' <summary>
    ''' Writes the invoice for a customer whose receptor reports Esextranjero, without a previous
    ''' invoice. Compared with CreaXML_FE_Cliente, the identification moves into
    ''' IdentificacionExtranjera with a country code. The VAT breakdown is wrapped in
    ''' DesgloseTipoOperacion/Entrega instead of DesgloseFactura, which adds one nesting level.
    ''' </summary>
    Private Sub CreaXML_FE_Cliente_Extranjero(writer As XmlTextWriter)

        Try

            writer.WriteStartDocument()
            writer.WriteStartElement("FacturaElectronica")
            writer.WriteAttributeString("xmlns", "https://tribunet.hacienda.go.cr/docs/esquemas/2016/v4.4/facturaElectronica")

            writer.WriteStartElement("Emisor")
            writer.WriteElementString("NombreRazonSocial", "CLIENTE CONTADO")
            writer.WriteEndElement()

            writer.WriteStartElement("Receptor")

            'Parte del emisor
            writer.WriteStartElement("DatosEmisor")
            writer.WriteElementString("Identificacion", Me._emisor.Identificacion_Numero)
            writer.WriteElementString("Nombre", Me._emisor.Nombre)
            writer.WriteEndElement()

            'Parte del receptor
            writer.WriteStartElement("Destinatarios")
            writer.WriteStartElement("Destinatario")
            ' CodigoPais comes from _receptor and TipoIdentificacion is fixed at "1". The
            ' receptor's Identificacion_Numero goes into NumeroIdentificacion.
            writer.WriteStartElement("IdentificacionExtranjera")
            writer.WriteElementString("CodigoPais", Me._receptor.CodigoPais)
            writer.WriteElementString("TipoIdentificacion", "1")
            writer.WriteElementString("NumeroIdentificacion", Me._receptor.Identificacion_Numero)
            ' Ends IdentificacionExtranjera, so name, postal code and address follow as direct
            ' children of Destinatario.
            writer.WriteEndElement()
            writer.WriteElementString("Nombre", Me._receptor.Nombre)
            writer.WriteElementString("CodigoPostal", Me._receptor.CP)
            writer.WriteElementString("Direccion", Me._receptor.Direccion)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement("Factura")
            writer.WriteStartElement("Cabecera")
            writer.WriteElementString("Serie", Me._serie)
            writer.WriteElementString("NumeroConsecutivo", Me._numeroConsecutivo)
            ' Same fixed-offset pattern for the issue date as in the other writers.
            writer.WriteElementString("FechaEmision", Me._fechaVenta.ToString("yyyy-MM-ddTHH:mm:ss.ff-06:00"))
            writer.WriteElementString("HoraEmision", Me._fechaVenta.ToString("HH:mm:ss"))
            writer.WriteEndElement()

            writer.WriteStartElement("DatosFactura")

            ' FechaOperacion is written only when the operation day differs from the sale day.
            If Me._fechaVenta.Date <> Me._fechaOperacion.Date Then
                writer.WriteElementString("FechaOperacion", Me._fechaOperacion.ToString("yyyy-MM-ddTHH:mm:ss.ff-06:00"))
            End If

            writer.WriteElementString("Descripcion", "Venta")

            writer.WriteStartElement("DetalleServicio")

            ' Detail lines are built exactly as in the domestic writers.
            For Each row As DataRow In Me._dsDetalle.Tables("Detalle").Rows
                writer.WriteStartElement("LineaDetalle")
                writer.WriteElementString("Codigo", row("Codigo").ToString)
                writer.WriteElementString("Precio", row("Precio").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("Cantidad", row("Cantidad").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("Subtotal", row("Subtotal").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("MontoTotal", row("Total").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteEndElement()
            Next

            writer.WriteEndElement()

            ' The total passes through the same dot/comma chain as the detail amounts.
            writer.WriteElementString("TotalVenta", Me._totalVenta.ToString.Replace(".", "").Replace(",", "."))
            'inicio cambio agregar IRPF
            If Me._totalIRPF <> 0 Then

                writer.WriteElementString("TotalRetencionRenta", Me._totalIRPF.ToString.Replace(".", "").Replace(",", "."))

            End If
            'end cambio IRPF
            writer.WriteStartElement("Emision")
            writer.WriteStartElement("RegimenSimplificado")
            writer.WriteElementString("RegimenSimplificadoEnum", Me._RegimenIva)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement("Desglose")
            ' Seven nested openings here, against six in the domestic writers, because of the
            ' extra Entrega level.
            writer.WriteStartElement("DesgloseTipoOperacion")
            writer.WriteStartElement("Entrega")
            writer.WriteStartElement("Operacion")
            writer.WriteStartElement("Gravada")
            writer.WriteStartElement("DetalleGravada")
            writer.WriteElementString("TipoOperacion", "1")
            writer.WriteStartElement("DesgloseIva")

            ' One DetalleIva per breakdown row, as in the other writers.
            For Each row As DataRow In Me._dsDesglose.Tables("Desglose").Rows
                writer.WriteStartElement("DetalleIva")
                writer.WriteElementString("BaseImponible", row("Base").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("TipoImpositivo", row("Porcentaje").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("CuotaImpuesto", row("Cuota").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("RegimenEquivalencia", Me._RegimenSimplificado)
                writer.WriteEndElement()
            Next

            ' Eight closes: the seven breakdown levels plus Factura.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()

            'Inicio Otros
            writer.WriteStartElement("Otros")
            ' Same software block as in the writers without an origin invoice.
            writer.WriteStartElement("otroTexto")
            writer.WriteElementString("Licencia", Me._Licencia)
            writer.WriteStartElement("Desarrollador")
            writer.WriteElementString("Identificacion", Me._cifEmpresa)
            writer.WriteEndElement()
            writer.WriteElementString("nombrePrograma", Me._NombrePrograma)
            writer.WriteElementString("versionPrograma", Me._verProg)
            writer.WriteEndElement()
            writer.WriteEndElement()
            'Fin Otros


            writer.WriteEndDocument()
            ' The flush makes the full text visible to the caller's Seek and Load.
            writer.Flush()

        Catch ex As Exception

            Throw ex

        End Try

    End Sub


    ''' <summary>
    ''' Writes the invoice with no customer data that refers to a previous invoice. The body equals
    ''' CreaXML_FE_SinCliente, including the fixed Receptor text in the header. Otros gains a
    ''' FacturaOrigen block ahead of otroTexto.
    ''' </summary>
    Private Sub CreaXML_FE_NumeroAnterior_SinCliente(writer As XmlTextWriter)

        Try

            writer.WriteStartDocument()
            writer.WriteStartElement("FacturaElectronica")
            writer.WriteAttributeString("xmlns", "https://tribunet.hacienda.go.cr/docs/esquemas/2016/v4.4/facturaElectronica")

            writer.WriteStartElement("Emisor")
            writer.WriteElementString("NombreRazonSocial", "CLIENTE CONTADO")
            writer.WriteEndElement()

            writer.WriteStartElement("Receptor")

            'Parte del emisor
            writer.WriteStartElement("DatosEmisor")
            writer.WriteElementString("Identificacion", Me._emisor.Identificacion_Numero)
            writer.WriteElementString("Nombre", Me._emisor.Nombre)
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement("Factura")
            writer.WriteStartElement("Cabecera")
            writer.WriteElementString("Serie", Me._serie)
            writer.WriteElementString("NumeroConsecutivo", Me._numeroConsecutivo)
            writer.WriteElementString("FechaEmision", Me._fechaVenta.ToString("yyyy-MM-ddTHH:mm:ss.ff-06:00"))
            writer.WriteElementString("HoraEmision", Me._fechaVenta.ToString("HH:mm:ss"))
            ' Same fixed header text as in the other writer without a customer.
            writer.WriteElementString("Receptor", "Factura Proforma")
            writer.WriteEndElement()

            writer.WriteStartElement("DatosFactura")

            ' The operation date is emitted only for a different day.
            If Me._fechaVenta.Date <> Me._fechaOperacion.Date Then
                writer.WriteElementString("FechaOperacion", Me._fechaOperacion.ToString("yyyy-MM-ddTHH:mm:ss.ff-06:00"))
            End If

            writer.WriteElementString("Descripcion", "Venta")

            writer.WriteStartElement("DetalleServicio")

            For Each row As DataRow In Me._dsDetalle.Tables("Detalle").Rows
                writer.WriteStartElement("LineaDetalle")
                writer.WriteElementString("Codigo", row("Codigo").ToString)
                writer.WriteElementString("Precio", row("Precio").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("Cantidad", row("Cantidad").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("Subtotal", row("Subtotal").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("MontoTotal", row("Total").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteEndElement()
            Next

            writer.WriteEndElement()

            ' TotalVenta first, then the retention only when it is non-zero.
            writer.WriteElementString("TotalVenta", Me._totalVenta.ToString.Replace(".", "").Replace(",", "."))
            'inicio cambio agregar IRPF
            If Me._totalIRPF <> 0 Then

                writer.WriteElementString("TotalRetencionRenta", Me._totalIRPF.ToString.Replace(".", "").Replace(",", "."))

            End If
            'end cambio IRPF

            writer.WriteStartElement("Emision")
            writer.WriteStartElement("RegimenSimplificado")
            writer.WriteElementString("RegimenSimplificadoEnum", Me._RegimenIva)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()

            ' Domestic breakdown wrapper, closed by the seven ends after the loop.
            writer.WriteStartElement("Desglose")
            writer.WriteStartElement("DesgloseFactura")
            writer.WriteStartElement("Operacion")
            writer.WriteStartElement("Gravada")
            writer.WriteStartElement("DetalleGravada")
            writer.WriteElementString("TipoOperacion", "1")
            writer.WriteStartElement("DesgloseIva")

            For Each row As DataRow In Me._dsDesglose.Tables("Desglose").Rows
                writer.WriteStartElement("DetalleIva")
                writer.WriteElementString("BaseImponible", row("Base").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("TipoImpositivo", row("Porcentaje").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("CuotaImpuesto", row("Cuota").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("RegimenEquivalencia", Me._RegimenSimplificado)
                writer.WriteEndElement()
            Next

            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()

            'Inicio Otros
            writer.WriteStartElement("Otros")
            ' FacturaOrigen comes before otroTexto inside Otros. The serie, date and signature
            ' values are written exactly as the constructor received them.
            writer.WriteStartElement("FacturaOrigen")
            writer.WriteElementString("FacturaOrigenSerie", Me._serieAnterior)
            ' The Long is converted to text implicitly, with no grouping, so 1045 is written as
            ' "1045".
            writer.WriteElementString("FacturaOrigenConsecutivo", Me._numeroFacturaAnterior)
            writer.WriteElementString("FacturaOrigenFecha", Me._fechaAnterior)
            writer.WriteElementString("FacturaOrigenEmisor", Me._signatureAnterior)
            writer.WriteEndElement()

            ' The software block follows the origin block within the same Otros element.
            writer.WriteStartElement("otroTexto")
            writer.WriteElementString("Licencia", Me._Licencia)
            writer.WriteStartElement("Desarrollador")
            writer.WriteElementString("Identificacion", Me._cifEmpresa)
            writer.WriteEndElement()
            writer.WriteElementString("nombrePrograma", Me._NombrePrograma)
            writer.WriteElementString("versionPrograma", Me._verProg)
            writer.WriteEndElement()
            writer.WriteEndElement()
            'Fin Otros


            writer.WriteEndDocument()
            ' Flushes so the caller can read the complete text.
            writer.Flush()

        Catch ex As Exception

            Throw ex

        End Try

    End Sub


    ''' <summary>
    ''' Writes the invoice for a customer without Esextranjero that refers to a previous invoice. It
    ''' combines the recipient and breakdown blocks of CreaXML_FE_Cliente with the FacturaOrigen
    ''' block of CreaXML_FE_NumeroAnterior_SinCliente.
    ''' </summary>
    Private Sub CreaXML_FE_NumeroAnterior_Cliente(writer As XmlTextWriter)

        Try

            writer.WriteStartDocument()
            writer.WriteStartElement("FacturaElectronica")
            writer.WriteAttributeString("xmlns", "https://tribunet.hacienda.go.cr/docs/esquemas/2016/v4.4/facturaElectronica")

            writer.WriteStartElement("Emisor")
            writer.WriteElementString("NombreRazonSocial", "CLIENTE CONTADO")
            writer.WriteEndElement()

            writer.WriteStartElement("Receptor")

            'Parte del emisor
            writer.WriteStartElement("DatosEmisor")
            writer.WriteElementString("Identificacion", Me._emisor.Identificacion_Numero)
            writer.WriteElementString("Nombre", Me._emisor.Nombre)
            writer.WriteEndElement()

            'Parte del receptor
            writer.WriteStartElement("Destinatarios")
            ' Recipient data is copied as in CreaXML_FE_Cliente.
            writer.WriteStartElement("Destinatario")
            writer.WriteElementString("Identificacion", Me._receptor.Identificacion_Numero)
            writer.WriteElementString("Nombre", Me._receptor.Nombre)
            writer.WriteElementString("CodigoPostal", Me._receptor.CP)
            writer.WriteElementString("Direccion", Me._receptor.Direccion)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement("Factura")
            writer.WriteStartElement("Cabecera")
            writer.WriteElementString("Serie", Me._serie)
            writer.WriteElementString("NumeroConsecutivo", Me._numeroConsecutivo)
            writer.WriteElementString("FechaEmision", Me._fechaVenta.ToString("yyyy-MM-ddTHH:mm:ss.ff-06:00"))
            writer.WriteElementString("HoraEmision", Me._fechaVenta.ToString("HH:mm:ss"))
            writer.WriteEndElement()

            writer.WriteStartElement("DatosFactura")

            If Me._fechaVenta.Date <> Me._fechaOperacion.Date Then
                writer.WriteElementString("FechaOperacion", Me._fechaOperacion.ToString("yyyy-MM-ddTHH:mm:ss.ff-06:00"))
            End If

            writer.WriteElementString("Descripcion", "Venta")

            writer.WriteStartElement("DetalleServicio")

            For Each row As DataRow In Me._dsDetalle.Tables("Detalle").Rows
                writer.WriteStartElement("LineaDetalle")
                writer.WriteElementString("Codigo", row("Codigo").ToString)
                writer.WriteElementString("Precio", row("Precio").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("Cantidad", row("Cantidad").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("Subtotal", row("Subtotal").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("MontoTotal", row("Total").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteEndElement()
            Next

            writer.WriteEndElement()

            writer.WriteElementString("TotalVenta", Me._totalVenta.ToString.Replace(".", "").Replace(",", "."))
            'inicio cambio agregar IRPF
            If Me._totalIRPF <> 0 Then

                writer.WriteElementString("TotalRetencionRenta", Me._totalIRPF.ToString.Replace(".", "").Replace(",", "."))

            End If
            'end cambio IRPF

            writer.WriteStartElement("Emision")
            writer.WriteStartElement("RegimenSimplificado")
            writer.WriteElementString("RegimenSimplificadoEnum", Me._RegimenIva)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement("Desglose")
            ' Domestic wrapper, closed by the seven ends after the loop.
            writer.WriteStartElement("DesgloseFactura")
            writer.WriteStartElement("Operacion")
            writer.WriteStartElement("Gravada")
            writer.WriteStartElement("DetalleGravada")
            writer.WriteElementString("TipoOperacion", "1")
            writer.WriteStartElement("DesgloseIva")

            For Each row As DataRow In Me._dsDesglose.Tables("Desglose").Rows
                writer.WriteStartElement("DetalleIva")
                writer.WriteElementString("BaseImponible", row("Base").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("TipoImpositivo", row("Porcentaje").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("CuotaImpuesto", row("Cuota").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("RegimenEquivalencia", Me._RegimenSimplificado)
                writer.WriteEndElement()
            Next

            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()

            'Inicio Otros
            writer.WriteStartElement("Otros")
            ' Origin-invoice data, written only on the paths where _numeroFacturaAnterior is above
            ' zero.
            writer.WriteStartElement("FacturaOrigen")
            writer.WriteElementString("FacturaOrigenSerie", Me._serieAnterior)
            ' Implicit Long-to-text conversion, as in the other origin blocks.
            writer.WriteElementString("FacturaOrigenConsecutivo", Me._numeroFacturaAnterior)
            writer.WriteElementString("FacturaOrigenFecha", Me._fechaAnterior)
            writer.WriteElementString("FacturaOrigenEmisor", Me._signatureAnterior)
            writer.WriteEndElement()

            writer.WriteStartElement("otroTexto")
            writer.WriteElementString("Licencia", Me._Licencia)
            writer.WriteStartElement("Desarrollador")
            writer.WriteElementString("Identificacion", Me._cifEmpresa)
            writer.WriteEndElement()
            writer.WriteElementString("nombrePrograma", Me._NombrePrograma)
            writer.WriteElementString("versionPrograma", Me._verProg)
            writer.WriteEndElement()
            writer.WriteEndElement()
            'Fin Otros


            writer.WriteEndDocument()
            ' Final flush before control returns to CreaXMLFacturaElectronica.
            writer.Flush()

        Catch ex As Exception

            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Writes the invoice for a customer with Esextranjero set that refers to a previous invoice.
    ''' It joins the foreign recipient block and DesgloseTipoOperacion/Entrega breakdown of
    ''' CreaXML_FE_Cliente_Extranjero with the FacturaOrigen block.
    ''' </summary>
    Private Sub CreaXML_FE_NumeroAnterior_Cliente_Extranjero(writer As XmlTextWriter)

        Try

            writer.WriteStartDocument()
            writer.WriteStartElement("FacturaElectronica")
            writer.WriteAttributeString("xmlns", "https://tribunet.hacienda.go.cr/docs/esquemas/2016/v4.4/facturaElectronica")

            writer.WriteStartElement("Emisor")
            writer.WriteElementString("NombreRazonSocial", "CLIENTE CONTADO")
            writer.WriteEndElement()

            writer.WriteStartElement("Receptor")

            'Parte del emisor
            writer.WriteStartElement("DatosEmisor")
            writer.WriteElementString("Identificacion", Me._emisor.Identificacion_Numero)
            writer.WriteElementString("Nombre", Me._emisor.Nombre)
            writer.WriteEndElement()

            'Parte del receptor
            writer.WriteStartElement("Destinatarios")
            writer.WriteStartElement("Destinatario")
            ' Foreign identification: the country code comes from the receptor, the type is fixed
            ' at "1", and the number comes from Identificacion_Numero.
            writer.WriteStartElement("IdentificacionExtranjera")
            writer.WriteElementString("CodigoPais", Me._receptor.CodigoPais)
            writer.WriteElementString("TipoIdentificacion", "1")
            writer.WriteElementString("NumeroIdentificacion", Me._receptor.Identificacion_Numero)
            writer.WriteEndElement()
            writer.WriteElementString("Nombre", Me._receptor.Nombre)
            writer.WriteElementString("CodigoPostal", Me._receptor.CP)
            writer.WriteElementString("Direccion", Me._receptor.Direccion)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement("Factura")
            writer.WriteStartElement("Cabecera")
            writer.WriteElementString("Serie", Me._serie)
            writer.WriteElementString("NumeroConsecutivo", Me._numeroConsecutivo)
            writer.WriteElementString("FechaEmision", Me._fechaVenta.ToString("yyyy-MM-ddTHH:mm:ss.ff-06:00"))
            writer.WriteElementString("HoraEmision", Me._fechaVenta.ToString("HH:mm:ss"))
            writer.WriteEndElement()

            writer.WriteStartElement("DatosFactura")

            If Me._fechaVenta.Date <> Me._fechaOperacion.Date Then
                writer.WriteElementString("FechaOperacion", Me._fechaOperacion.ToString("yyyy-MM-ddTHH:mm:ss.ff-06:00"))
            End If

            writer.WriteElementString("Descripcion", "Venta")

            writer.WriteStartElement("DetalleServicio")

            For Each row As DataRow In Me._dsDetalle.Tables("Detalle").Rows
                writer.WriteStartElement("LineaDetalle")
                writer.WriteElementString("Codigo", row("Codigo").ToString)
                writer.WriteElementString("Precio", row("Precio").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("Cantidad", row("Cantidad").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("Subtotal", row("Subtotal").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("MontoTotal", row("Total").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteEndElement()
            Next

            writer.WriteEndElement()

            writer.WriteElementString("TotalVenta", Me._totalVenta.ToString.Replace(".", "").Replace(",", "."))
            'inicio cambio agregar IRPF
            If Me._totalIRPF <> 0 Then

                writer.WriteElementString("TotalRetencionRenta", Me._totalIRPF.ToString.Replace(".", "").Replace(",", "."))

            End If
            'end cambio IRPF


            writer.WriteStartElement("Emision")
            writer.WriteStartElement("RegimenSimplificado")
            writer.WriteElementString("RegimenSimplificadoEnum", Me._RegimenIva)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement("Desglose")
            ' The extra Entrega level means the closing run below has eight ends instead of seven.
            writer.WriteStartElement("DesgloseTipoOperacion")
            writer.WriteStartElement("Entrega")
            writer.WriteStartElement("Operacion")
            writer.WriteStartElement("Gravada")
            writer.WriteStartElement("DetalleGravada")
            writer.WriteElementString("TipoOperacion", "1")
            writer.WriteStartElement("DesgloseIva")

            For Each row As DataRow In Me._dsDesglose.Tables("Desglose").Rows
                writer.WriteStartElement("DetalleIva")
                writer.WriteElementString("BaseImponible", row("Base").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("TipoImpositivo", row("Porcentaje").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("CuotaImpuesto", row("Cuota").ToString.Replace(".", "").Replace(",", "."))
                writer.WriteElementString("RegimenEquivalencia", Me._RegimenSimplificado)
                writer.WriteEndElement()
            Next

            ' Eight closes return to the root after ending Factura.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()

            'Inicio Otros
            writer.WriteStartElement("Otros")
            ' FacturaOrigen precedes otroTexto, as in the other two origin writers.
            writer.WriteStartElement("FacturaOrigen")
            writer.WriteElementString("FacturaOrigenSerie", Me._serieAnterior)
            writer.WriteElementString("FacturaOrigenConsecutivo", Me._numeroFacturaAnterior)
            writer.WriteElementString("FacturaOrigenFecha", Me._fechaAnterior)
            writer.WriteElementString("FacturaOrigenEmisor", Me._signatureAnterior)
            writer.WriteEndElement()

            writer.WriteStartElement("otroTexto")
            writer.WriteElementString("Licencia", Me._Licencia)
            writer.WriteStartElement("Desarrollador")
            writer.WriteElementString("Identificacion", Me._cifEmpresa)
            writer.WriteEndElement()
            writer.WriteElementString("nombrePrograma", Me._NombrePrograma)
            writer.WriteElementString("versionPrograma", Me._verProg)
            writer.WriteEndElement()
            writer.WriteEndElement()
            'Fin Otros


            writer.WriteEndDocument()
            ' Flush is the last step, and the caller relies on it to read the complete text back.
            writer.Flush()

        Catch ex As Exception

            Throw ex

        End Try

    End Sub

End Class
