' Builds an electronic sale invoice as an XML document from data the caller supplies once, through
' the constructor. That data covers the issuer and receiver objects, two DataSets holding the line
' items and the tax breakdown, totals rounded to two decimals, and the details of a previous
' invoice. CreaXMLFacturaElectronica is the only public call: it opens a UTF-8 XmlTextWriter over
' a new MemoryStream, chooses one of six private writers from three flags, then rewinds the stream
' and parses the result into an XmlDocument. All six writers emit the same skeleton: Cabecera,
' Intervinientes, Factura (Encabezado, DatosFactura, Desglose), then Registro. They differ in
' whether a receiver appears, how it is identified, where the tax breakdown is nested, and whether
' a FacturaAnterior block is added. Fields are set only in the constructor and only read
' afterwards, so each call rebuilds the XML from the same state.
Imports System.Xml
Imports System.IO
Imports System.Text
''' <summary>
''' Has no public properties. Everything the XML needs is passed to the constructor, and the
''' document is produced on demand by CreaXMLFacturaElectronica.
''' </summary>
Public Class FacturaElectronicaPV_RE

#Region "VARIABLES Y PROPIEDADES PRIVADAS"

    Dim xmlFacturaElectronica As XmlDocument
    ''' <summary>
    ''' Receives the writer's output. It is replaced on every call to CreaXMLFacturaElectronica, and
    ''' closing the XmlTextWriter there also closes this stream, so the field holds a closed stream
    ''' once the call returns.
    ''' </summary>
    Dim ms As MemoryStream
    ''' <summary>
    ''' Written as the NumeroFactura element of Encabezado in every variant.
    ''' </summary>
    Dim mstrNumeroConsecutivo As String = ""
    Dim mstrNumeroClave As String = ""
    ''' <summary>
    ''' Its Identificacion_Numero and Nombre fill Intervinientes/Emisor in every variant.
    ''' </summary>
    Dim mobjEmisor As EmisorPV
    ''' <summary>
    ''' Read only when mblnConCliente is True. The two ticket variants never touch it, so it may be
    ''' Nothing when no customer is involved.
    ''' </summary>
    Dim mobjReceptor As ReceptorPV
    Dim mstrCondicionVenta As String = ""
    Dim mstrPlazoCredito As String = ""
    Dim mstrMedioPago As String = ""
    ''' <summary>
    ''' Must hold a table named "Detalle" with the columns Codigo, Descripcion, Cantidad,
    ''' PrecioUnitario and MontoTotalLinea. Each row becomes one LineaDetalle element, in table
    ''' order.
    ''' </summary>
    Dim dsDetalle As DataSet
    ''' <summary>
    ''' Must hold a table named "Desglose" with the columns BaseImponible, TipoImpositivo,
    ''' CuotaImpuesto, TipoRecargo and CuotaRecargo. All five are indexed for every row, so a
    ''' missing column throws even when the surcharge is not written.
    ''' </summary>
    Dim dsDesglose As DataSet
    Dim mstrUrlXsd As String = ""
    Dim mdecDetalleServicio As Decimal
    Dim mdecTotalServGravados As Decimal
    Dim mdecTotalServExentos As Decimal
    Dim mdecTotalMercanciasGravadas As Decimal
    Dim mdecTotalMercanciasExentas As Decimal
    Dim mdecTotalGravado As Decimal
    Dim mdecTotalExento As Decimal
    ''' <summary>
    ''' Written as the Total element of DatosFactura. It uses Decimal.ToString, so the decimal
    ''' separator follows the current culture.
    ''' </summary>
    Dim mdecTotalVenta As Decimal
    Dim mdecTotalDescuentos As Decimal
    Dim mdecTotalVentaNeta As Decimal
    Dim mdecTotalImpuesto As Decimal
    Dim mdecTotalComprobante As Decimal
    ''' <summary>
    ''' Written as Serie in Encabezado.
    ''' </summary>
    Dim mstrSerie As String
    ''' <summary>
    ''' Chooses the variant. A value above zero adds a Registro/FacturaAnterior block; zero or a
    ''' negative value omits it. It is also written as NumeroDocumento inside that block.
    ''' </summary>
    Dim mlngNumeroFacturaAnterior As Long
    ''' <summary>
    ''' This field and the two below are copied as given into FacturaAnterior, with no formatting or
    ''' checking.
    ''' </summary>
    Dim mstrSerieAnterior As String
    Dim mstrFechaAnterior As String
    Dim mstrSignatureAnterior As String
    ''' <summary>
    ''' This field and mstrNomProg and mstrversionProg fill Registro/Referencia as Licencia,
    ''' ModeloFactura and Version in every variant.
    ''' </summary>
    Dim mstrLicencia As String
    Dim mstrNomProg As String
    ''' <summary>
    ''' False selects the ticket variants, which write no Receptores block and never consult
    ''' mobjReceptor.
    ''' </summary>
    Dim mblnConCliente As Boolean
    Dim mstrversionProg As String
    ''' <summary>
    ''' Source of both FechaEmision and FechaVencimiento, so the two elements always carry the same
    ''' date.
    ''' </summary>
    Dim mdatetFechaVenta As DateTime
    ''' <summary>
    ''' Written as Registro/Referencia/Emisor/Identificacion_Numero. It is separate from
    ''' mobjEmisor.Identificacion_Numero, so the two issuer ids in the document come from different
    ''' arguments.
    ''' </summary>
    Dim mstrCifEmpresa As String
    ''' <summary>
    ''' Compared by date against the sale date to decide whether FechaOperacion is written.
    ''' </summary>
    Dim mdatetFechaOperacion As DateTime

#End Region

