' Holds the data of one credit note, all given once to the constructor, and turns it into XML.
' CreaXMLFacturaElectronica opens a UTF-8 XmlTextWriter over an in-memory stream and has
' GenerarXmlAbono write the prefixed Invoice tree into it. It then rewinds the stream and loads
' the bytes back as an XmlDocument. The other writer routines (GenerarXmlTicket,
' GenerarXmlTicketAnterior, GenerarXmlFactura and xfback) write unprefixed variants of the same
' content to a writer they are handed, reading the same fields. The writers only read fields, so
' an instance can be rendered again, but issue dates and the timestamp come from the clock at each
' write.
Imports System.Xml
Public Class AbonoElectronicoVF

#Region "atributos"

    Private objXmlDoc As XmlDocument
    ''' <summary>
    ''' Replaced by a new stream on every CreaXMLFacturaElectronica call. It holds the writer's
    ''' bytes until they are loaded into the returned document.
    ''' </summary>
    Private objmStream As System.IO.MemoryStream
    Private _NumeroConsecutivo As String = ""
    Private _Huella As String = ""
    ''' <summary>
    ''' Supplies Nombre and Identificacion_Numero, which are repeated in the agent block and in each
    ''' invoice identifier the writers emit.
    ''' </summary>
    Private _Emisor As EmisorPV
    ''' <summary>
    ''' Read only while writing a Customer block: in GenerarXmlAbono only when _cliente is True, in
    ''' GenerarXmlFactura and xfback always.
    ''' </summary>
    Private _Receptor As ReceptorPV
    Private _Nombre_Empresa As String = ""
    Private _Institucion_Nombre As String = ""
    Private _TranferentciaImpuesto_Nombre As String = ""
    Private dsLineasDetalle As DataSet
    ''' <summary>
    ''' Must contain a table named "Desglose" whose rows carry BaseImponible, Cantidad and Precio.
    ''' Each writer emits one LineItem per row.
    ''' </summary>
    Private dsDetalleDesglose As DataSet
    Private _CondVenta As String = ""
    ''' <summary>
    ''' Of these totals, the writers read only _TotalImpuesto (written as GrossAmount) and
    ''' _TotalVenta (written as NetTotal).
    ''' </summary>
    Private _TotalOtros As Decimal
    Private _TotalServGravados As Decimal
    Private _TotalServExentos As Decimal
    Private _TotalMercanciasGravadas As Decimal
    Private _TotalMercanciasExentas As Decimal
    Private _TotalGravado As Decimal
    Private _TotalExento As Decimal
    Private _TotalVenta As Decimal
    Private _TotalDescuentos As Decimal
    Private _TotalVentaNeta As Decimal
    Private _TotalImpuesto As Decimal
    Private _TotalComprobante As Decimal
    Private _Serie As String
    Private _Licencia As String
    Private _NomProg As String
    Private _VersionProg As String
    Private _cliente As Boolean
    ''' <summary>
    ''' The "00" default is always overwritten at the end of the constructor by the time-zone code.
    ''' </summary>
    Private _Identificacion_CStTipo As String = "00"
    ''' <summary>
    ''' Stays 0 when the caller omits the previous invoice number, and 0 keeps the previous-invoice
    ''' identifier out of the XML.
    ''' </summary>
    Private _FEC_numerofactura As Long
    Private _SerieAnterior As String
    Private _FechaAnterior As String
    Private _SignatureAnterior As String
    Private _NumeroRetificado As String
    Private _BaseRetificado As Decimal
    Private _Cuotaretificada As Decimal
    Private _SerieRetificada As String
    Private _FechaRetificado As String
    Private _CifEmpresa As String
    Private _RegimenIva As String
    ''' <summary>
    ''' The "VF" default is replaced by the constructor argument, which itself defaults to an empty
    ''' string.
    ''' </summary>
    Private _RegimenSimpEq As String = "VF"
    ''' <summary>
    ''' The "01" default is replaced by the constructor argument, which defaults to Nothing. In that
    ''' case GenerarXmlAbono writes DocumentType with no text.
    ''' </summary>
    Private _CodRetificacion As String = "01"
#End Region

    ''' <summary>
    ''' Copies every argument into a field. Amounts pass through FormatNumber, which rounds to two
    ''' decimals; the resulting string is converted back to Decimal under the current culture.
    ''' </summary>
    Public Sub New(ByVal numeroConsecutivo As String, ByVal huella As String, emisor As EmisorPV, ByVal receptor As ReceptorPV,
                   ByVal nombreEmpresa As String, ByVal dsDetalle As DataSet, ByVal dsDesglose As DataSet,
                   ByVal serie As String, ByVal TotalServGravados As Decimal, ByVal TotalServExentos As Decimal,
                   ByVal TotalMercanciasGravadas As Decimal, ByVal TotalMercanciasExentas As Decimal,
                   ByVal TotalGravado As Decimal, ByVal TotalExento As Decimal, ByVal TotalVenta As Decimal,
                   ByVal TotalDescuentos As Decimal, ByVal TotalVentaNeta As Decimal, ByVal TotalImpuesto As Decimal,
                   ByVal TotalComprobante As Decimal, Optional ByVal Licencia As String = "",
                   Optional ByVal NomProg As String = "", Optional ByVal conCliete As Boolean = False, Optional ByVal NumeroFacturaAnterior As Long = Nothing,
                   Optional ByVal FechaAnterior As String = Nothing, Optional ByVal serieAnterior As String = Nothing,
                   Optional ByVal signatureAnterior As String = Nothing, Optional ByVal numeroRetificado As String = "",
                   Optional ByVal baseRetificado As Decimal = 0, Optional ByVal cuotaretificada As Decimal = 0,
                   Optional ByVal serieRetificada As String = "", Optional ByVal fechaRetificado As String = "",
                   Optional ByVal VersionProg As String = "1.0", Optional ByVal cifEmpresa As String = "",
                   Optional ByVal regimenIva As String = "", Optional ByVal regimenSimEq As String = "",
                   Optional ByVal codretificacion As String = Nothing)

        _NumeroConsecutivo = numeroConsecutivo
        _Huella = huella
        _Emisor = emisor
        _Receptor = receptor
        _Nombre_Empresa = nombreEmpresa
        ' Assigned unconditionally, so omitting codretificacion clears the "01" field default.
        _CodRetificacion = codretificacion
        dsLineasDetalle = dsDetalle
        dsDetalleDesglose = dsDesglose
        _Serie = serie
        ' Most totals are stored with the caller's sign flipped. For example, 10.456 becomes
        ' -10.456 and is then rounded to -10.46 under the usual regional settings.
        _TotalServGravados = FormatNumber(-TotalServGravados, 2)
        _TotalServExentos = FormatNumber(-TotalServExentos, 2)
        _TotalMercanciasGravadas = FormatNumber(-TotalMercanciasGravadas, 2)
        _TotalMercanciasExentas = FormatNumber(-TotalMercanciasExentas, 2)
        _TotalGravado = FormatNumber(-TotalGravado, 2)
        _TotalExento = FormatNumber(-TotalExento, 2)
        ' TotalVenta keeps the caller's sign, unlike the neighbouring totals. It is one of the two
        ' totals the XML writers emit.
        _TotalVenta = FormatNumber(TotalVenta, 2)
        _TotalDescuentos = FormatNumber(-TotalDescuentos, 2)
        _TotalVentaNeta = FormatNumber(-TotalVentaNeta, 2)
        ' TotalImpuesto also keeps its sign; it is written as GrossAmount.
        _TotalImpuesto = FormatNumber(TotalImpuesto, 2)
        _TotalComprobante = FormatNumber(-TotalComprobante, 2)
        ' An omitted NumeroFacturaAnterior arrives as Nothing, which for a Long is 0.
        _FEC_numerofactura = NumeroFacturaAnterior
        _SerieAnterior = serieAnterior
        _FechaAnterior = FechaAnterior
        _SignatureAnterior = signatureAnterior
        _Licencia = Licencia
        _NomProg = NomProg
        _cliente = conCliete
        _NumeroRetificado = numeroRetificado
        ' The amounts of the corrected document are rounded but not negated. They are written
        ' inside FiscalReversal.
        _BaseRetificado = FormatNumber(baseRetificado, 2)
        _Cuotaretificada = FormatNumber(cuotaretificada, 2)
        _SerieRetificada = serieRetificada
        _FechaRetificado = fechaRetificado
        _VersionProg = VersionProg
        _CifEmpresa = cifEmpresa
        _RegimenIva = regimenIva
        ' Overwrites the "VF" default even when the argument is left empty.
        _RegimenSimpEq = regimenSimEq
        ' Runs last and depends only on the local machine's time-zone setting, not on any
        ' argument.
        _Identificacion_CStTipo = ObtenerCodigoHusoHorarioPorFechaEquipo()
    End Sub

    ''' <summary>
    ''' Maps the local zone to a two-character code. BaseUtcOffset is the standard-time offset, so a
    ''' UTC+1 zone returns "01" in summer as well. Only whole hours count: a +5:30 zone has Hours =
    ''' 5 and falls to "00". Any negative offset also yields "00".
    ''' </summary>
    Public Function ObtenerCodigoHusoHorarioPorFechaEquipo() As String
        Dim zonaHoraria As TimeZoneInfo = TimeZoneInfo.Local
        ' Obtener el desplazamiento respecto a UTC
        Dim offset As TimeSpan = zonaHoraria.BaseUtcOffset

        ' Puedes mapear este desplazamiento a un código de huso horario
        Select Case offset.Hours
            Case 0
                Return "00" ' UTC para Europa (Canarias)
            Case 1
                Return "01" ' UTC+1 para Europa
            Case 2
                Return "02" ' UTC+2 para Europa (Finlandia)
            Case Else
                Return "00"
        End Select
    End Function

    ''' <summary>
    ''' Builds the credit note as an XmlDocument. The writer fills a fresh MemoryStream, the stream
    ''' is rewound, and XmlDocument.Load parses it back. The DOM therefore reflects exactly what
    ''' GenerarXmlAbono wrote, and malformed output fails here instead of later.
    ''' </summary>
    Public Function CreaXMLFacturaElectronica() As XmlDocument
        Try
            objmStream = New System.IO.MemoryStream
            ' The writer encodes its output as UTF-8 and states that encoding in the XML
            ' declaration that WriteStartDocument emits.
            Dim objXmlTextWriter As New XmlTextWriter(objmStream, System.Text.Encoding.UTF8)

            Dim docXml As New XmlDocument

            ' GenerarXmlAbono ends with Flush. That is what moves the buffered output into
            ' objmStream before the stream is read.
            GenerarXmlAbono(objXmlTextWriter)

            ' After writing, the stream position sits at the end. Without this rewind, Load would
            ' find no data and fail.
            objmStream.Seek(0, System.IO.SeekOrigin.Begin)

            docXml.Load(objmStream)

            ' Closed only after Load has consumed the bytes, because closing the XmlTextWriter
            ' also closes the underlying stream.
            objXmlTextWriter.Close()
            Return docXml
        Catch ex As Exception
            ' Any failure, including the wrapped exception from GenerarXmlAbono, propagates to the
            ' caller.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes the full credit note with namespace prefixes. The root is Invoice, holding an empty
    ''' UBLExtensions and an InvoiceBody. The body holds InvoiceHeader, then InvoiceAgent, and then
    ''' Party/PartyInformation, which contains every later element down to PublicKeyID. The nesting
    ''' must stay balanced with the five closing calls near the end.
    ''' </summary>
    Private Sub GenerarXmlAbono(ByVal objXmlTextWriter As XmlTextWriter)
        Try
            With objXmlTextWriter
                .WriteStartDocument() ' Opcional.
                ' The root uses prefix "Invoice", local name "Invoice" and the Invoice schema
                ' namespace.
                .WriteStartElement("Invoice", "Invoice", "urn:sv:ics:schema:xsd:Invoice-1")

                ' Declares the Invoice, com, iso and ext prefixes on the root. Child elements
                ' below pass only a prefix and a null namespace, so they rely on these
                ' declarations being in scope.
                .WriteAttributeString("xmlns", "Invoice", Nothing, "urn:sv:ics:schema:xsd:Invoice-1")
                .WriteAttributeString("xmlns", "com", Nothing, "urn:sv:ics:schema:xsd:CommonBasicComponents-1")
                .WriteAttributeString("xmlns", "iso", Nothing, "urn:iso:std:iso:4217")
                .WriteAttributeString("xmlns", "ext", Nothing, "urn:sv:ics:schema:xsd:CommonExtensionComponents-1")
                ' Written as an empty element, opened and closed at once.
                .WriteStartElement("Invoice", "UBLExtensions", Nothing)
                .WriteEndElement()

                ' Opened here and closed by the fourth of the five closing calls after
                ' PublicKeyID.
                .WriteStartElement("Invoice", "InvoiceBody", Nothing)

                'cabecera
                .WriteStartElement("com", "InvoiceHeader", Nothing)
                .WriteStartElement("com", "InvoiceAgent", Nothing)

                ' datos organizacion emisor
                .WriteStartElement("iso", "Organization", Nothing)
                ' The issuer's name and identification number form the agent's Organization.
                .WriteElementString("iso", "Name", Nothing, _Emisor.Nombre)
                .WriteElementString("iso", "Number", Nothing, _Emisor.Identificacion_Numero)
                .WriteEndElement()
                .WriteEndElement()

                'datos organizacion receptor
                .WriteStartElement("com", "Party", Nothing)
                .WriteStartElement("iso", "PartyInformation", Nothing)
                .WriteElementString("iso", "PartyType", Nothing, "Customer")

                .WriteStartElement("iso", "InvoiceIdentifier", Nothing)
                ' The new document's identifier is the issuer number plus series-and-number.
                .WriteElementString("iso", "Number", Nothing, _Emisor.Identificacion_Numero)
                ' Series and consecutive number are joined with no separator; for example, "FS"
                ' and "000123" give "FS000123".
                .WriteElementString("iso", "Serie", Nothing, _Serie & _NumeroConsecutivo)
                ' The issue date is the local date at the moment of writing, not a stored value.
                .WriteElementString("iso", "IssueDate", Nothing, DateTime.Now.ToString("yyyy-MM-dd"))
                .WriteEndElement()

                .WriteElementString("iso", "Name", Nothing, _Emisor.Nombre)
                ' Comes from the constructor's codretificacion argument, so the caller decides the
                ' document type here. The ticket and invoice variants hard-code their type
                ' instead.
                .WriteElementString("iso", "DocumentType", Nothing, _CodRetificacion)
                .WriteElementString("iso", "Comment", Nothing, "0")

                ' Identifies the document being corrected, again under the issuer's number.
                .WriteStartElement("iso", "DeliveryFiscalDocument", Nothing)
                .WriteStartElement("iso", "InvoiceIdentifier", Nothing)
                .WriteElementString("iso", "Number", Nothing, _Emisor.Identificacion_Numero)
                ' Built the same way as the new document's Serie, for example "R" and "45" give
                ' "R45". An empty pair yields an empty element.
                .WriteElementString("iso", "Serie", Nothing, _SerieRetificada & _NumeroRetificado)
                ' The date string is written exactly as the caller passed it, with no parsing or
                ' reformatting.
                .WriteElementString("iso", "IssueDate", Nothing, _FechaRetificado)
                .WriteEndElement()
                .WriteEndElement()

                ' Base and tax of the corrected document, as rounded in the constructor without a
                ' sign change.
                .WriteStartElement("iso", "FiscalReversal", Nothing)
                ' The amount is written with a decimal point whatever the machine's culture.
                .WriteElementString("iso", "BaseAmount", Nothing, _BaseRetificado.ToString(System.Globalization.CultureInfo.InvariantCulture))
                .WriteElementString("iso", "TaxAmount", Nothing, _Cuotaretificada.ToString(System.Globalization.CultureInfo.InvariantCulture))
                .WriteEndElement()

                .WriteElementString("iso", "IsAnticipation", Nothing, "false")

                ' The whole Customer block is skipped unless the constructor received conCliete =
                ' True.
                If _cliente = True Then
                    .WriteStartElement("iso", "Customer", Nothing)
                    .WriteStartElement("iso", "AdditionalInformation", Nothing)

                    ' Each customer child is written only when its value is non-empty, so a
                    ' customer without a name still gets the surrounding elements.
                    If Not String.IsNullOrEmpty(_Receptor.Nombre) Then
                        .WriteElementString("iso", "Name", Nothing, _Receptor.Nombre)
                    End If
                    ' A domestic customer gets just a Number. A foreign one gets a
                    ' ForeignIssuerIdentification wrapper holding country, identification type and
                    ' number, each optional.
                    If _Receptor.Esextranjero = False Then
                        If Not String.IsNullOrEmpty(_Receptor.Identificacion_Numero) Then
                            .WriteElementString("iso", "Number", Nothing, _Receptor.Identificacion_Numero)
                        End If
                    Else
                        .WriteStartElement("iso", "ForeignIssuerIdentification", Nothing)

                        If Not String.IsNullOrEmpty(_Receptor.CodigoPais) Then
                            .WriteElementString("iso", "Country", Nothing, _Receptor.CodigoPais)
                        End If
                        If Not String.IsNullOrEmpty(_Receptor.Identificacion_Tipo) Then
                            .WriteElementString("iso", "IdentificationType", Nothing, _Receptor.Identificacion_Tipo)
                        End If
                        If Not String.IsNullOrEmpty(_Receptor.Identificacion_Numero) Then
                            .WriteElementString("iso", "Number", Nothing, _Receptor.Identificacion_Numero)
                        End If
                        ' Closes ForeignIssuerIdentification. The two calls below close
                        ' AdditionalInformation and Customer.
                        .WriteEndElement()

                    End If

                    .WriteEndElement()

                    .WriteEndElement()
                End If

                'lineas detalle
                .WriteStartElement("iso", "LineItems", Nothing)

                ' One LineItem per Desglose row. An empty table still produces an empty LineItems
                ' element. A missing table or column raises an error, which the Catch below turns
                ' into the generic XML error.
                For Each drDetalle As DataRow In dsDetalleDesglose.Tables("Desglose").Rows
                    'linea de detalle del servicio 
                    .WriteStartElement("iso", "LineItem", Nothing)

                    ' Every line carries the same rate string taken from the constructor, and the
                    ' fixed description "Abono".
                    .WriteElementString("iso", "IscRate", Nothing, _RegimenIva)
                    .WriteElementString("iso", "Description", Nothing, "Abono")
                    ' CDec requires each cell to convert to Decimal; a DBNull or non-numeric cell
                    ' throws. Invariant formatting keeps a point as decimal separator regardless
                    ' of the machine's culture.
                    .WriteElementString("iso", "BaseAmount", Nothing, CDec(drDetalle("BaseImponible")).ToString(System.Globalization.CultureInfo.InvariantCulture))
                    ' Cantidad goes to TaxableAmount and Precio goes to TaxAmount, written with a
                    ' decimal point like the totals.
                    .WriteElementString("iso", "TaxableAmount", Nothing, CDec(drDetalle("Cantidad")).ToString(System.Globalization.CultureInfo.InvariantCulture))
                    .WriteElementString("iso", "TaxAmount", Nothing, CDec(drDetalle("Precio")).ToString(System.Globalization.CultureInfo.InvariantCulture))
                    .WriteEndElement()
                Next

                'fin de lineas detalle
                .WriteEndElement()

                ' GrossAmount receives the tax total and NetTotal the sale total. Both are the two
                ' totals whose sign the constructor leaves unchanged.
                .WriteElementString("iso", "GrossAmount", Nothing, _TotalImpuesto.ToString(System.Globalization.CultureInfo.InvariantCulture))
                .WriteElementString("iso", "NetTotal", Nothing, _TotalVenta.ToString(System.Globalization.CultureInfo.InvariantCulture))

                ' cabecera documento fiscal
                .WriteStartElement("iso", "FiscalDocument", Nothing)
                ' The previous-invoice identifier needs both a positive number and a non-empty
                ' series. For example, number 57 with series "A" qualifies, while number 57 with
                ' no series does not.
                If _FEC_numerofactura > 0 AndAlso Not String.IsNullOrEmpty(_SerieAnterior) Then
                    .WriteStartElement("iso", "InvoiceIdentifier", Nothing)
                    .WriteElementString("iso", "Number", Nothing, _Emisor.Identificacion_Numero)
                    ' Series and number are joined directly, so "A" and 57 give "A57". The ticket
                    ' and invoice variants insert a hyphen instead.
                    .WriteElementString("iso", "Serie", Nothing, _SerieAnterior & _FEC_numerofactura.ToString)
                    .WriteElementString("iso", "IssueDate", Nothing, _FechaAnterior)

                    ' The previous document's signature value is included only when one was
                    ' supplied.
                    If Not String.IsNullOrEmpty(_SignatureAnterior) Then
                        .WriteElementString("iso", "PublicKeyID", Nothing, _SignatureAnterior)
                    End If
                    .WriteEndElement()
                Else
                    ' Without a previous invoice, FiscalDocument still appears, holding just
                    ' IssueDate "0".
                    .WriteElementString("iso", "IssueDate", Nothing, "0")
                End If
                .WriteEndElement()

                'cabecera VendingMachineOperator
                .WriteStartElement("iso", "VendingMachineOperator", Nothing)
                ' Company name and tax number identify the operator. _NomProg, _VersionProg and
                ' _Licencia fill the cost-centre, machine-type and serial-number slots.
                .WriteElementString("iso", "Name", Nothing, _Nombre_Empresa)
                .WriteElementString("iso", "Number", Nothing, _CifEmpresa)
                .WriteElementString("iso", "CostCenter", Nothing, _NomProg)
                .WriteElementString("iso", "StoreCode", Nothing, "00")
                .WriteElementString("iso", "TypeMachine", Nothing, _VersionProg)
                .WriteElementString("iso", "MachineSerialNumber", Nothing, _Licencia)
                .WriteElementString("iso", "VatDeferment", Nothing, "0")
                ' Origin and IscRate are written as fixed text here, not taken from the regime
                ' fields.
                .WriteElementString("iso", "Origin", Nothing, "VF")
                .WriteElementString("iso", "IscRate", Nothing, "VF")
                .WriteEndElement()

                'ExchangeRate Fecha
                .WriteElementString("iso", "ExchangeRate", Nothing, DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss"))
                .WriteElementString("iso", "DocumentFooter", Nothing, "00")
                ' The huella string given to the constructor is written verbatim as the document's
                ' PublicKeyID.
                .WriteElementString("iso", "PublicKeyID", Nothing, _Huella)

                ' These three close PartyInformation, Party and InvoiceHeader, in that order.
                .WriteEndElement()
                .WriteEndElement()
                .WriteEndElement()

                'fin del cuerpo de factura
                .WriteEndElement()

                '-- fin elem raiz
                .WriteEndElement()

                ' Flush pushes the buffered output into the stream. CreaXMLFacturaElectronica
                ' depends on this before it rewinds and reads.
                .WriteEndDocument() ' Opcional.
                .Flush()
            End With
        Catch ex As Exception
            ' The caller receives a plain Exception whose message is the Spanish prefix followed
            ' by the original message.
            Throw New Exception("Error al generar documento XML: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes an unprefixed ticket-style credit note, declaring a default namespace through an
    ''' attribute on the root. DocumentType is fixed at "01", no Customer block is written, and
    ''' FiscalDocument appears only when a previous invoice is known. The whole tree closes with two
    ''' calls plus the root.
    ''' </summary>
    Private Sub GenerarXmlTicket(ByVal objXmlTextWriter As XmlTextWriter)
        Try
            With objXmlTextWriter
                .WriteStartDocument() ' Opcional.
                .WriteStartElement("Invoice")

                .WriteAttributeString("xmlns", "http://www.referenciaelectronica.es/facturae/v3_2_1")

                ' Here InvoiceAgent holds a PartyType next to the Organization, which the prefixed
                ' version does not.
                .WriteStartElement("InvoiceAgent")
                .WriteElementString("PartyType", "Customer")

                'datos de la empresa
                .WriteStartElement("Organization")
                .WriteElementString("Name", _Emisor.Nombre)
                .WriteElementString("Number", _Emisor.Identificacion_Numero)
                .WriteEndElement()
                .WriteEndElement()

                'Party
                .WriteStartElement("Party")
                .WriteStartElement("PartyInformation")
                .WriteElementString("PartyType", "Customer")
                .WriteStartElement("InvoiceIdentifier")
                .WriteElementString("Number", _Emisor.Identificacion_Numero)
                .WriteElementString("Serie", _Serie & _NumeroConsecutivo)
                .WriteElementString("IssueDate", DateTime.Now.ToString("yyyy-MM-dd"))
                .WriteEndElement()
                .WriteElementString("Name", _Emisor.Nombre)
                .WriteElementString("DocumentType", "01")
                .WriteElementString("Comment", "0")

                .WriteStartElement("DeliveryFiscalDocument")
                .WriteStartElement("InvoiceIdentifier")
                ' This identifier carries only Serie and IssueDate, without the issuer number used
                ' in GenerarXmlAbono.
                .WriteElementString("Serie", _SerieRetificada & _NumeroRetificado)
                .WriteElementString("IssueDate", _FechaRetificado)
                .WriteEndElement()
                .WriteEndElement()

                .WriteStartElement("FiscalReversal")
                ' "0.00" follows the current culture's decimal separator, so under a comma culture
                ' 12.5 prints as "12,50". GenerarXmlAbono uses the invariant culture instead.
                .WriteElementString("BaseAmount", _BaseRetificado.ToString("0.00"))
                .WriteElementString("TaxAmount", _Cuotaretificada.ToString("0.00"))
                .WriteEndElement()
                .WriteElementString("IsAnticipation", "false")

                'lineas detalle
                .WriteStartElement("LineItems")

                For Each drDetalle As DataRow In dsDetalleDesglose.Tables("Desglose").Rows
                    'linea de detalle del servicio 
                    .WriteStartElement("LineItem")
                    .WriteElementString("IscRate", _RegimenIva)
                    .WriteElementString("Description", "Abono")
                    ' Drops points and then turns commas into points. For example, the
                    ' comma-culture text "1.234,56" becomes "1234.56".
                    .WriteElementString("BaseAmount", drDetalle("BaseImponible").ToString.Replace(".", "").Replace(",", "."))
                    ' Only commas are replaced here, so "2,5" becomes "2.5".
                    .WriteElementString("TaxableAmount", drDetalle("Cantidad").ToString.Replace(",", "."))
                    .WriteElementString("TaxAmount", drDetalle("Precio").ToString.Replace(",", "."))
                    .WriteEndElement()
                    'fin de la linea de detalla del servicio
                Next

                'fin de detalle
                .WriteEndElement()

                .WriteElementString("GrossAmount", _TotalImpuesto.ToString("0.00"))
                .WriteElementString("NetTotal", _TotalVenta.ToString("0.00"))

                ' Same test as in GenerarXmlAbono, with the operands reversed. When it fails,
                ' FiscalDocument is left out entirely instead of being written with a placeholder
                ' date.
                If Not String.IsNullOrEmpty(_SerieAnterior) AndAlso _FEC_numerofactura > 0 Then
                    .WriteStartElement("FiscalDocument")
                    ' The issuer number sits inside an Identification child. Serie and IssueDate
                    ' are siblings of that child, not wrapped in an InvoiceIdentifier.
                    .WriteStartElement("Identification")
                    .WriteElementString("Number", _Emisor.Identificacion_Numero)
                    .WriteEndElement()
                    ' A hyphen separates series and number, so "A" and 57 give "A-57".
                    .WriteElementString("Serie", _SerieAnterior & "-" & _FEC_numerofactura.ToString)
                    .WriteElementString("IssueDate", _FechaAnterior)
                    If Not String.IsNullOrEmpty(_SignatureAnterior) Then
                        .WriteElementString("PublicKeyID", _SignatureAnterior)
                    End If
                    .WriteEndElement()
                End If

                'cabecera VendingMachineOperator
                .WriteStartElement("VendingMachineOperator")
                ' The operator Name comes from _NomProg here, whereas GenerarXmlAbono writes the
                ' company name. This block also has no CostCenter, Origin or IscRate.
                .WriteElementString("Name", _NomProg)
                .WriteElementString("Number", _CifEmpresa)
                .WriteElementString("StoreCode", "00")
                .WriteElementString("TypeMachine", _VersionProg)
                .WriteElementString("MachineSerialNumber", _Licencia)
                .WriteElementString("VatDeferment", "0")
                .WriteEndElement()

                'ExchangeRate Fecha
                .WriteElementString("ExchangeRate", DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss"))
                .WriteElementString("DocumentFooter", "00")
                .WriteElementString("PublicKeyID", _Huella)

                ' Closes PartyInformation and Party. The root is closed separately below.
                .WriteEndElement()
                .WriteEndElement()

                '-- fin elem raiz
                .WriteEndElement()

                .WriteEndDocument() ' Opcional.
                .Flush()
            End With
        Catch ex As Exception
            Throw New Exception("Error al generar documento XML: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the same elements in the same order as GenerarXmlTicket, including fixed DocumentType
    ''' "01" and no Customer block. It differs only in its inline comments, so a change to one
    ''' layout has to be mirrored in the other to keep them identical.
    ''' </summary>
    Private Sub GenerarXmlTicketAnterior(ByVal objXmlTextWriter As XmlTextWriter)
        Try
            With objXmlTextWriter
                .WriteStartDocument() ' Opcional.
                .WriteStartElement("Invoice") ' abre Raiz

                .WriteAttributeString("xmlns", "http://www.referenciaelectronica.es/facturae/v3_2_1")

                .WriteStartElement("InvoiceAgent") 'elemento agente abre
                .WriteElementString("PartyType", "Customer")

                .WriteStartElement("Organization") 'abre elemento Organization 
                .WriteElementString("Name", _Emisor.Nombre)
                .WriteElementString("Number", _Emisor.Identificacion_Numero)
                .WriteEndElement() 'cierra Organization
                .WriteEndElement() 'cierra agent

                .WriteStartElement("Party") 'abre party type tercero
                .WriteStartElement("PartyInformation") 'abre la informacion de contrato
                .WriteElementString("PartyType", "Customer")
                .WriteStartElement("InvoiceIdentifier")
                .WriteElementString("Number", _Emisor.Identificacion_Numero)
                .WriteElementString("Serie", _Serie & _NumeroConsecutivo)
                .WriteElementString("IssueDate", DateTime.Now.ToString("yyyy-MM-dd"))
                .WriteEndElement()
                .WriteElementString("Name", _Emisor.Nombre)
                .WriteElementString("DocumentType", "01")
                .WriteElementString("Comment", "0")

                .WriteStartElement("DeliveryFiscalDocument")
                .WriteStartElement("InvoiceIdentifier")
                .WriteElementString("Serie", _SerieRetificada & _NumeroRetificado)
                .WriteElementString("IssueDate", _FechaRetificado)
                .WriteEndElement()
                .WriteEndElement()

                .WriteStartElement("FiscalReversal")
                .WriteElementString("BaseAmount", _BaseRetificado.ToString("0.00"))
                .WriteElementString("TaxAmount", _Cuotaretificada.ToString("0.00"))
                .WriteEndElement()
                .WriteElementString("IsAnticipation", "false")

                'lineas detalle
                .WriteStartElement("LineItems") 'abre la linea de items 

                For Each drDetalle As DataRow In dsDetalleDesglose.Tables("Desglose").Rows 'recorre los items para mostrar en el XML
                    .WriteStartElement("LineItem") 'abre la linea de item
                    .WriteElementString("IscRate", _RegimenIva)
                    .WriteElementString("Description", "Abono")
                    ' Same separator rewrite as the other unprefixed writers: point removal first,
                    ' so "1.234,56" yields "1234.56".
                    .WriteElementString("BaseAmount", drDetalle("BaseImponible").ToString.Replace(".", "").Replace(",", "."))
                    .WriteElementString("TaxableAmount", drDetalle("Cantidad").ToString.Replace(",", "."))
                    .WriteElementString("TaxAmount", drDetalle("Precio").ToString.Replace(",", "."))
                    .WriteEndElement() 'Cierra linea de items
                Next

                'fin de detalle linea de items
                .WriteEndElement()

                'Totales de la factura
                .WriteElementString("GrossAmount", _TotalImpuesto.ToString("0.00"))
                .WriteElementString("NetTotal", _TotalVenta.ToString("0.00"))

                'si he heredado informacion de una factura anterior la incluyo 
                If Not String.IsNullOrEmpty(_SerieAnterior) AndAlso _FEC_numerofactura > 0 Then
                    .WriteStartElement("FiscalDocument")
                    .WriteStartElement("Identification")
                    .WriteElementString("Number", _Emisor.Identificacion_Numero)
                    .WriteEndElement()
                    ' Series and previous invoice number are hyphen-joined, for example "A-57".
                    .WriteElementString("Serie", _SerieAnterior & "-" & _FEC_numerofactura.ToString)
                    .WriteElementString("IssueDate", _FechaAnterior)
                    If Not String.IsNullOrEmpty(_SignatureAnterior) Then
                        .WriteElementString("PublicKeyID", _SignatureAnterior)
                    End If
                    .WriteEndElement()
                End If

                'apertura cabecera de la venta
                .WriteStartElement("VendingMachineOperator") 'abre elemento VendingMachine
                .WriteElementString("Name", _NomProg)
                .WriteElementString("Number", _CifEmpresa)
                ' StoreCode and VatDeferment are constants; only the name, tax number, version and
                ' licence vary.
                .WriteElementString("StoreCode", "00") 'codigo de la venta
                .WriteElementString("TypeMachine", _VersionProg) 'codigo de maquina
                .WriteElementString("MachineSerialNumber", _Licencia) 'numero de serie maquina
                .WriteElementString("VatDeferment", "0")
                .WriteEndElement()

                ' The timestamp is taken when this line runs, so two renders of the same instance
                ' differ here.
                .WriteElementString("ExchangeRate", DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss"))
                .WriteElementString("DocumentFooter", "00")
                .WriteElementString("PublicKeyID", _Huella)

                .WriteEndElement() 'cierra informacion del contrato
                .WriteEndElement() 'cierra cuerpo tercero

                '-- fin elem raiz
                .WriteEndElement()

                .WriteEndDocument() ' Opcional.

                .Flush()
            End With
        Catch ex As Exception
            Throw New Exception("Error al generar documento XML: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the unprefixed invoice-style variant: DocumentType is fixed at "03", and a Customer
    ''' block is always included. The rest matches GenerarXmlTicket.
    ''' </summary>
    Private Sub GenerarXmlFactura(ByVal objXmlTextWriter As XmlTextWriter)
        Try
            With objXmlTextWriter
                .WriteStartDocument() ' Opcional.
                .WriteStartElement("Invoice")

                .WriteAttributeString("xmlns", "http://www.referenciaelectronica.es/facturae/v3_2_1")

                .WriteStartElement("InvoiceAgent")
                .WriteElementString("PartyType", "Customer")

                'datos de la empresa
                .WriteStartElement("Organization")
                .WriteElementString("Name", _Emisor.Nombre)
                .WriteElementString("Number", _Emisor.Identificacion_Numero)
                .WriteEndElement()
                .WriteEndElement()

                'Party
                .WriteStartElement("Party")
                .WriteStartElement("PartyInformation")
                .WriteElementString("PartyType", "Customer")
                .WriteStartElement("InvoiceIdentifier")
                .WriteElementString("Number", _Emisor.Identificacion_Numero)
                .WriteElementString("Serie", _Serie & _NumeroConsecutivo)
                .WriteElementString("IssueDate", DateTime.Now.ToString("yyyy-MM-dd"))
                .WriteEndElement()
                .WriteElementString("Name", _Emisor.Nombre)
                .WriteElementString("DocumentType", "03")
                .WriteElementString("Comment", "0")

                .WriteStartElement("DeliveryFiscalDocument")
                .WriteStartElement("InvoiceIdentifier")
                .WriteElementString("Serie", _SerieRetificada & _NumeroRetificado)
                .WriteElementString("IssueDate", _FechaRetificado)
                .WriteEndElement()
                .WriteEndElement()

                .WriteStartElement("FiscalReversal")
                .WriteElementString("BaseAmount", _BaseRetificado.ToString("0.00"))
                .WriteElementString("TaxAmount", _Cuotaretificada.ToString("0.00"))
                .WriteEndElement()
                .WriteElementString("IsAnticipation", "false")

                'datos cliente
                .WriteStartElement("Customer")
                .WriteStartElement("AdditionalInformation")
                If Not String.IsNullOrEmpty(_Receptor.Nombre) Then
                    .WriteElementString("Name", _Receptor.Nombre)
                End If
                ' The two separate tests cover both values of Esextranjero. A domestic customer
                ' gets a bare Number, a foreign one the ForeignIssuerIdentification wrapper.
                If _Receptor.Esextranjero = False Then
                    If Not String.IsNullOrEmpty(_Receptor.Identificacion_Numero) Then
                        .WriteElementString("Number", _Receptor.Identificacion_Numero)
                    End If
                End If
                If _Receptor.Esextranjero = True Then
                    .WriteStartElement("ForeignIssuerIdentification")
                    If Not String.IsNullOrEmpty(_Receptor.CodigoPais) Then
                        .WriteElementString("Country", _Receptor.CodigoPais)
                    End If
                    If Not String.IsNullOrEmpty(_Receptor.Identificacion_Tipo) Then
                        .WriteElementString("IdentificationType", _Receptor.Identificacion_Tipo)
                    End If
                    If Not String.IsNullOrEmpty(_Receptor.Identificacion_Numero) Then
                        .WriteElementString("Number", _Receptor.Identificacion_Numero)
                    End If
                    .WriteEndElement()
                End If
                ' Closes AdditionalInformation and then Customer.
                .WriteEndElement()
                .WriteEndElement()

                'lineas detalle
                .WriteStartElement("LineItems")

                For Each drDetalle As DataRow In dsDetalleDesglose.Tables("Desglose").Rows
                    'linea de detalle del servicio 
                    .WriteStartElement("LineItem")
                    .WriteElementString("IscRate", _RegimenIva)
                    .WriteElementString("Description", "Abono")
                    ' Same text rewrite as in the ticket variants. Each cell is turned into a
                    ' string first, so a DBNull becomes an empty element instead of an error.
                    .WriteElementString("BaseAmount", drDetalle("BaseImponible").ToString.Replace(".", "").Replace(",", "."))
                    .WriteElementString("TaxableAmount", drDetalle("Cantidad").ToString.Replace(",", "."))
                    .WriteElementString("TaxAmount", drDetalle("Precio").ToString.Replace(",", "."))
                    .WriteEndElement()
                    'fin de la linea de detalla del servicio
                Next

                'fin de detalle
                .WriteEndElement()

                ' Current-culture "0.00" formatting, as in the ticket variants.
                .WriteElementString("GrossAmount", _TotalImpuesto.ToString("0.00"))
                .WriteElementString("NetTotal", _TotalVenta.ToString("0.00"))

                ' FiscalDocument is omitted unless both a series and a positive previous number
                ' were given.
                If Not String.IsNullOrEmpty(_SerieAnterior) AndAlso _FEC_numerofactura > 0 Then
                    .WriteStartElement("FiscalDocument")
                    .WriteStartElement("Identification")
                    .WriteElementString("Number", _Emisor.Identificacion_Numero)
                    .WriteEndElement()
                    .WriteElementString("Serie", _SerieAnterior & "-" & _FEC_numerofactura.ToString)
                    .WriteElementString("IssueDate", _FechaAnterior)
                    If Not String.IsNullOrEmpty(_SignatureAnterior) Then
                        .WriteElementString("PublicKeyID", _SignatureAnterior)
                    End If
                    .WriteEndElement()
                End If

                'cabecera VendingMachineOperator
                .WriteStartElement("VendingMachineOperator")
                ' The operator block matches the ticket variants, with _NomProg as Name.
                .WriteElementString("Name", _NomProg)
                .WriteElementString("Number", _CifEmpresa)
                .WriteElementString("StoreCode", "00")
                .WriteElementString("TypeMachine", _VersionProg)
                .WriteElementString("MachineSerialNumber", _Licencia)
                .WriteElementString("VatDeferment", "0")
                .WriteEndElement()

                'ExchangeRate Fecha
                .WriteElementString("ExchangeRate", DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss"))
                .WriteElementString("DocumentFooter", "00")
                .WriteElementString("PublicKeyID", _Huella)

                ' Closes PartyInformation and Party before the root.
                .WriteEndElement()
                .WriteEndElement()

                '-- fin elem raiz
                .WriteEndElement()

                .WriteEndDocument() ' Opcional.
                .Flush()
            End With
        Catch ex As Exception
            Throw New Exception("Error al generar documento XML: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the same elements in the same order as GenerarXmlFactura, including fixed
    ''' DocumentType "03" and the unconditional Customer block that dereferences _Receptor.
    ''' </summary>
    Private Sub xfback(ByVal objXmlTextWriter As XmlTextWriter)
        Try
            With objXmlTextWriter
                .WriteStartDocument() ' Opcional.
                .WriteStartElement("Invoice")

                .WriteAttributeString("xmlns", "http://www.referenciaelectronica.es/facturae/v3_2_1")

                .WriteStartElement("InvoiceAgent")
                .WriteElementString("PartyType", "Customer")

                'datos de la empresa
                .WriteStartElement("Organization")
                .WriteElementString("Name", _Emisor.Nombre)
                .WriteElementString("Number", _Emisor.Identificacion_Numero)
                .WriteEndElement()
                .WriteEndElement()

                'Party
                .WriteStartElement("Party")
                .WriteStartElement("PartyInformation")
                .WriteElementString("PartyType", "Customer")
                .WriteStartElement("InvoiceIdentifier")
                .WriteElementString("Number", _Emisor.Identificacion_Numero)
                .WriteElementString("Serie", _Serie & _NumeroConsecutivo)
                .WriteElementString("IssueDate", DateTime.Now.ToString("yyyy-MM-dd"))
                .WriteEndElement()
                .WriteElementString("Name", _Emisor.Nombre)
                ' The type is fixed text, independent of the codretificacion argument.
                .WriteElementString("DocumentType", "03")
                .WriteElementString("Comment", "0")

                .WriteStartElement("DeliveryFiscalDocument")
                .WriteStartElement("InvoiceIdentifier")
                .WriteElementString("Serie", _SerieRetificada & _NumeroRetificado)
                .WriteElementString("IssueDate", _FechaRetificado)
                .WriteEndElement()
                .WriteEndElement()

                .WriteStartElement("FiscalReversal")
                .WriteElementString("BaseAmount", _BaseRetificado.ToString("0.00"))
                .WriteElementString("TaxAmount", _Cuotaretificada.ToString("0.00"))
                .WriteEndElement()
                .WriteElementString("IsAnticipation", "false")

                'datos cliente
                .WriteStartElement("Customer")
                .WriteStartElement("AdditionalInformation")
                If Not String.IsNullOrEmpty(_Receptor.Nombre) Then
                    .WriteElementString("Name", _Receptor.Nombre)
                End If
                If _Receptor.Esextranjero = False Then
                    If Not String.IsNullOrEmpty(_Receptor.Identificacion_Numero) Then
                        .WriteElementString("Number", _Receptor.Identificacion_Numero)
                    End If
                End If
                ' A foreign customer gets the wrapper even when all three optional values are
                ' empty, leaving it with no children.
                If _Receptor.Esextranjero = True Then
                    .WriteStartElement("ForeignIssuerIdentification")
                    If Not String.IsNullOrEmpty(_Receptor.CodigoPais) Then
                        .WriteElementString("Country", _Receptor.CodigoPais)
                    End If
                    If Not String.IsNullOrEmpty(_Receptor.Identificacion_Tipo) Then
                        .WriteElementString("IdentificationType", _Receptor.Identificacion_Tipo)
                    End If
                    If Not String.IsNullOrEmpty(_Receptor.Identificacion_Numero) Then
                        .WriteElementString("Number", _Receptor.Identificacion_Numero)
                    End If
                    .WriteEndElement()
                End If
                .WriteEndElement()
                .WriteEndElement()

                'lineas detalle
                .WriteStartElement("LineItems")

                For Each drDetalle As DataRow In dsDetalleDesglose.Tables("Desglose").Rows
                    'linea de detalle del servicio 
                    .WriteStartElement("LineItem")
                    .WriteElementString("IscRate", _RegimenIva)
                    .WriteElementString("Description", "Abono")
                    ' Point removal then comma-to-point conversion, so "1.234,56" becomes
                    ' "1234.56".
                    .WriteElementString("BaseAmount", drDetalle("BaseImponible").ToString.Replace(".", "").Replace(",", "."))
                    .WriteElementString("TaxableAmount", drDetalle("Cantidad").ToString.Replace(",", "."))
                    .WriteElementString("TaxAmount", drDetalle("Precio").ToString.Replace(",", "."))
                    .WriteEndElement()
                    'fin de la linea de detalla del servicio
                Next

                'fin de detalle
                .WriteEndElement()

                .WriteElementString("GrossAmount", _TotalImpuesto.ToString("0.00"))
                .WriteElementString("NetTotal", _TotalVenta.ToString("0.00"))

                ' Requires a non-empty series and a positive previous number; 0, the
                ' omitted-argument value, suppresses the block.
                If Not String.IsNullOrEmpty(_SerieAnterior) AndAlso _FEC_numerofactura > 0 Then
                    .WriteStartElement("FiscalDocument")
                    .WriteStartElement("Identification")
                    .WriteElementString("Number", _Emisor.Identificacion_Numero)
                    .WriteEndElement()
                    .WriteElementString("Serie", _SerieAnterior & "-" & _FEC_numerofactura.ToString)
                    .WriteElementString("IssueDate", _FechaAnterior)
                    If Not String.IsNullOrEmpty(_SignatureAnterior) Then
                        .WriteElementString("PublicKeyID", _SignatureAnterior)
                    End If
                    .WriteEndElement()
                End If

                'cabecera VendingMachineOperator
                .WriteStartElement("VendingMachineOperator")
                .WriteElementString("Name", _NomProg)
                .WriteElementString("Number", _CifEmpresa)
                .WriteElementString("StoreCode", "00")
                .WriteElementString("TypeMachine", _VersionProg)
                .WriteElementString("MachineSerialNumber", _Licencia)
                .WriteElementString("VatDeferment", "0")
                .WriteEndElement()

                'ExchangeRate Fecha
                .WriteElementString("ExchangeRate", DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss"))
                .WriteElementString("DocumentFooter", "00")
                ' The constructor's huella closes the party information as PublicKeyID, as in
                ' every variant.
                .WriteElementString("PublicKeyID", _Huella)

                .WriteEndElement()
                .WriteEndElement()

                '-- fin elem raiz
                .WriteEndElement()

                .WriteEndDocument() ' Opcional.
                .Flush()
            End With
        Catch ex As Exception
            ' The original exception is reduced to its message text inside the new Exception.
            Throw New Exception("Error al generar documento XML: " & ex.Message)
        End Try

    End Sub

End Class
