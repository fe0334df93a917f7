' Builds an electronic ticket as an in-memory XML document from sale data handed to the
' constructor. The constructor copies issuer, receiver, the totals (rounded to two decimals), the
' previous-record chaining values and software details into private fields, and computes a
' time-zone code. CreaXMLFacturaElectronica then creates a fresh MemoryStream and XmlTextWriter
' and runs CuerpoTiqueteElectronico_host. That body reads only those fields and the
' payment-breakdown dataset. Afterwards the stream is rewound and loaded into an XmlDocument.
' Nothing changes the fields after construction, so one instance can build the document more than
' once; each build stamps a new generation time from DateTime.Now.
Imports System.IO
Imports System.Windows.Forms
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Xml

''' <summary>
''' Holds one ticket's data. The body writers in the region below serialize those fields in a fixed
''' element order.
''' </summary>
Public Class TiqueteElectronicoVF

#Region "Objetos"
    Private xmlQueSeEnviara As XmlDocument
    ''' <summary>
    ''' Set to a new stream on every CreaXMLFacturaElectronica call. When that call closes its
    ''' XmlTextWriter, the stream is closed as well, so it cannot be reused after the call returns.
    ''' </summary>
    Private xmlstream As MemoryStream
#End Region

#Region "Variables"
    ''' <summary>
    ''' Written right after serie as one concatenated value; it is not padded or validated here.
    ''' </summary>
    Private NumeroTQ As String = ""
    ''' <summary>
    ''' Emitted unchanged as the last leaf element of every body writer.
    ''' </summary>
    Private HuellaDigital As String = ""
    ''' <summary>
    ''' Its Nombre and Identificacion_Numero are read several times per document. This must be
    ''' non-null before any body writer runs.
    ''' </summary>
    Private EmisorFE As EmisorPV
    ''' <summary>
    ''' Read only when a receiver block is written; in that case it must be non-null, or the body
    ''' writer fails with its wrapped exception.
    ''' </summary>
    Private ClienteFE As ReceptorPV
    ''' <summary>
    ''' Of the body writers, only CuerpoTiqueteElectronico_host writes this value.
    ''' </summary>
    Private RazonSocial As String = ""
    Private Actividad As String = ""
    Private Sucursal As String = ""
    Private dsDetalle As DataSet
    ''' <summary>
    ''' Holds the table whose rows each become one breakdown element. The reference is stored, not
    ''' copied, so changes the caller makes before building appear in the output.
    ''' </summary>
    Private dsFormaPago As DataSet
    Private Leyend As String = ""

    Private TotaldelosImpuestos As Decimal
    ''' <summary>
    ''' Each total is stored after two-decimal rounding in the constructor. Of these, the body
    ''' writers emit only TotalImpuesto and TotalVenta.
    ''' </summary>
    Private TotalServGravados As Decimal
    Private TotalServExentos As Decimal
    Private TotalMercanciasGravadas As Decimal
    Private TotalMercanciasExentas As Decimal
    Private TotalGravado As Decimal
    Private TotalExento As Decimal
    Private TotalVenta As Decimal
    Private TotalDescuentos As Decimal
    Private TotalVentaNeta As Decimal
    Private TotalImpuesto As Decimal
    Private TotalComprobante As Decimal

    ''' <summary>
    ''' Number of the previous record. A value of 0 or less, or an empty serieAnterior, means there
    ''' is no previous record to chain to.
    ''' </summary>
    Private FactAnterior As Long
    Private FechaAnterior As String
    Private serieAnterior As String
    ''' <summary>
    ''' Optional. When null or empty, the previous-record block is written without this element.
    ''' </summary>
    Private signatureAnterior As String
    Private licenciaFE As String
    Private NomProgram As String
    Private serie As String
    ''' <summary>
    ''' In CuerpoTiqueteElectronico_host this decides whether the receiver block is written and
    ''' which value tipoFactura takes.
    ''' </summary>
    Private EsConCliente As Boolean
    Private VersionProg As String
    ''' <summary>
    ''' Formatted as yyyy-MM-ddTHH:mm:ss, with no offset and no fractional seconds. This is distinct
    ''' from the DateTime.Now generation timestamp written near the end of each body.
    ''' </summary>
    Private FechaDeVenta As DateTime
    Private cedulaemp As String
    ''' <summary>
    ''' Repeated in every breakdown row rather than taken from the row itself.
    ''' </summary>
    Private RegimenIvaProveedor As String
    Private RegimenSimEq As String = ""

    ''' <summary>
    ''' Filled once in the constructor from the machine's local time zone.
    ''' </summary>
    Private codHusoHorario As String = ""
    ''' <summary>
    ''' Written by CuerpoTiqueteElectronico_host inside the software block.
    ''' </summary>
    Private codSituacionFE As String = ""

#End Region

    ''' <summary>
    ''' Takes every value the XML needs in one call. All dependent state is set here, because the
    ''' body writers read fields only and no setters exist. modoOnline affects only codSituacionFE.
    ''' </summary>
    Sub New(ByVal modoOnline As Boolean, ByVal numeroConsecutivo As String, ByVal huella As String, ByVal emisor As EmisorPV, ByVal receptor As ReceptorPV,
            ByVal nombreEmpresa As String, ByVal dsDetalle As DataSet, ByVal dsDesglose As DataSet, ByVal serie As String, ByVal TotalServGravados As Decimal,
            ByVal TotalServExentos As Decimal, ByVal TotalMercanciasGravadas As Decimal, ByVal TotalMercanciasExentas As Decimal, ByVal TotalGravado As Decimal,
            ByVal TotalExento As Decimal, ByVal TotalVenta As Decimal, ByVal TotalDescuentos As Decimal, ByVal TotalVentaNeta As Decimal,
            ByVal TotalImpuesto As Decimal, ByVal TotalComprobante As Decimal, ByVal Licencia As String, ByVal NomProg As String, ByVal conCliente As Boolean, ByVal NumeroFacturaAnterior As Long,
            ByVal FechaAnterior As String, ByVal serieAnterior As String, ByVal signatureAnterior As String, ByVal VersionProg As String, ByVal fechaVenta As DateTime,
            ByVal cifEmpresa As String, ByVal regimenIva As String, ByVal regimenSimEq As String)

        ' Plain field copies. Strings and objects are stored as given, with no trimming or null
        ' checks.
        NumeroTQ = numeroConsecutivo
        HuellaDigital = huella
        EmisorFE = emisor
        ClienteFE = receptor
        RazonSocial = nombreEmpresa

        ' These are reference assignments, so the XML reflects the datasets' contents at build
        ' time, not at construction time.
        Me.dsDetalle = dsDetalle
        Me.dsFormaPago = dsDesglose
        Me.serie = serie

        ' FormatNumber returns a culture-formatted string rounded to two decimals. That string is
        ' converted back to Decimal on assignment, so, for example, 10.126 is stored as 10.13. The
        ' round trip goes through the current culture in both directions.
        Me.TotalServGravados = (FormatNumber(TotalServGravados, 2))
        Me.TotalServExentos = (FormatNumber(TotalServExentos, 2))
        Me.TotalMercanciasGravadas = (FormatNumber(TotalMercanciasGravadas, 2))
        Me.TotalMercanciasExentas = (FormatNumber(TotalMercanciasExentas, 2))
        Me.TotalGravado = (FormatNumber(TotalGravado, 2))
        Me.TotalExento = (FormatNumber(TotalExento, 2))
        Me.TotalVenta = (FormatNumber(TotalVenta, 2))
        Me.TotalDescuentos = (FormatNumber(TotalDescuentos, 2))

        Me.TotalVentaNeta = (FormatNumber(TotalVentaNeta, 2))
        Me.TotalImpuesto = (FormatNumber(TotalImpuesto, 2))
        Me.TotalComprobante = (FormatNumber(TotalComprobante, 2))
        ' Copied without the rounding used for the totals. These values are only concatenated or
        ' copied into the previous-record block.
        FactAnterior = NumeroFacturaAnterior
        Me.serieAnterior = serieAnterior
        Me.FechaAnterior = FechaAnterior
        Me.signatureAnterior = signatureAnterior

        licenciaFE = Licencia
        NomProgram = NomProg
        EsConCliente = conCliente
        Me.VersionProg = VersionProg
        FechaDeVenta = fechaVenta
        cedulaemp = cifEmpresa

        Me.RegimenIvaProveedor = regimenIva
        Me.RegimenSimEq = regimenSimEq
        ' Evaluated once per instance, so a time-zone change on the machine after construction is
        ' not picked up.
        Me.codHusoHorario = ObtenerCodigoHusoHorarioPorFechaEquipo()
        ' Only offline mode assigns codSituacionFE here; otherwise it keeps its field initializer.
        If modoOnline = False Then
            Me.codSituacionFE = ""
        End If

    End Sub

    ''' <summary>
    ''' Chooses a return value from the whole-hour part of the local zone's standard offset.
    ''' </summary>
    Public Function ObtenerCodigoHusoHorarioPorFechaEquipo() As String
        Dim fecha_Equipo As System.TimeZoneInfo = System.TimeZoneInfo.Local
        ' BaseUtcOffset ignores daylight saving, so the same zone gives the same result in summer
        ' and winter.
        Dim zona As TimeSpan = fecha_Equipo.BaseUtcOffset

        ' TimeSpan.Hours truncates toward zero. A +05:30 offset gives 5 and a -03:00 offset gives
        ' -3; both fall to Case Else, as does any zone other than 0, 1 or 2 hours.
        Select Case (zona.Hours)
            Case 0
                Return ""
            Case 1
                Return ""
            Case 2
                Return ""
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' Returns a new XmlDocument holding the host body's output. Any failure, including one wrapped
    ''' by the body writer, propagates to the caller.
    ''' </summary>
    Public Function CreaXMLFacturaElectronica() As XmlDocument
        Try
            ' Cargamos el XML
            xmlstream = New MemoryStream()
            ' Encoding.UTF8 writes a byte-order mark at the stream's start. XmlDocument.Load
            ' recognizes it when reading the stream back.
            Dim xmlWriter As XmlTextWriter = New XmlTextWriter(xmlstream, System.Text.Encoding.UTF8)
            Dim xml_a_Firmar As New XmlDocument()
            ' The body ends with Flush, which pushes all buffered output into xmlstream. Without
            ' that, the Load below would see a truncated document.
            CuerpoTiqueteElectronico_host(xmlWriter)

            ' The writer leaves the position at the end of the data. Load reads from the current
            ' position, so the stream must be rewound first.
            xmlstream.Seek(0, System.IO.SeekOrigin.Begin)
            ' Load parses and checks well-formedness. Malformed output from the body writer fails
            ' here rather than later.
            xml_a_Firmar.Load(xmlstream)
            ' Closing the writer also closes xmlstream. This must stay after Load, or Load would
            ' read a closed stream.
            xmlWriter.Close()

            Return xml_a_Firmar

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region "Cuerpos xml"

    ''' <summary>
    ''' Writes the complete document through xmlWriter. The root is followed by a header element,
    ''' the issuer, the invoice identity, an optional receiver, the payment breakdown, two totals,
    ''' the previous-record chain, the software block, the generation time and the fingerprint. The
    ''' caller must rewind and read the stream afterwards.
    ''' </summary>
    Private Sub CuerpoTiqueteElectronico_host(ByVal xmlWriter As XmlTextWriter)
        Try
            ' Emits the XML declaration. With the UTF8 writer from CreaXMLFacturaElectronica it
            ' declares encoding utf-8.
            xmlWriter.WriteStartDocument()

            xmlWriter.WriteStartElement("", "", "")
            xmlWriter.WriteAttributeString("xmlns", "", Nothing, "")
            ' Binds the xsi prefix on the root. Later elements that pass the prefix xsi resolve to
            ' the XML Schema instance namespace through this declaration.
            xmlWriter.WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema-instance")
            xmlWriter.WriteAttributeString("xmlns", "", Nothing, "")
            xmlWriter.WriteAttributeString("xmlns", "", Nothing, "")

            ' Written as a start followed directly by an end, so it is emitted as an empty element
            ' with no content.
            xmlWriter.WriteStartElement("", "", Nothing)
            xmlWriter.WriteEndElement()

            ' This element and the next two are left open deliberately. They are closed by the
            ' chain of WriteEndElement calls at the end of the method, so they enclose everything
            ' that follows.
            xmlWriter.WriteStartElement("", "", Nothing)
            xmlWriter.WriteStartElement("xsi", "", Nothing)
            xmlWriter.WriteStartElement("xsi", "", Nothing)

            ' Emisor
            xmlWriter.WriteStartElement("", "", Nothing)
            ' Issuer name, then identification number. The order matters because the consumer sees
            ' them as positional children.
            xmlWriter.WriteElementString("", "", Nothing, Me.EmisorFE.Nombre)
            xmlWriter.WriteElementString("", "", Nothing, Me.EmisorFE.Identificacion_Numero)
            xmlWriter.WriteEndElement()
            ' This closes the element that encloses the issuer block, so the next xsi-prefixed
            ' element becomes its sibling.
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement("xsi", "", Nothing)
            ' This and the next element wrap the invoice data and stay open until the final chain
            ' of end calls.
            xmlWriter.WriteStartElement("", "", Nothing)
            xmlWriter.WriteElementString("", "", Nothing, "")
            ' Groups issuer id, ticket number and sale date as one identification unit, which is
            ' closed right after the date.
            xmlWriter.WriteStartElement("", "", Nothing)
            xmlWriter.WriteElementString("", "", Nothing, Me.EmisorFE.Identificacion_Numero)
            ' Series and number are joined with no separator, so serie "A" with NumeroTQ "000123"
            ' becomes "A000123".
            xmlWriter.WriteElementString("", "", Nothing, Me.serie & Me.NumeroTQ)
            ' HH gives a 24-hour clock. Without a zone designator, the value is read as local time
            ' of the sale.
            xmlWriter.WriteElementString("", "", Nothing, Me.FechaDeVenta.ToString("yyyy-MM-ddTHH:mm:ss"))
            xmlWriter.WriteEndElement()
            xmlWriter.WriteElementString("", "", Nothing, Me.EmisorFE.Nombre)
            ' IIf evaluates both branch values before choosing one; the selected literal depends
            ' only on EsConCliente.
            Dim tipoFactura As String = CStr(IIf(Me.EsConCliente, "", ""))
            xmlWriter.WriteElementString("", "", Nothing, tipoFactura)
            xmlWriter.WriteElementString("", "", Nothing, "")

            ' Receptor
            If Me.EsConCliente Then
                ' The receiver block is emitted only for sales with a client. For anonymous sales
                ' the element is absent entirely, not written empty.
                xmlWriter.WriteStartElement("", "", Nothing)
                xmlWriter.WriteStartElement("", "", Nothing)
                ' Each receiver value is skipped when null or empty, so an incomplete client
                ' record yields a shorter block instead of empty elements.
                If Not String.IsNullOrEmpty(Me.ClienteFE.Nombre) Then xmlWriter.WriteElementString("", "", Nothing, Me.ClienteFE.Nombre)
                ' Domestic clients write their id number directly. Foreign clients get a nested
                ' element with country code, id type and id number, each optional.
                If Not Me.ClienteFE.Esextranjero Then
                    If Not String.IsNullOrEmpty(Me.ClienteFE.Identificacion_Numero) Then xmlWriter.WriteElementString("", "", Nothing, Me.ClienteFE.Identificacion_Numero)
                Else
                    xmlWriter.WriteStartElement("", "", Nothing)
                    If Not String.IsNullOrEmpty(Me.ClienteFE.CodigoPais) Then xmlWriter.WriteElementString("", "", Nothing, Me.ClienteFE.CodigoPais)
                    If Not String.IsNullOrEmpty(Me.ClienteFE.Identificacion_Tipo) Then xmlWriter.WriteElementString("", "", Nothing, Me.ClienteFE.Identificacion_Tipo)
                    If Not String.IsNullOrEmpty(Me.ClienteFE.Identificacion_Numero) Then xmlWriter.WriteElementString("", "", Nothing, Me.ClienteFE.Identificacion_Numero)
                    xmlWriter.WriteEndElement()
                End If
                xmlWriter.WriteEndElement()
                xmlWriter.WriteEndElement()
            End If

            ' Desglose
            xmlWriter.WriteStartElement("", "", Nothing)
            ' One child per row of the named table in dsFormaPago. An empty table leaves the
            ' enclosing element empty; a missing table throws and is wrapped by the catch below.
            For Each dr As DataRow In Me.dsFormaPago.Tables("").Rows
                xmlWriter.WriteStartElement("", "", Nothing)
                ' The same provider regime value is repeated in every row.
                xmlWriter.WriteElementString("", "", Nothing, Me.RegimenIvaProveedor)
                xmlWriter.WriteElementString("", "", Nothing, "")
                ' Grouping commas are dropped first and then the decimal point becomes a comma, so
                ' a row value rendered as 1,234.50 is written as 1234,50.
                xmlWriter.WriteElementString("", "", Nothing, dr("").ToString.Replace(",", "").Replace(".", ","))
                ' Only the decimal point is swapped here, so 21.00 becomes 21,00. Any grouping
                ' comma in these columns would remain in the output.
                xmlWriter.WriteElementString("", "", Nothing, dr("").ToString.Replace(".", ","))
                xmlWriter.WriteElementString("", "", Nothing, dr("").ToString.Replace(".", ","))
                xmlWriter.WriteEndElement()
            Next
            ' Closes the breakdown container, balancing the start written just before the loop.
            xmlWriter.WriteEndElement()

            ' The invariant culture always renders a point decimal with no grouping, so a tax
            ' total of 1234.56 is written as 1234,56 whatever the machine's culture.
            xmlWriter.WriteElementString("", "", Nothing, TotalImpuesto.ToString(System.Globalization.CultureInfo.InvariantCulture).Replace(",", "").Replace(".", ","))
            xmlWriter.WriteElementString("", "", Nothing, TotalVenta.ToString(System.Globalization.CultureInfo.InvariantCulture).Replace(",", "").Replace(".", ","))

            ' Registro anterior
            xmlWriter.WriteStartElement("", "", Nothing)
            ' A previous record is referenced only when both a positive number and a non-empty
            ' series exist. Otherwise a single placeholder element takes its place inside the same
            ' container.
            If (Me.FactAnterior > 0) AndAlso (Not String.IsNullOrEmpty(Me.serieAnterior)) Then
                xmlWriter.WriteStartElement("", "", Nothing)
                xmlWriter.WriteElementString("", "", Nothing, Me.EmisorFE.Identificacion_Numero)
                ' The Long is rendered without padding, so serieAnterior "A" with FactAnterior 122
                ' gives "A122". This differs from NumeroTQ, which keeps whatever digits the caller
                ' passed.
                xmlWriter.WriteElementString("", "", Nothing, Me.serieAnterior & Me.FactAnterior.ToString)
                xmlWriter.WriteElementString("", "", Nothing, Me.FechaAnterior)
                ' The previous signature is optional. When null or empty, only the issuer id,
                ' number and date are written.
                If Not String.IsNullOrEmpty(Me.signatureAnterior) Then xmlWriter.WriteElementString("", "", Nothing, Me.signatureAnterior)
                xmlWriter.WriteEndElement()
            Else
                xmlWriter.WriteElementString("", "", Nothing, "")
            End If
            xmlWriter.WriteEndElement()

            ' Sistema informatico
            xmlWriter.WriteStartElement("", "", Nothing)
            ' The fixed order of these leaves is company name, tax id, program name, a literal,
            ' version, license, situation code and two literals. Reordering them changes the
            ' meaning for the consumer.
            xmlWriter.WriteElementString("", "", Nothing, Me.RazonSocial)
            xmlWriter.WriteElementString("", "", Nothing, Me.cedulaemp)
            xmlWriter.WriteElementString("", "", Nothing, Me.NomProgram)
            xmlWriter.WriteElementString("", "", Nothing, "")
            xmlWriter.WriteElementString("", "", Nothing, Me.VersionProg)
            xmlWriter.WriteElementString("", "", Nothing, Me.licenciaFE)
            ' In offline mode this was explicitly reset by the constructor; otherwise it holds the
            ' field initializer.
            xmlWriter.WriteElementString("", "", Nothing, Me.codSituacionFE)
            xmlWriter.WriteElementString("", "", Nothing, "")
            xmlWriter.WriteElementString("", "", Nothing, "")
            xmlWriter.WriteEndElement()

            ' Generation time is taken from DateTime.Now at the moment of writing, so two builds
            ' of the same instance give different values.
            xmlWriter.WriteElementString("", "", Nothing, DateTime.Now.ToString(""))
            xmlWriter.WriteElementString("", "", Nothing, "")
            ' The fingerprint string is written as given. The writer escapes XML-special
            ' characters, so its text content is preserved.
            xmlWriter.WriteElementString("", "", Nothing, Me.HuellaDigital)

            ' The five end calls match exactly the five elements still open at this point: the
            ' root, the two containers opened after the empty header element, and the two wrapping
            ' the invoice data.
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            ' WriteEndDocument would also close any elements left open. The explicit chain above
            ' keeps the nesting intentional and visible.
            xmlWriter.WriteEndDocument()
            ' Flush is what makes the written bytes visible to CreaXMLFacturaElectronica before it
            ' rewinds the stream.
            xmlWriter.Flush()

        Catch ex As System.Exception
            ' Any failure is rethrown as a plain Exception carrying only the original message.
            ' Callers cannot catch by the original exception type.
            Throw New System.Exception("Error al crear el documento XML TiqueteElectronico: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a variant body using the single-name WriteStartElement and WriteElementString
    ''' overloads, with no prefixes, and a default namespace set on the root. Only three elements
    ''' stay open across the method: the root and the two invoice containers.
    ''' </summary>
    Private Sub Cuerpo_TiqueteElectronico_sinInternet(ByVal xmlWriter As XmlTextWriter)
        Try
            xmlWriter.WriteStartDocument()

            xmlWriter.WriteStartElement("")
            ' Sets the default namespace on the root. Children written with the unprefixed
            ' overloads inherit it.
            xmlWriter.WriteAttributeString("xmlns", "")

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", Me.EmisorFE.Nombre)
            xmlWriter.WriteElementString("", Me.EmisorFE.Identificacion_Numero)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", Me.EmisorFE.Identificacion_Numero)
            xmlWriter.WriteElementString("", Me.serie & Me.NumeroTQ)
            xmlWriter.WriteElementString("", Me.FechaDeVenta.ToString("yyyy-MM-ddTHH:mm:ss"))
            xmlWriter.WriteEndElement()
            xmlWriter.WriteElementString("", Me.EmisorFE.Nombre)
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteElementString("", "")

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteStartElement("")
            ' Unlike the host body, the receiver block here is written unconditionally, so
            ' ClienteFE must be non-null for this body.
            If Not String.IsNullOrEmpty(Me.ClienteFE.Nombre) Then xmlWriter.WriteElementString("", Me.ClienteFE.Nombre)
            If Not Me.ClienteFE.Esextranjero Then
                If Not String.IsNullOrEmpty(Me.ClienteFE.Identificacion_Numero) Then xmlWriter.WriteElementString("", Me.ClienteFE.Identificacion_Numero)
            End If
            ' The foreign and domestic branches are separate Ifs on the same flag. As long as
            ' Esextranjero returns the same value both times, exactly one of them writes.
            If Me.ClienteFE.Esextranjero Then
                xmlWriter.WriteStartElement("")
                If Not String.IsNullOrEmpty(Me.ClienteFE.CodigoPais) Then xmlWriter.WriteElementString("", Me.ClienteFE.CodigoPais)
                If Not String.IsNullOrEmpty(Me.ClienteFE.Identificacion_Tipo) Then xmlWriter.WriteElementString("", Me.ClienteFE.Identificacion_Tipo)
                If Not String.IsNullOrEmpty(Me.ClienteFE.Identificacion_Numero) Then xmlWriter.WriteElementString("", Me.ClienteFE.Identificacion_Numero)
                xmlWriter.WriteEndElement()
            End If
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement("")
            ' The same per-row breakdown as in the host body, with the same comma and point
            ' handling for each column.
            For Each dr As DataRow In Me.dsFormaPago.Tables("").Rows
                xmlWriter.WriteStartElement("")
                xmlWriter.WriteElementString("", Me.RegimenIvaProveedor)
                xmlWriter.WriteElementString("", "")
                xmlWriter.WriteElementString("", dr("").ToString.Replace(",", "").Replace(".", ","))
                xmlWriter.WriteElementString("", dr("").ToString.Replace(".", ","))
                xmlWriter.WriteElementString("", dr("").ToString.Replace(".", ","))
                xmlWriter.WriteEndElement()
            Next
            xmlWriter.WriteEndElement()

            xmlWriter.WriteElementString("", TotalImpuesto.ToString(""))
            xmlWriter.WriteElementString("", TotalVenta.ToString(""))

            ' When there is no previous record, nothing is written at all. The host body writes a
            ' placeholder element instead.
            If Not String.IsNullOrEmpty(Me.serieAnterior) AndAlso Me.FactAnterior > 0 Then
                xmlWriter.WriteStartElement("")
                ' Here the issuer id is wrapped in its own element inside the previous-record
                ' block, rather than written as a direct child.
                xmlWriter.WriteStartElement("")
                xmlWriter.WriteElementString("", Me.EmisorFE.Identificacion_Numero)
                xmlWriter.WriteEndElement()
                xmlWriter.WriteElementString("", Me.serieAnterior & "" & Me.FactAnterior.ToString)
                xmlWriter.WriteElementString("", Me.FechaAnterior)
                If Not String.IsNullOrEmpty(Me.signatureAnterior) Then xmlWriter.WriteElementString("", Me.signatureAnterior)
                xmlWriter.WriteEndElement()
            End If

            ' This software block omits RazonSocial and codSituacionFE. It starts with the program
            ' name, then the tax id, a literal, the version, the license and a literal.
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", Me.NomProgram)
            xmlWriter.WriteElementString("", Me.cedulaemp)
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteElementString("", Me.VersionProg)
            xmlWriter.WriteElementString("", Me.licenciaFE)
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteEndElement()

            xmlWriter.WriteElementString("", DateTime.Now.ToString(""))
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteElementString("", Me.HuellaDigital)

            ' The three end calls close the two invoice containers and then the root. That is all
            ' that remains open here.
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteEndDocument()
            xmlWriter.Flush()

        Catch ex As System.Exception
            Throw New System.Exception("Error al crear el documento XML TiqueteElectronico: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Emits the same element sequence as Cuerpo_TiqueteElectronico_sinInternet, including the
    ''' unconditional receiver block, so ClienteFE must be non-null.
    ''' </summary>
    Private Sub CuerpoTiqueteElectronico_Coneccion_intermitente(ByVal xmlWriter As XmlTextWriter)
        Try
            xmlWriter.WriteStartDocument()

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteAttributeString("xmlns", "")

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", Me.EmisorFE.Nombre)
            xmlWriter.WriteElementString("", Me.EmisorFE.Identificacion_Numero)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", Me.EmisorFE.Identificacion_Numero)
            xmlWriter.WriteElementString("", Me.serie & Me.NumeroTQ)
            xmlWriter.WriteElementString("", Me.FechaDeVenta.ToString("yyyy-MM-ddTHH:mm:ss"))
            xmlWriter.WriteEndElement()
            xmlWriter.WriteElementString("", Me.EmisorFE.Nombre)
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteElementString("", "")

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteStartElement("")
            If Not String.IsNullOrEmpty(Me.ClienteFE.Nombre) Then xmlWriter.WriteElementString("", Me.ClienteFE.Nombre)
            If Not Me.ClienteFE.Esextranjero Then
                If Not String.IsNullOrEmpty(Me.ClienteFE.Identificacion_Numero) Then xmlWriter.WriteElementString("", Me.ClienteFE.Identificacion_Numero)
            End If
            If Me.ClienteFE.Esextranjero Then
                xmlWriter.WriteStartElement("")
                If Not String.IsNullOrEmpty(Me.ClienteFE.CodigoPais) Then xmlWriter.WriteElementString("", Me.ClienteFE.CodigoPais)
                If Not String.IsNullOrEmpty(Me.ClienteFE.Identificacion_Tipo) Then xmlWriter.WriteElementString("", Me.ClienteFE.Identificacion_Tipo)
                If Not String.IsNullOrEmpty(Me.ClienteFE.Identificacion_Numero) Then xmlWriter.WriteElementString("", Me.ClienteFE.Identificacion_Numero)
                xmlWriter.WriteEndElement()
            End If
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement("")
            For Each dr As DataRow In Me.dsFormaPago.Tables("").Rows
                xmlWriter.WriteStartElement("")
                ' The regime value comes from the instance field, not the row, so every row
                ' carries the same regime.
                xmlWriter.WriteElementString("", Me.RegimenIvaProveedor)
                xmlWriter.WriteElementString("", "")
                xmlWriter.WriteElementString("", dr("").ToString.Replace(",", "").Replace(".", ","))
                xmlWriter.WriteElementString("", dr("").ToString.Replace(".", ","))
                xmlWriter.WriteElementString("", dr("").ToString.Replace(".", ","))
                xmlWriter.WriteEndElement()
            Next
            xmlWriter.WriteEndElement()

            xmlWriter.WriteElementString("", TotalImpuesto.ToString(""))
            xmlWriter.WriteElementString("", TotalVenta.ToString(""))

            ' Series is tested before the number here. The host body tests them in the opposite
            ' order, but the outcome is the same.
            If Not String.IsNullOrEmpty(Me.serieAnterior) AndAlso Me.FactAnterior > 0 Then
                xmlWriter.WriteStartElement("")
                xmlWriter.WriteStartElement("")
                xmlWriter.WriteElementString("", Me.EmisorFE.Identificacion_Numero)
                xmlWriter.WriteEndElement()
                xmlWriter.WriteElementString("", Me.serieAnterior & "" & Me.FactAnterior.ToString)
                xmlWriter.WriteElementString("", Me.FechaAnterior)
                If Not String.IsNullOrEmpty(Me.signatureAnterior) Then xmlWriter.WriteElementString("", Me.signatureAnterior)
                xmlWriter.WriteEndElement()
            End If

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", Me.NomProgram)
            xmlWriter.WriteElementString("", Me.cedulaemp)
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteElementString("", Me.VersionProg)
            xmlWriter.WriteElementString("", Me.licenciaFE)
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteEndElement()

            ' The generation time again comes from DateTime.Now, independent of FechaDeVenta.
            xmlWriter.WriteElementString("", DateTime.Now.ToString(""))
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteElementString("", Me.HuellaDigital)

            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteEndDocument()
            xmlWriter.Flush()

        Catch ex As System.Exception
            Throw New System.Exception("Error al crear el documento XML TiqueteElectronico: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Emits the same element sequence as CuerpoTiqueteElectronico_Coneccion_intermitente. Its only
    ''' precondition beyond the shared fields is a non-null ClienteFE.
    ''' </summary>
    Private Sub CuerpoTiqueteElectronico_ConeccionIntermitente(ByVal xmlWriter As XmlTextWriter)
        Try
            xmlWriter.WriteStartDocument()

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteAttributeString("xmlns", "")

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", Me.EmisorFE.Nombre)
            xmlWriter.WriteElementString("", Me.EmisorFE.Identificacion_Numero)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", Me.EmisorFE.Identificacion_Numero)
            xmlWriter.WriteElementString("", Me.serie & Me.NumeroTQ)
            xmlWriter.WriteElementString("", Me.FechaDeVenta.ToString("yyyy-MM-ddTHH:mm:ss"))
            xmlWriter.WriteEndElement()
            xmlWriter.WriteElementString("", Me.EmisorFE.Nombre)
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteElementString("", "")

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteStartElement("")
            If Not String.IsNullOrEmpty(Me.ClienteFE.Nombre) Then xmlWriter.WriteElementString("", Me.ClienteFE.Nombre)
            If Not Me.ClienteFE.Esextranjero Then
                If Not String.IsNullOrEmpty(Me.ClienteFE.Identificacion_Numero) Then xmlWriter.WriteElementString("", Me.ClienteFE.Identificacion_Numero)
            End If
            If Me.ClienteFE.Esextranjero Then
                xmlWriter.WriteStartElement("")
                If Not String.IsNullOrEmpty(Me.ClienteFE.CodigoPais) Then xmlWriter.WriteElementString("", Me.ClienteFE.CodigoPais)
                If Not String.IsNullOrEmpty(Me.ClienteFE.Identificacion_Tipo) Then xmlWriter.WriteElementString("", Me.ClienteFE.Identificacion_Tipo)
                If Not String.IsNullOrEmpty(Me.ClienteFE.Identificacion_Numero) Then xmlWriter.WriteElementString("", Me.ClienteFE.Identificacion_Numero)
                xmlWriter.WriteEndElement()
            End If
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement("")
            ' A missing table in dsFormaPago throws inside this loop, and the catch below wraps
            ' the exception with the common message.
            For Each dr As DataRow In Me.dsFormaPago.Tables("").Rows
                xmlWriter.WriteStartElement("")
                xmlWriter.WriteElementString("", Me.RegimenIvaProveedor)
                xmlWriter.WriteElementString("", "")
                xmlWriter.WriteElementString("", dr("").ToString.Replace(",", "").Replace(".", ","))
                xmlWriter.WriteElementString("", dr("").ToString.Replace(".", ","))
                xmlWriter.WriteElementString("", dr("").ToString.Replace(".", ","))
                xmlWriter.WriteEndElement()
            Next
            xmlWriter.WriteEndElement()

            xmlWriter.WriteElementString("", TotalImpuesto.ToString(""))
            xmlWriter.WriteElementString("", TotalVenta.ToString(""))

            ' A FactAnterior of 0 or less suppresses the whole previous-record block even when
            ' serieAnterior is filled.
            If Not String.IsNullOrEmpty(Me.serieAnterior) AndAlso Me.FactAnterior > 0 Then
                xmlWriter.WriteStartElement("")
                xmlWriter.WriteStartElement("")
                xmlWriter.WriteElementString("", Me.EmisorFE.Identificacion_Numero)
                xmlWriter.WriteEndElement()
                xmlWriter.WriteElementString("", Me.serieAnterior & "" & Me.FactAnterior.ToString)
                xmlWriter.WriteElementString("", Me.FechaAnterior)
                If Not String.IsNullOrEmpty(Me.signatureAnterior) Then xmlWriter.WriteElementString("", Me.signatureAnterior)
                xmlWriter.WriteEndElement()
            End If

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", Me.NomProgram)
            xmlWriter.WriteElementString("", Me.cedulaemp)
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteElementString("", Me.VersionProg)
            xmlWriter.WriteElementString("", Me.licenciaFE)
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteEndElement()

            xmlWriter.WriteElementString("", DateTime.Now.ToString(""))
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteElementString("", Me.HuellaDigital)

            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteEndDocument()
            xmlWriter.Flush()

        Catch ex As System.Exception
            Throw New System.Exception("Error al crear el documento XML TiqueteElectronico: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the receiver block unconditionally, in the same element order as the other variant
    ''' bodies that include a client.
    ''' </summary>
    Private Sub CuerpoTiqueteElectronico_ConCliente(ByVal xmlWriter As XmlTextWriter)
        Try
            xmlWriter.WriteStartDocument()

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteAttributeString("xmlns", "")

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", Me.EmisorFE.Nombre)
            xmlWriter.WriteElementString("", Me.EmisorFE.Identificacion_Numero)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", Me.EmisorFE.Identificacion_Numero)
            xmlWriter.WriteElementString("", Me.serie & Me.NumeroTQ)
            xmlWriter.WriteElementString("", Me.FechaDeVenta.ToString("yyyy-MM-ddTHH:mm:ss"))
            xmlWriter.WriteEndElement()
            xmlWriter.WriteElementString("", Me.EmisorFE.Nombre)
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteElementString("", "")

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteStartElement("")
            ' A client whose name is null or empty still gets the enclosing receiver elements,
            ' just without the name leaf.
            If Not String.IsNullOrEmpty(Me.ClienteFE.Nombre) Then xmlWriter.WriteElementString("", Me.ClienteFE.Nombre)
            If Not Me.ClienteFE.Esextranjero Then
                If Not String.IsNullOrEmpty(Me.ClienteFE.Identificacion_Numero) Then xmlWriter.WriteElementString("", Me.ClienteFE.Identificacion_Numero)
            End If
            If Me.ClienteFE.Esextranjero Then
                xmlWriter.WriteStartElement("")
                If Not String.IsNullOrEmpty(Me.ClienteFE.CodigoPais) Then xmlWriter.WriteElementString("", Me.ClienteFE.CodigoPais)
                If Not String.IsNullOrEmpty(Me.ClienteFE.Identificacion_Tipo) Then xmlWriter.WriteElementString("", Me.ClienteFE.Identificacion_Tipo)
                If Not String.IsNullOrEmpty(Me.ClienteFE.Identificacion_Numero) Then xmlWriter.WriteElementString("", Me.ClienteFE.Identificacion_Numero)
                xmlWriter.WriteEndElement()
            End If
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement("")
            For Each dr As DataRow In Me.dsFormaPago.Tables("").Rows
                xmlWriter.WriteStartElement("")
                xmlWriter.WriteElementString("", Me.RegimenIvaProveedor)
                xmlWriter.WriteElementString("", "")
                xmlWriter.WriteElementString("", dr("").ToString.Replace(",", "").Replace(".", ","))
                xmlWriter.WriteElementString("", dr("").ToString.Replace(".", ","))
                xmlWriter.WriteElementString("", dr("").ToString.Replace(".", ","))
                xmlWriter.WriteEndElement()
            Next
            xmlWriter.WriteEndElement()

            xmlWriter.WriteElementString("", TotalImpuesto.ToString(""))
            xmlWriter.WriteElementString("", TotalVenta.ToString(""))

            ' When the condition holds, the block holds the wrapped issuer id, the joined previous
            ' number, the previous date and, if present, the signature, in that order.
            If Not String.IsNullOrEmpty(Me.serieAnterior) AndAlso Me.FactAnterior > 0 Then
                xmlWriter.WriteStartElement("")
                xmlWriter.WriteStartElement("")
                xmlWriter.WriteElementString("", Me.EmisorFE.Identificacion_Numero)
                xmlWriter.WriteEndElement()
                xmlWriter.WriteElementString("", Me.serieAnterior & "" & Me.FactAnterior.ToString)
                xmlWriter.WriteElementString("", Me.FechaAnterior)
                If Not String.IsNullOrEmpty(Me.signatureAnterior) Then xmlWriter.WriteElementString("", Me.signatureAnterior)
                xmlWriter.WriteEndElement()
            End If

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", Me.NomProgram)
            xmlWriter.WriteElementString("", Me.cedulaemp)
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteElementString("", Me.VersionProg)
            xmlWriter.WriteElementString("", Me.licenciaFE)
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteEndElement()

            xmlWriter.WriteElementString("", DateTime.Now.ToString(""))
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteElementString("", Me.HuellaDigital)

            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteEndDocument()
            xmlWriter.Flush()

        Catch ex As System.Exception
            Throw New System.Exception("Error al crear el documento XML TiqueteElectronico: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same sequence as CuerpoTiqueteElectronico_ConCliente, receiver block included,
    ''' so the same non-null ClienteFE precondition applies.
    ''' </summary>
    Private Sub CuerpoTiqueteElectronico_ConClienteRespaldo(ByVal xmlWriter As XmlTextWriter)
        Try
            xmlWriter.WriteStartDocument()

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteAttributeString("xmlns", "")

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", Me.EmisorFE.Nombre)
            xmlWriter.WriteElementString("", Me.EmisorFE.Identificacion_Numero)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", Me.EmisorFE.Identificacion_Numero)
            xmlWriter.WriteElementString("", Me.serie & Me.NumeroTQ)
            xmlWriter.WriteElementString("", Me.FechaDeVenta.ToString("yyyy-MM-ddTHH:mm:ss"))
            xmlWriter.WriteEndElement()
            xmlWriter.WriteElementString("", Me.EmisorFE.Nombre)
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteElementString("", "")

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteStartElement("")
            If Not String.IsNullOrEmpty(Me.ClienteFE.Nombre) Then xmlWriter.WriteElementString("", Me.ClienteFE.Nombre)
            If Not Me.ClienteFE.Esextranjero Then
                If Not String.IsNullOrEmpty(Me.ClienteFE.Identificacion_Numero) Then xmlWriter.WriteElementString("", Me.ClienteFE.Identificacion_Numero)
            End If
            If Me.ClienteFE.Esextranjero Then
                xmlWriter.WriteStartElement("")
                If Not String.IsNullOrEmpty(Me.ClienteFE.CodigoPais) Then xmlWriter.WriteElementString("", Me.ClienteFE.CodigoPais)
                If Not String.IsNullOrEmpty(Me.ClienteFE.Identificacion_Tipo) Then xmlWriter.WriteElementString("", Me.ClienteFE.Identificacion_Tipo)
                If Not String.IsNullOrEmpty(Me.ClienteFE.Identificacion_Numero) Then xmlWriter.WriteElementString("", Me.ClienteFE.Identificacion_Numero)
                xmlWriter.WriteEndElement()
            End If
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement("")
            For Each dr As DataRow In Me.dsFormaPago.Tables("").Rows
                xmlWriter.WriteStartElement("")
                xmlWriter.WriteElementString("", Me.RegimenIvaProveedor)
                xmlWriter.WriteElementString("", "")
                xmlWriter.WriteElementString("", dr("").ToString.Replace(",", "").Replace(".", ","))
                xmlWriter.WriteElementString("", dr("").ToString.Replace(".", ","))
                xmlWriter.WriteElementString("", dr("").ToString.Replace(".", ","))
                xmlWriter.WriteEndElement()
            Next
            xmlWriter.WriteEndElement()

            xmlWriter.WriteElementString("", TotalImpuesto.ToString(""))
            xmlWriter.WriteElementString("", TotalVenta.ToString(""))

            ' Chaining uses the serie/number/date values passed to the constructor; nothing here
            ' checks them against NumeroTQ.
            If Not String.IsNullOrEmpty(Me.serieAnterior) AndAlso Me.FactAnterior > 0 Then
                xmlWriter.WriteStartElement("")
                xmlWriter.WriteStartElement("")
                xmlWriter.WriteElementString("", Me.EmisorFE.Identificacion_Numero)
                xmlWriter.WriteEndElement()
                xmlWriter.WriteElementString("", Me.serieAnterior & "" & Me.FactAnterior.ToString)
                xmlWriter.WriteElementString("", Me.FechaAnterior)
                If Not String.IsNullOrEmpty(Me.signatureAnterior) Then xmlWriter.WriteElementString("", Me.signatureAnterior)
                xmlWriter.WriteEndElement()
            End If

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", Me.NomProgram)
            xmlWriter.WriteElementString("", Me.cedulaemp)
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteElementString("", Me.VersionProg)
            xmlWriter.WriteElementString("", Me.licenciaFE)
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteEndElement()

            xmlWriter.WriteElementString("", DateTime.Now.ToString(""))
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteElementString("", Me.HuellaDigital)

            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteEndDocument()
            xmlWriter.Flush()

        Catch ex As System.Exception
            Throw New System.Exception("Error al crear el documento XML TiqueteElectronico: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the variant structure without any receiver block, so ClienteFE is never read and may
    ''' be null for this body.
    ''' </summary>
    Private Sub CuerpoTiqueteElectronico_SinCliente(ByVal xmlWriter As XmlTextWriter)
        Try
            xmlWriter.WriteStartDocument()

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteAttributeString("xmlns", "")

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", Me.EmisorFE.Nombre)
            xmlWriter.WriteElementString("", Me.EmisorFE.Identificacion_Numero)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", Me.EmisorFE.Identificacion_Numero)
            xmlWriter.WriteElementString("", Me.serie & Me.NumeroTQ)
            xmlWriter.WriteElementString("", Me.FechaDeVenta.ToString("yyyy-MM-ddTHH:mm:ss"))
            xmlWriter.WriteEndElement()
            xmlWriter.WriteElementString("", Me.EmisorFE.Nombre)
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteElementString("", "")

            ' The breakdown follows the invoice identity directly, because no receiver elements
            ' are written in between.
            xmlWriter.WriteStartElement("")
            For Each dr As DataRow In Me.dsFormaPago.Tables("").Rows
                xmlWriter.WriteStartElement("")
                xmlWriter.WriteElementString("", Me.RegimenIvaProveedor)
                xmlWriter.WriteElementString("", "")
                xmlWriter.WriteElementString("", dr("").ToString.Replace(",", "").Replace(".", ","))
                xmlWriter.WriteElementString("", dr("").ToString.Replace(".", ","))
                xmlWriter.WriteElementString("", dr("").ToString.Replace(".", ","))
                xmlWriter.WriteEndElement()
            Next
            xmlWriter.WriteEndElement()

            xmlWriter.WriteElementString("", TotalImpuesto.ToString(""))
            xmlWriter.WriteElementString("", TotalVenta.ToString(""))

            If Not String.IsNullOrEmpty(Me.serieAnterior) AndAlso Me.FactAnterior > 0 Then
                xmlWriter.WriteStartElement("")
                xmlWriter.WriteStartElement("")
                xmlWriter.WriteElementString("", Me.EmisorFE.Identificacion_Numero)
                xmlWriter.WriteEndElement()
                xmlWriter.WriteElementString("", Me.serieAnterior & "" & Me.FactAnterior.ToString)
                xmlWriter.WriteElementString("", Me.FechaAnterior)
                If Not String.IsNullOrEmpty(Me.signatureAnterior) Then xmlWriter.WriteElementString("", Me.signatureAnterior)
                xmlWriter.WriteEndElement()
            End If

            ' Same software-block order as the other variant bodies: program name, tax id,
            ' literal, version, license, literal.
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", Me.NomProgram)
            xmlWriter.WriteElementString("", Me.cedulaemp)
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteElementString("", Me.VersionProg)
            xmlWriter.WriteElementString("", Me.licenciaFE)
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteEndElement()

            xmlWriter.WriteElementString("", DateTime.Now.ToString(""))
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteElementString("", Me.HuellaDigital)

            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteEndDocument()
            xmlWriter.Flush()

        Catch ex As System.Exception
            Throw New System.Exception("Error al crear el documento XML TiqueteElectronico: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same element sequence as CuerpoTiqueteElectronico_SinCliente, with no receiver block and
    ''' therefore no dependence on ClienteFE.
    ''' </summary>
    Private Sub CuerpoTiqueteElectronico_SinClienteRespaldo(ByVal xmlWriter As XmlTextWriter)
        Try
            xmlWriter.WriteStartDocument()

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteAttributeString("xmlns", "")

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", Me.EmisorFE.Nombre)
            xmlWriter.WriteElementString("", Me.EmisorFE.Identificacion_Numero)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", Me.EmisorFE.Identificacion_Numero)
            xmlWriter.WriteElementString("", Me.serie & Me.NumeroTQ)
            xmlWriter.WriteElementString("", Me.FechaDeVenta.ToString("yyyy-MM-ddTHH:mm:ss"))
            xmlWriter.WriteEndElement()
            xmlWriter.WriteElementString("", Me.EmisorFE.Nombre)
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteElementString("", "")

            xmlWriter.WriteStartElement("")
            ' Each row's numeric columns are converted with ToString, which uses the current
            ' culture, before the comma and point replacements are applied.
            For Each dr As DataRow In Me.dsFormaPago.Tables("").Rows
                xmlWriter.WriteStartElement("")
                xmlWriter.WriteElementString("", Me.RegimenIvaProveedor)
                xmlWriter.WriteElementString("", "")
                xmlWriter.WriteElementString("", dr("").ToString.Replace(",", "").Replace(".", ","))
                xmlWriter.WriteElementString("", dr("").ToString.Replace(".", ","))
                xmlWriter.WriteElementString("", dr("").ToString.Replace(".", ","))
                xmlWriter.WriteEndElement()
            Next
            xmlWriter.WriteEndElement()

            xmlWriter.WriteElementString("", TotalImpuesto.ToString(""))
            xmlWriter.WriteElementString("", TotalVenta.ToString(""))

            ' A previous record is chained only when both a series and a positive number are
            ' present.
            If Not String.IsNullOrEmpty(Me.serieAnterior) AndAlso Me.FactAnterior > 0 Then
                xmlWriter.WriteStartElement("")
                xmlWriter.WriteStartElement("")
                xmlWriter.WriteElementString("", Me.EmisorFE.Identificacion_Numero)
                xmlWriter.WriteEndElement()
                xmlWriter.WriteElementString("", Me.serieAnterior & "" & Me.FactAnterior.ToString)
                xmlWriter.WriteElementString("", Me.FechaAnterior)
                If Not String.IsNullOrEmpty(Me.signatureAnterior) Then xmlWriter.WriteElementString("", Me.signatureAnterior)
                xmlWriter.WriteEndElement()
            End If

            xmlWriter.WriteStartElement("")
            xmlWriter.WriteElementString("", Me.NomProgram)
            xmlWriter.WriteElementString("", Me.cedulaemp)
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteElementString("", Me.VersionProg)
            xmlWriter.WriteElementString("", Me.licenciaFE)
            xmlWriter.WriteElementString("", "")
            xmlWriter.WriteEndElement()

            xmlWriter.WriteElementString("", DateTime.Now.ToString(""))
            xmlWriter.WriteElementString("", "")
            ' The fingerprint is the final leaf before the closing end calls, matching its
            ' position in every other body writer.
            xmlWriter.WriteElementString("", Me.HuellaDigital)

            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            ' Ends the document after the three explicit closes. The Flush that follows is what
            ' exposes the output to whoever reads the stream.
            xmlWriter.WriteEndDocument()
            xmlWriter.Flush()

        Catch ex As System.Exception
            ' As in every body writer, only the message of the original exception survives in the
            ' rethrown Exception.
            Throw New System.Exception("Error al crear el documento XML TiqueteElectronico: " & ex.Message)
        End Try
    End Sub

#End Region

End Class