#Region "CONSTRUCTOR"

    ''' <summary>
    ''' Only stores its arguments; nothing is validated here. The DataSets and the issuer and
    ''' receiver objects are kept by reference, so any change the caller makes to them before
    ''' CreaXMLFacturaElectronica runs shows up in the XML. Omitting fechaOperacion makes the
    ''' operation date equal to the sale date.
    ''' </summary>
    Public Sub New(numeroConsecutivo As String, numeroClave As String, emisor As EmisorPV, receptor As ReceptorPV, condicionVenta As String, plazoCredito As String, medioPago As String, dsDetalle As DataSet, dsDesglose As DataSet, serie As String, TotalServGravados As Decimal, TotalServExentos As Decimal, TotalMercanciasGravadas As Decimal, TotalMercanciasExentas As Decimal, _
                   TotalGravado As Decimal, TotalExento As Decimal, TotalVenta As Decimal, TotalDescuentos As Decimal, TotalVentaNeta As Decimal, TotalImpuesto As Decimal, _
                   TotalComprobante As Decimal, Licencia As String, NomProg As String, conCliente As Boolean, NumeroFacturaAnterior As Long, FechaAnterior As String, serieAnterior As String, signatureAnterior As String, versionProg As String, FechaVenta As DateTime, cifEmpresa As String, Optional fechaOperacion As DateTime = Nothing)

        Me.mstrNumeroConsecutivo = numeroConsecutivo
        Me.mstrNumeroClave = numeroClave
        Me.mobjEmisor = emisor
        Me.mobjReceptor = receptor
        Me.mstrCondicionVenta = condicionVenta
        Me.mstrPlazoCredito = plazoCredito
        Me.mstrMedioPago = medioPago
        Me.dsDetalle = dsDetalle
        Me.dsDesglose = dsDesglose
        Me.mstrSerie = serie
        ' FormatNumber rounds to two decimals and returns a string, which is implicitly converted
        ' back to Decimal for the field. For example, 12.3456 becomes "12.35" and is stored as
        ' 12.35. The same rounding is applied to every total below.
        Me.mdecTotalServGravados = FormatNumber(TotalServGravados, 2)
        Me.mdecTotalServExentos = FormatNumber(TotalServExentos, 2)
        Me.mdecTotalMercanciasGravadas = FormatNumber(TotalMercanciasGravadas, 2)
        Me.mdecTotalMercanciasExentas = FormatNumber(TotalMercanciasExentas, 2)
        Me.mdecTotalGravado = FormatNumber(TotalGravado, 2)
        Me.mdecTotalExento = FormatNumber(TotalExento, 2)
        Me.mdecTotalVenta = FormatNumber(TotalVenta, 2)
        Me.mdecTotalDescuentos = FormatNumber(TotalDescuentos, 2)
        Me.mdecTotalVentaNeta = FormatNumber(TotalVentaNeta, 2)
        Me.mdecTotalImpuesto = FormatNumber(TotalImpuesto, 2)
        Me.mdecTotalComprobante = FormatNumber(TotalComprobante, 2)
        Me.mlngNumeroFacturaAnterior = NumeroFacturaAnterior
        Me.mstrSerieAnterior = serieAnterior
        Me.mstrFechaAnterior = FechaAnterior
        Me.mstrSignatureAnterior = signatureAnterior
        Me.mstrLicencia = Licencia
        Me.mstrNomProg = NomProg
        Me.mblnConCliente = conCliente
        Me.mstrversionProg = versionProg
        Me.mdatetFechaVenta = FechaVenta
        Me.mstrCifEmpresa = cifEmpresa
        ' An omitted optional DateTime arrives as its default value, which compares equal to
        ' Nothing. In that case the sale date with its time stripped is used, so no FechaOperacion
        ' element is written.
        If fechaOperacion = Nothing Then
            Me.mdatetFechaOperacion = mdatetFechaVenta.Date()
        Else
            ' A supplied value is kept with its time of day. Only its date part is ever compared
            ' or printed.
            Me.mdatetFechaOperacion = fechaOperacion
        End If
      
    End Sub
#End Region

#Region "METODOS PUBLICOS"
    ''' <summary>
    ''' Writes the whole document into a memory stream, then reads it back as an XmlDocument.
    ''' Parsing here means a writer that produced malformed XML surfaces as an exception from this
    ''' call instead of as a bad document handed to the caller.
    ''' </summary>
    Public Function CreaXMLFacturaElectronica() As XmlDocument

        Try
            ' A new stream on each call keeps bytes from an earlier call out of this document.
            ms = New MemoryStream()
            ' Formatting is left at its default, so the output has no indentation or line breaks
            ' between elements.
            Dim w As New XmlTextWriter(ms, Encoding.UTF8)
            Dim doc As New XmlDocument

            ' The three tests form a decision table. For example, a customer invoice with previous
            ' invoice number 57 and a foreign receiver goes to
            ' ProcesarXmlConClienteYAnyExtranjero. When there is no customer, Esextranjero is
            ' never read, so mobjReceptor may be Nothing.
            If mblnConCliente Then
                If mlngNumeroFacturaAnterior > 0 Then
                    If mobjReceptor.Esextranjero Then
                        ProcesarXmlConClienteYAnyExtranjero(w)
                    Else
                        ProcesarXmlConClienteYAnyNacional(w)
                    End If
                Else
                    If mobjReceptor.Esextranjero Then
                        ProcesarXmlConClienteSinAnyExtranjero(w)
                    Else
                        ProcesarXmlConClienteSinAnyNacional(w)
                    End If
                End If
            Else
                If mlngNumeroFacturaAnterior > 0 Then
                    ProcesarXmlClienteTicketYAny(w)
                Else
                    ProcesarXmlSinAnyNiClienteTicket(w)
                End If
            End If
            ' Every writer flushes at its end, leaving the stream position after the last byte.
            ' Without rewinding, Load would start reading at the end, find no root element and
            ' throw.
            ms.Seek(0, SeekOrigin.Begin)
            ' The root's default namespace declaration applies to every unprefixed element once
            ' parsed, so XPath queries on the returned document need a namespace manager.
            doc.Load(ms)

            ' Closing happens after Load, so the parsed document no longer depends on the stream
            ' this closes.
            w.Close()

            Return doc
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "METODOS PRIVADOS"

    ''' <summary>
    ''' Writes the minimal variant: issuer only, no Receptores block and no FacturaAnterior block.
    ''' The writer must be fresh, because the method starts with the XML declaration.
    ''' </summary>
    Private Sub ProcesarXmlSinAnyNiClienteTicket(ByVal w As XmlTextWriter)
        Try
            Dim rowDetalle As DataRow
            ' Emits the XML declaration. This is why each writer must receive an unused
            ' XmlTextWriter.
            w.WriteStartDocument()

            w.WriteStartElement("FacturaElectronica")
            ' Declares a default namespace whose value is the literal text "FacturaElectronica".
            ' It is not a URI, but it still places every element of the parsed document in that
            ' namespace.
            w.WriteAttributeString("xmlns", "FacturaElectronica")
            w.WriteStartElement("Cabecera")
            w.WriteElementString("VersionFormato", "1.0")
            w.WriteEndElement()

            w.WriteStartElement("Intervinientes")
            w.WriteStartElement("Emisor")
            w.WriteElementString("Identificacion_Numero", mobjEmisor.Identificacion_Numero)
            w.WriteElementString("Nombre", mobjEmisor.Nombre)
            w.WriteEndElement()
            w.WriteEndElement()

            ' Factura stays open across Encabezado, DatosFactura and Desglose; it is closed by the
            ' last of the seven WriteEndElement calls after the tax breakdown.
            w.WriteStartElement("Factura")
            w.WriteStartElement("Encabezado")
            w.WriteElementString("Serie", mstrSerie)
            w.WriteElementString("NumeroFactura", mstrNumeroConsecutivo)
            ' The format prints the date and a literal midnight time, so the time of day in
            ' mdatetFechaVenta never reaches the XML.
            w.WriteElementString("FechaEmision", mdatetFechaVenta.ToString("yyyy-MM-ddT00:00:00"))
            w.WriteElementString("FechaVencimiento", mdatetFechaVenta.ToString("yyyy-MM-ddT00:00:00"))

            ' Moneda is written only in the two variants without a customer; the customer variants
            ' end Encabezado after FechaVencimiento.
            w.WriteElementString("Moneda", "COLONES")


            w.WriteEndElement()

            w.WriteStartElement("DatosFactura")
            ' Written only when the operation falls on a different day from the sale. If the
            ' constructor received a timestamp later on the same day, the dates match and the
            ' element is skipped; if it received the previous day, FechaOperacion is written.
            If mdatetFechaVenta.Date <> mdatetFechaOperacion.Date Then w.WriteElementString("FechaOperacion", mdatetFechaOperacion.ToString("yyyy-MM-ddT00:00:00"))
            w.WriteElementString("DescripcionFactura", "Factura de venta")

            w.WriteStartElement("Detalle")
            ' One LineaDetalle per row. An empty table still produces the Detalle element, but
            ' with no children.
            For Each rowDetalle In dsDetalle.Tables("Detalle").Rows

                w.WriteStartElement("LineaDetalle")

                ' Codigo is written without the quote and carriage-return replacements applied to
                ' the other four columns.
                w.WriteElementString("Codigo", rowDetalle("Codigo").ToString)
                ' Apostrophes are removed first, then each carriage return becomes an apostrophe.
                ' For example, "Box 'A'" + vbCr + "2" becomes "Box A'2". Reversing the two Replace
                ' calls would delete the apostrophes that stand for line breaks. A DBNull value
                ' turns into an empty element.
                w.WriteElementString("Descripcion", rowDetalle("Descripcion").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("Cantidad", rowDetalle("Cantidad").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("PrecioUnitario", rowDetalle("PrecioUnitario").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("MontoTotalLinea", rowDetalle("MontoTotalLinea").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))

                w.WriteEndElement()

            Next
            w.WriteEndElement()

            ' Only the overall sale total is written; the per-line amounts come from the DataSet
            ' as they are.
            w.WriteElementString("Total", mdecTotalVenta.ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))


            ' Relaciones carries a single Relacionados entry with the fixed type "01" in every
            ' variant.
            w.WriteStartElement("Relaciones")
            w.WriteStartElement("Relacionados")
            w.WriteElementString("TipoRelacion", "01")
            w.WriteEndElement()
            w.WriteEndElement()

            ' Closes DatosFactura; Factura is still open, so Desglose below is its child.
            w.WriteEndElement()

            ' The nesting runs Desglose, DesgloseFactura, Gravada, NoExenta, DetalleNoExenta,
            ' DesgloseImpuesto. All breakdown rows are reported under the single type "G1".
            w.WriteStartElement("Desglose")
            w.WriteStartElement("DesgloseFactura")
            w.WriteStartElement("Gravada")
            w.WriteStartElement("NoExenta")
            w.WriteStartElement("DetalleNoExenta")
            w.WriteElementString("TipoNoExenta", "G1")
            w.WriteStartElement("DesgloseImpuesto")
            ' One DetalleImpuesto per breakdown row, in table order.
            For Each rowDesglose As DataRow In dsDesglose.Tables("Desglose").Rows
                w.WriteStartElement("DetalleImpuesto")
                w.WriteElementString("BaseImponible", rowDesglose("BaseImponible").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("TipoImpositivo", rowDesglose("TipoImpositivo").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("CuotaImpuesto", rowDesglose("CuotaImpuesto").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                ' The surcharge trio is written only when both surcharge columns hold values. VB's
                ' And evaluates both sides, so both columns must exist in the table even when the
                ' first is null.
                If Not IsDBNull(rowDesglose("TipoRecargo")) And Not IsDBNull(rowDesglose("CuotaRecargo")) Then
                    w.WriteElementString("TipoRecargo", rowDesglose("TipoRecargo").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                    w.WriteElementString("CuotaRecargo", rowDesglose("CuotaRecargo").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                    ' ConRecargo is always the literal "COLONES"; it is not taken from the row.
                    w.WriteElementString("ConRecargo", "COLONES")
                End If
                w.WriteEndElement()
            Next
            ' Seven closes in order: DesgloseImpuesto, DetalleNoExenta, NoExenta, Gravada,
            ' DesgloseFactura, Desglose and finally Factura.
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()

            ' Registro is a sibling of Factura directly under the root. In this variant it holds
            ' only Referencia.
            w.WriteStartElement("Registro")
            w.WriteStartElement("Referencia")
            w.WriteElementString("Licencia", mstrLicencia)
            w.WriteStartElement("Emisor")
            ' Uses mstrCifEmpresa, not the issuer object, so this id can differ from the one in
            ' Intervinientes.
            w.WriteElementString("Identificacion_Numero", mstrCifEmpresa)
            w.WriteEndElement()
            w.WriteElementString("ModeloFactura", mstrNomProg)
            w.WriteElementString("Version", mstrversionProg)
            w.WriteEndElement()
            w.WriteEndElement()
            ' Closes the still-open root element and ends the document.
            w.WriteEndDocument()
            ' Pushes the buffered output into ms; CreaXMLFacturaElectronica depends on this before
            ' it rewinds and parses.
            w.Flush()


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Same output as the ticket variant without a previous invoice, plus a FacturaAnterior block
    ''' inside Registro. Reached when there is no customer and the previous invoice number is above
    ''' zero.
    ''' </summary>
    Private Sub ProcesarXmlClienteTicketYAny(ByVal w As XmlTextWriter)
        Try
            Dim rowDetalle As DataRow
            w.WriteStartDocument()

            w.WriteStartElement("FacturaElectronica")
            w.WriteAttributeString("xmlns", "FacturaElectronica")
            w.WriteStartElement("Cabecera")
            w.WriteElementString("VersionFormato", "1.0")
            w.WriteEndElement()

            w.WriteStartElement("Intervinientes")
            w.WriteStartElement("Emisor")
            w.WriteElementString("Identificacion_Numero", mobjEmisor.Identificacion_Numero)
            w.WriteElementString("Nombre", mobjEmisor.Nombre)
            w.WriteEndElement()
            w.WriteEndElement()

            ' Factura is built exactly as in ProcesarXmlSinAnyNiClienteTicket, including the
            ' Moneda element that only the ticket variants write.
            w.WriteStartElement("Factura")
            w.WriteStartElement("Encabezado")
            w.WriteElementString("Serie", mstrSerie)
            w.WriteElementString("NumeroFactura", mstrNumeroConsecutivo)
            w.WriteElementString("FechaEmision", mdatetFechaVenta.ToString("yyyy-MM-ddT00:00:00"))
            w.WriteElementString("FechaVencimiento", mdatetFechaVenta.ToString("yyyy-MM-ddT00:00:00"))

            w.WriteElementString("Moneda", "COLONES")


            w.WriteEndElement()

            w.WriteStartElement("DatosFactura")
            ' Written only when the operation date differs from the sale date by day.
            If mdatetFechaVenta.Date <> mdatetFechaOperacion.Date Then w.WriteElementString("FechaOperacion", mdatetFechaOperacion.ToString("yyyy-MM-ddT00:00:00"))
            w.WriteElementString("DescripcionFactura", "Factura de venta")

            w.WriteStartElement("Detalle")
            For Each rowDetalle In dsDetalle.Tables("Detalle").Rows

                w.WriteStartElement("LineaDetalle")

                ' Like the other writers, leaves Codigo unsanitised and applies the quote and
                ' carriage-return replacements to the other four columns.
                w.WriteElementString("Codigo", rowDetalle("Codigo").ToString)
                w.WriteElementString("Descripcion", rowDetalle("Descripcion").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("Cantidad", rowDetalle("Cantidad").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("PrecioUnitario", rowDetalle("PrecioUnitario").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("MontoTotalLinea", rowDetalle("MontoTotalLinea").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))

                w.WriteEndElement()

            Next
            w.WriteEndElement()

            w.WriteElementString("Total", mdecTotalVenta.ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))


            w.WriteStartElement("Relaciones")
            w.WriteStartElement("Relacionados")
            w.WriteElementString("TipoRelacion", "01")
            w.WriteEndElement()
            w.WriteEndElement()

            w.WriteEndElement()

            w.WriteStartElement("Desglose")
            w.WriteStartElement("DesgloseFactura")
            w.WriteStartElement("Gravada")
            w.WriteStartElement("NoExenta")
            w.WriteStartElement("DetalleNoExenta")
            w.WriteElementString("TipoNoExenta", "G1")
            w.WriteStartElement("DesgloseImpuesto")
            For Each rowDesglose As DataRow In dsDesglose.Tables("Desglose").Rows
                w.WriteStartElement("DetalleImpuesto")
                w.WriteElementString("BaseImponible", rowDesglose("BaseImponible").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("TipoImpositivo", rowDesglose("TipoImpositivo").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("CuotaImpuesto", rowDesglose("CuotaImpuesto").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                ' Both surcharge columns are indexed for every row, so both must exist even when
                ' only one of them is null.
                If Not IsDBNull(rowDesglose("TipoRecargo")) And Not IsDBNull(rowDesglose("CuotaRecargo")) Then
                    w.WriteElementString("TipoRecargo", rowDesglose("TipoRecargo").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                    w.WriteElementString("CuotaRecargo", rowDesglose("CuotaRecargo").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                    w.WriteElementString("ConRecargo", "COLONES")
                End If
                w.WriteEndElement()
            Next
            ' Seven closes, ending with Factura, because the breakdown uses the shorter
            ' DesgloseFactura path.
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()

            w.WriteStartElement("Registro")
            ' FacturaAnterior comes before Referencia inside Registro and repeats the previous
            ' invoice's series, number, date and signature exactly as the caller passed them.
            w.WriteStartElement("FacturaAnterior")
            w.WriteElementString("Serie", Me.mstrSerieAnterior)
            ' The Long is implicitly converted to its decimal text; for example, 57 is written as
            ' "57".
            w.WriteElementString("NumeroDocumento", mlngNumeroFacturaAnterior)
            w.WriteElementString("Fecha", mstrFechaAnterior)
            w.WriteElementString("Signature", mstrSignatureAnterior)
            w.WriteEndElement()
            w.WriteStartElement("Referencia")
            w.WriteElementString("Licencia", mstrLicencia)
            w.WriteStartElement("Emisor")
            w.WriteElementString("Identificacion_Numero", mstrCifEmpresa)
            w.WriteEndElement()
            w.WriteElementString("ModeloFactura", mstrNomProg)
            w.WriteElementString("Version", mstrversionProg)
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndDocument()
            w.Flush()


        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Customer variant for a foreign receiver with no previous invoice. The receiver carries a
    ''' nested Identificacion with a country code, and the tax breakdown sits under
    ''' DesgloseOperacion/Entrega instead of DesgloseFactura.
    ''' </summary>
    Private Sub ProcesarXmlConClienteSinAnyExtranjero(ByVal w As XmlTextWriter)
        Try
            Dim rowDetalle As DataRow
            w.WriteStartDocument()

            w.WriteStartElement("FacturaElectronica")
            w.WriteAttributeString("xmlns", "FacturaElectronica")
            w.WriteStartElement("Cabecera")
            w.WriteElementString("VersionFormato", "1.0")
            w.WriteEndElement()

            w.WriteStartElement("Intervinientes")
            w.WriteStartElement("Emisor")
            w.WriteElementString("Identificacion_Numero", mobjEmisor.Identificacion_Numero)
            w.WriteElementString("Nombre", mobjEmisor.Nombre)
            w.WriteEndElement()

            w.WriteStartElement("Receptores")
            w.WriteStartElement("Receptor")
            ' Foreign receivers get a structured Identificacion (country code, fixed type "01",
            ' number) instead of the flat Identificacion_Numero used for national receivers.
            w.WriteStartElement("Identificacion")
            w.WriteElementString("CodigoPais", mobjReceptor.CodigoPais)
            w.WriteElementString("Tipo", "01")
            w.WriteElementString("Numero", mobjReceptor.Identificacion_Numero)
            w.WriteEndElement()
            w.WriteElementString("Nombre", mobjReceptor.Nombre)
            w.WriteElementString("Codigo_Postal", mobjReceptor.CP)
            w.WriteElementString("Direccion", mobjReceptor.Direccion)
            ' Closes Receptor here, then Receptores and Intervinientes; the Emisor element was
            ' already closed before Receptores opened.
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()

            w.WriteStartElement("Factura")
            ' Unlike the ticket variants, this Encabezado has no Moneda element.
            w.WriteStartElement("Encabezado")
            w.WriteElementString("Serie", mstrSerie)
            w.WriteElementString("NumeroFactura", mstrNumeroConsecutivo)
            w.WriteElementString("FechaEmision", mdatetFechaVenta.ToString("yyyy-MM-ddT00:00:00"))
            w.WriteElementString("FechaVencimiento", mdatetFechaVenta.ToString("yyyy-MM-ddT00:00:00"))
            w.WriteEndElement()

            w.WriteStartElement("DatosFactura")
            ' Written only when the operation date falls on a different day from the sale.
            If mdatetFechaVenta.Date <> mdatetFechaOperacion.Date Then w.WriteElementString("FechaOperacion", mdatetFechaOperacion.ToString("yyyy-MM-ddT00:00:00"))
            w.WriteElementString("DescripcionFactura", "Factura de venta")

            w.WriteStartElement("Detalle")
            ' Line items are written the same way as in the ticket variants, so the same DataSet
            ' layout serves every variant.
            For Each rowDetalle In dsDetalle.Tables("Detalle").Rows

                w.WriteStartElement("LineaDetalle")

                w.WriteElementString("Codigo", rowDetalle("Codigo").ToString)
                w.WriteElementString("Descripcion", rowDetalle("Descripcion").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("Cantidad", rowDetalle("Cantidad").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("PrecioUnitario", rowDetalle("PrecioUnitario").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("MontoTotalLinea", rowDetalle("MontoTotalLinea").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))

                w.WriteEndElement()

            Next
            w.WriteEndElement()

            w.WriteElementString("Total", mdecTotalVenta.ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))


            w.WriteStartElement("Relaciones")
            w.WriteStartElement("Relacionados")
            w.WriteElementString("TipoRelacion", "01")
            w.WriteEndElement()
            w.WriteEndElement()

            w.WriteEndElement()

            w.WriteStartElement("Desglose")
            ' Foreign receivers add two levels, DesgloseOperacion and Entrega, above Gravada,
            ' which is why eight closes follow the loop instead of seven.
            w.WriteStartElement("DesgloseOperacion")
            w.WriteStartElement("Entrega")
            w.WriteStartElement("Gravada")
            w.WriteStartElement("NoExenta")
            w.WriteStartElement("DetalleNoExenta")
            w.WriteElementString("TipoNoExenta", "G1")
            w.WriteStartElement("DesgloseImpuesto")
            For Each rowDesglose As DataRow In dsDesglose.Tables("Desglose").Rows
                w.WriteStartElement("DetalleImpuesto")
                w.WriteElementString("BaseImponible", rowDesglose("BaseImponible").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("TipoImpositivo", rowDesglose("TipoImpositivo").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("CuotaImpuesto", rowDesglose("CuotaImpuesto").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                ' Both columns must exist in the Desglose table, because And evaluates both tests
                ' on every row.
                If Not IsDBNull(rowDesglose("TipoRecargo")) And Not IsDBNull(rowDesglose("CuotaRecargo")) Then
                    w.WriteElementString("TipoRecargo", rowDesglose("TipoRecargo").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                    w.WriteElementString("CuotaRecargo", rowDesglose("CuotaRecargo").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                    w.WriteElementString("ConRecargo", "COLONES")
                End If
                w.WriteEndElement()
            Next
            ' Eight closes in order: DesgloseImpuesto, DetalleNoExenta, NoExenta, Gravada,
            ' Entrega, DesgloseOperacion, Desglose, Factura.
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()

            ' No FacturaAnterior here, because this variant is chosen only when the previous
            ' invoice number is zero or negative.
            w.WriteStartElement("Registro")
            w.WriteStartElement("Referencia")
            w.WriteElementString("Licencia", mstrLicencia)
            w.WriteStartElement("Emisor")
            w.WriteElementString("Identificacion_Numero", mstrCifEmpresa)
            w.WriteEndElement()
            w.WriteElementString("ModeloFactura", mstrNomProg)
            w.WriteElementString("Version", mstrversionProg)
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndDocument()
            ' Must run before CreaXMLFacturaElectronica rewinds the stream.
            w.Flush()


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Customer variant for a national receiver with no previous invoice. The receiver is
    ''' identified by a flat Identificacion_Numero, and the breakdown uses DesgloseFactura as in the
    ''' ticket variants.
    ''' </summary>
    Private Sub ProcesarXmlConClienteSinAnyNacional(ByVal w As XmlTextWriter)
        Try
            Dim rowDetalle As DataRow
            w.WriteStartDocument()

            w.WriteStartElement("FacturaElectronica")
            w.WriteAttributeString("xmlns", "FacturaElectronica")
            w.WriteStartElement("Cabecera")
            w.WriteElementString("VersionFormato", "1.0")
            w.WriteEndElement()

            w.WriteStartElement("Intervinientes")
            w.WriteStartElement("Emisor")
            w.WriteElementString("Identificacion_Numero", mobjEmisor.Identificacion_Numero)
            w.WriteElementString("Nombre", mobjEmisor.Nombre)
            w.WriteEndElement()

            w.WriteStartElement("Receptores")
            w.WriteStartElement("Receptor")
            ' National receivers write their id directly, with no country code or type, unlike the
            ' foreign variants.
            w.WriteElementString("Identificacion_Numero", mobjReceptor.Identificacion_Numero)
            w.WriteElementString("Nombre", mobjReceptor.Nombre)
            w.WriteElementString("Codigo_Postal", mobjReceptor.CP)
            w.WriteElementString("Direccion", mobjReceptor.Direccion)
            w.WriteEndElement()
            w.WriteEndElement()
            ' Closes Intervinientes, which still holds the Emisor element written above.
            w.WriteEndElement()

            w.WriteStartElement("Factura")
            ' As in the other customer variants, Encabezado has no Moneda element.
            w.WriteStartElement("Encabezado")
            w.WriteElementString("Serie", mstrSerie)
            w.WriteElementString("NumeroFactura", mstrNumeroConsecutivo)
            w.WriteElementString("FechaEmision", mdatetFechaVenta.ToString("yyyy-MM-ddT00:00:00"))
            w.WriteElementString("FechaVencimiento", mdatetFechaVenta.ToString("yyyy-MM-ddT00:00:00"))
            w.WriteEndElement()

            w.WriteStartElement("DatosFactura")
            ' Written only when the operation date falls on a different day from the sale.
            If mdatetFechaVenta.Date <> mdatetFechaOperacion.Date Then w.WriteElementString("FechaOperacion", mdatetFechaOperacion.ToString("yyyy-MM-ddT00:00:00"))
            w.WriteElementString("DescripcionFactura", "Factura de venta")

            w.WriteStartElement("Detalle")
            ' Each detail row becomes one LineaDetalle. A missing "Detalle" table makes Tables
            ' return Nothing, so the loop fails before writing any line.
            For Each rowDetalle In dsDetalle.Tables("Detalle").Rows

                w.WriteStartElement("LineaDetalle")

                w.WriteElementString("Codigo", rowDetalle("Codigo").ToString)
                w.WriteElementString("Descripcion", rowDetalle("Descripcion").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("Cantidad", rowDetalle("Cantidad").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("PrecioUnitario", rowDetalle("PrecioUnitario").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("MontoTotalLinea", rowDetalle("MontoTotalLinea").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))

                w.WriteEndElement()

            Next
            w.WriteEndElement()

            w.WriteElementString("Total", mdecTotalVenta.ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))


            w.WriteStartElement("Relaciones")
            w.WriteStartElement("Relacionados")
            w.WriteElementString("TipoRelacion", "01")
            w.WriteEndElement()
            w.WriteEndElement()

            w.WriteEndElement()

            w.WriteStartElement("Desglose")
            w.WriteStartElement("DesgloseFactura")
            w.WriteStartElement("Gravada")
            w.WriteStartElement("NoExenta")
            w.WriteStartElement("DetalleNoExenta")
            w.WriteElementString("TipoNoExenta", "G1")
            w.WriteStartElement("DesgloseImpuesto")
            ' Rows are written in table order, with the surcharge trio only when both surcharge
            ' values are present.
            For Each rowDesglose As DataRow In dsDesglose.Tables("Desglose").Rows
                w.WriteStartElement("DetalleImpuesto")
                w.WriteElementString("BaseImponible", rowDesglose("BaseImponible").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("TipoImpositivo", rowDesglose("TipoImpositivo").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("CuotaImpuesto", rowDesglose("CuotaImpuesto").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                If Not IsDBNull(rowDesglose("TipoRecargo")) And Not IsDBNull(rowDesglose("CuotaRecargo")) Then
                    w.WriteElementString("TipoRecargo", rowDesglose("TipoRecargo").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                    w.WriteElementString("CuotaRecargo", rowDesglose("CuotaRecargo").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                    w.WriteElementString("ConRecargo", "COLONES")
                End If
                w.WriteEndElement()
            Next
            ' Seven closes, ending with Factura, matching the DesgloseFactura nesting.
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()

            ' Registro holds only Referencia here, since no previous invoice applies.
            w.WriteStartElement("Registro")
            w.WriteStartElement("Referencia")
            w.WriteElementString("Licencia", mstrLicencia)
            w.WriteStartElement("Emisor")
            w.WriteElementString("Identificacion_Numero", mstrCifEmpresa)
            w.WriteEndElement()
            w.WriteElementString("ModeloFactura", mstrNomProg)
            w.WriteElementString("Version", mstrversionProg)
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndDocument()
            ' Flushes the writer so that the parse in CreaXMLFacturaElectronica sees the complete
            ' document.
            w.Flush()


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Customer variant for a national receiver with a previous invoice. The body matches
    ''' ProcesarXmlConClienteSinAnyNacional, and Registro gains the FacturaAnterior block.
    ''' </summary>
    Private Sub ProcesarXmlConClienteYAnyNacional(ByVal w As XmlTextWriter)
        Try
            Dim rowDetalle As DataRow
            w.WriteStartDocument()

            w.WriteStartElement("FacturaElectronica")
            w.WriteAttributeString("xmlns", "FacturaElectronica")
            w.WriteStartElement("Cabecera")
            w.WriteElementString("VersionFormato", "1.0")
            w.WriteEndElement()

            w.WriteStartElement("Intervinientes")
            w.WriteStartElement("Emisor")
            w.WriteElementString("Identificacion_Numero", mobjEmisor.Identificacion_Numero)
            w.WriteElementString("Nombre", mobjEmisor.Nombre)
            w.WriteEndElement()

            w.WriteStartElement("Receptores")
            w.WriteStartElement("Receptor")
            ' Flat receiver id, as for every national receiver.
            w.WriteElementString("Identificacion_Numero", mobjReceptor.Identificacion_Numero)
            w.WriteElementString("Nombre", mobjReceptor.Nombre)
            w.WriteElementString("Codigo_Postal", mobjReceptor.CP)
            w.WriteElementString("Direccion", mobjReceptor.Direccion)
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()

            w.WriteStartElement("Factura")
            w.WriteStartElement("Encabezado")
            w.WriteElementString("Serie", mstrSerie)
            w.WriteElementString("NumeroFactura", mstrNumeroConsecutivo)
            w.WriteElementString("FechaEmision", mdatetFechaVenta.ToString("yyyy-MM-ddT00:00:00"))
            w.WriteElementString("FechaVencimiento", mdatetFechaVenta.ToString("yyyy-MM-ddT00:00:00"))
            w.WriteEndElement()

            w.WriteStartElement("DatosFactura")
            ' Written only when the operation date differs from the sale date by day.
            If mdatetFechaVenta.Date <> mdatetFechaOperacion.Date Then w.WriteElementString("FechaOperacion", mdatetFechaOperacion.ToString("yyyy-MM-ddT00:00:00"))
            w.WriteElementString("DescripcionFactura", "Factura de venta")

            w.WriteStartElement("Detalle")
            ' Same line-item layout as every other variant.
            For Each rowDetalle In dsDetalle.Tables("Detalle").Rows

                w.WriteStartElement("LineaDetalle")

                w.WriteElementString("Codigo", rowDetalle("Codigo").ToString)
                w.WriteElementString("Descripcion", rowDetalle("Descripcion").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("Cantidad", rowDetalle("Cantidad").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("PrecioUnitario", rowDetalle("PrecioUnitario").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("MontoTotalLinea", rowDetalle("MontoTotalLinea").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))

                w.WriteEndElement()

            Next
            w.WriteEndElement()

            w.WriteElementString("Total", mdecTotalVenta.ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))


            w.WriteStartElement("Relaciones")
            w.WriteStartElement("Relacionados")
            w.WriteElementString("TipoRelacion", "01")
            w.WriteEndElement()
            w.WriteEndElement()

            w.WriteEndElement()

            w.WriteStartElement("Desglose")
            w.WriteStartElement("DesgloseFactura")
            w.WriteStartElement("Gravada")
            w.WriteStartElement("NoExenta")
            w.WriteStartElement("DetalleNoExenta")
            w.WriteElementString("TipoNoExenta", "G1")
            w.WriteStartElement("DesgloseImpuesto")
            For Each rowDesglose As DataRow In dsDesglose.Tables("Desglose").Rows
                w.WriteStartElement("DetalleImpuesto")
                w.WriteElementString("BaseImponible", rowDesglose("BaseImponible").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("TipoImpositivo", rowDesglose("TipoImpositivo").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("CuotaImpuesto", rowDesglose("CuotaImpuesto").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                ' Both surcharge columns are evaluated for every row, so both must exist in the
                ' table.
                If Not IsDBNull(rowDesglose("TipoRecargo")) And Not IsDBNull(rowDesglose("CuotaRecargo")) Then
                    w.WriteElementString("TipoRecargo", rowDesglose("TipoRecargo").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                    w.WriteElementString("CuotaRecargo", rowDesglose("CuotaRecargo").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                    w.WriteElementString("ConRecargo", "COLONES")
                End If
                w.WriteEndElement()
            Next
            ' Seven closes, from DesgloseImpuesto up to Factura.
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()

            w.WriteStartElement("Registro")
            ' The previous invoice is identified by series, number, date and signature exactly as
            ' passed to the constructor; none of them is checked against the current invoice.
            w.WriteStartElement("FacturaAnterior")
            w.WriteElementString("Serie", Me.mstrSerieAnterior)
            ' The number is converted implicitly from Long to its decimal text.
            w.WriteElementString("NumeroDocumento", mlngNumeroFacturaAnterior)
            w.WriteElementString("Fecha", mstrFechaAnterior)
            w.WriteElementString("Signature", mstrSignatureAnterior)
            w.WriteEndElement()
            w.WriteStartElement("Referencia")
            w.WriteElementString("Licencia", mstrLicencia)
            w.WriteStartElement("Emisor")
            w.WriteElementString("Identificacion_Numero", mstrCifEmpresa)
            w.WriteEndElement()
            w.WriteElementString("ModeloFactura", mstrNomProg)
            w.WriteElementString("Version", mstrversionProg)
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndDocument()
            ' Flushes the writer before CreaXMLFacturaElectronica rewinds the stream.
            w.Flush()


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The fullest variant: a foreign receiver with a structured Identificacion, the breakdown
    ''' under DesgloseOperacion/Entrega, and a FacturaAnterior block. Chosen when there is a
    ''' customer, the previous invoice number is above zero and the receiver reports Esextranjero as
    ''' True.
    ''' </summary>
    Private Sub ProcesarXmlConClienteYAnyExtranjero(ByVal w As XmlTextWriter)
        Try
            Dim rowDetalle As DataRow
            w.WriteStartDocument()

            w.WriteStartElement("FacturaElectronica")
            w.WriteAttributeString("xmlns", "FacturaElectronica")
            w.WriteStartElement("Cabecera")
            w.WriteElementString("VersionFormato", "1.0")
            w.WriteEndElement()

            w.WriteStartElement("Intervinientes")
            w.WriteStartElement("Emisor")
            w.WriteElementString("Identificacion_Numero", mobjEmisor.Identificacion_Numero)
            w.WriteElementString("Nombre", mobjEmisor.Nombre)
            w.WriteEndElement()

            w.WriteStartElement("Receptores")
            w.WriteStartElement("Receptor")
            ' Same structured identification as ProcesarXmlConClienteSinAnyExtranjero, with the
            ' type fixed to "01".
            w.WriteStartElement("Identificacion")
            w.WriteElementString("CodigoPais", mobjReceptor.CodigoPais)
            w.WriteElementString("Tipo", "01")
            w.WriteElementString("Numero", mobjReceptor.Identificacion_Numero)
            w.WriteEndElement()
            w.WriteElementString("Nombre", mobjReceptor.Nombre)
            w.WriteElementString("Codigo_Postal", mobjReceptor.CP)
            w.WriteElementString("Direccion", mobjReceptor.Direccion)
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()

            w.WriteStartElement("Factura")
            w.WriteStartElement("Encabezado")
            w.WriteElementString("Serie", mstrSerie)
            w.WriteElementString("NumeroFactura", mstrNumeroConsecutivo)
            w.WriteElementString("FechaEmision", mdatetFechaVenta.ToString("yyyy-MM-ddT00:00:00"))
            w.WriteElementString("FechaVencimiento", mdatetFechaVenta.ToString("yyyy-MM-ddT00:00:00"))
            w.WriteEndElement()

            w.WriteStartElement("DatosFactura")
            ' Written only when the operation date falls on a different day from the sale.
            If mdatetFechaVenta.Date <> mdatetFechaOperacion.Date Then w.WriteElementString("FechaOperacion", mdatetFechaOperacion.ToString("yyyy-MM-ddT00:00:00"))
            w.WriteElementString("DescripcionFactura", "Factura de venta")

            w.WriteStartElement("Detalle")
            ' Same line-item layout and sanitising as every other variant.
            For Each rowDetalle In dsDetalle.Tables("Detalle").Rows

                w.WriteStartElement("LineaDetalle")

                w.WriteElementString("Codigo", rowDetalle("Codigo").ToString)
                w.WriteElementString("Descripcion", rowDetalle("Descripcion").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("Cantidad", rowDetalle("Cantidad").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("PrecioUnitario", rowDetalle("PrecioUnitario").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("MontoTotalLinea", rowDetalle("MontoTotalLinea").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))

                w.WriteEndElement()

            Next
            w.WriteEndElement()

            w.WriteElementString("Total", mdecTotalVenta.ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))


            w.WriteStartElement("Relaciones")
            w.WriteStartElement("Relacionados")
            w.WriteElementString("TipoRelacion", "01")
            w.WriteEndElement()
            w.WriteEndElement()

            w.WriteEndElement()

            w.WriteStartElement("Desglose")
            ' The extra DesgloseOperacion and Entrega levels make this breakdown two elements
            ' deeper than the national one.
            w.WriteStartElement("DesgloseOperacion")
            w.WriteStartElement("Entrega")
            w.WriteStartElement("Gravada")
            w.WriteStartElement("NoExenta")
            w.WriteStartElement("DetalleNoExenta")
            w.WriteElementString("TipoNoExenta", "G1")
            w.WriteStartElement("DesgloseImpuesto")
            For Each rowDesglose As DataRow In dsDesglose.Tables("Desglose").Rows
                w.WriteStartElement("DetalleImpuesto")
                w.WriteElementString("BaseImponible", rowDesglose("BaseImponible").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("TipoImpositivo", rowDesglose("TipoImpositivo").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                w.WriteElementString("CuotaImpuesto", rowDesglose("CuotaImpuesto").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                ' Both surcharge columns are read for every row, so both must exist in the table.
                If Not IsDBNull(rowDesglose("TipoRecargo")) And Not IsDBNull(rowDesglose("CuotaRecargo")) Then
                    w.WriteElementString("TipoRecargo", rowDesglose("TipoRecargo").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                    w.WriteElementString("CuotaRecargo", rowDesglose("CuotaRecargo").ToString().Replace("'", "").Replace(Microsoft.VisualBasic.vbCr, "'"))
                    w.WriteElementString("ConRecargo", "COLONES")
                End If
                w.WriteEndElement()
            Next
            ' Eight closes, ending with Factura, because of the two extra breakdown levels.
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()

            w.WriteStartElement("Registro")
            ' The previous invoice's series, number, date and signature are copied into
            ' FacturaAnterior unchanged.
            w.WriteStartElement("FacturaAnterior")
            w.WriteElementString("Serie", Me.mstrSerieAnterior)
            w.WriteElementString("NumeroDocumento", mlngNumeroFacturaAnterior)
            w.WriteElementString("Fecha", mstrFechaAnterior)
            w.WriteElementString("Signature", mstrSignatureAnterior)
            w.WriteEndElement()
            w.WriteStartElement("Referencia")
            w.WriteElementString("Licencia", mstrLicencia)
            w.WriteStartElement("Emisor")
            w.WriteElementString("Identificacion_Numero", mstrCifEmpresa)
            w.WriteEndElement()
            w.WriteElementString("ModeloFactura", mstrNomProg)
            w.WriteElementString("Version", mstrversionProg)
            w.WriteEndElement()
            w.WriteEndElement()
            ' Ends the document by closing the root.
            w.WriteEndDocument()
            ' Pushes the output into the shared stream before it is rewound and parsed.
            w.Flush()


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

End Class
