' Turns sale figures, issuer and recipient data and a reference to an earlier rectified invoice
' into an XmlDocument. The constructor copies every input into fields, flipping the sign of most
' totals and rounding them to two decimals, and sets the time-zone field from the machine's
' standard UTC offset. CreaXMLFacturaElectronica is the entry point: it opens a fresh in-memory
' stream, lets CrearDocumentoFE stream the whole element tree into it through an XmlTextWriter,
' then rewinds and parses the bytes. Element names, attribute names and fixed values all come from
' C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1 by numeric index, so those
' indices fix the output layout.
Imports System.Xml
Imports A
''' <summary>
''' Holds the data for one document: build it with the constructor, then call
''' CreaXMLFacturaElectronica, which can be called again and produces a new document with fresh
''' timestamps each time.
''' </summary>
Public Class AbonoElectronicoVF_RE
    Dim docxml As XmlDocument
    ''' <summary>
    ''' Created anew by each CreaXMLFacturaElectronica call, so it only ever holds the bytes of the
    ''' latest output.
    ''' </summary>
    Dim objMemoryStream As IO.MemoryStream
    Dim numeroConsecutivo As String = ""
    ''' <summary>
    ''' Written unchanged as the last child element of the document, after the generation timestamp.
    ''' </summary>
    Dim huella As String = ""
    Dim _serieFE As String
    Dim cod_seg As String = ""
    Dim Emisor As EmisorPV
    Dim Receptor As ReceptorPV
    Dim nombreEmpresa As String = ""
    Dim venta As String = ""
    Dim dsDetalle As DataSet
    Dim dsDesglose As DataSet
    Dim sError As String = ""
    ''' <summary>
    ''' Totals reach these fields through the constructor already rounded to two decimals;
    ''' TotalVenta and TotalImpuesto keep the caller's sign, while the other totals are stored
    ''' negated.
    ''' </summary>
    Dim TotalBaseImponible As Decimal
    Dim TotalServGravados As Decimal
    Dim TotalServExentos As Decimal
    Dim TotalMercanciasGravadas As Decimal
    Dim TotalMercanciasExentas As Decimal
    Dim TotalGravado As Decimal
    Dim TotalExento As Decimal
    Dim TotalVenta As Decimal
    Dim TotalDescuentos As Decimal
    Dim TotalVentaNeta As Decimal
    Dim TotalImpuesto As Decimal
    Dim TotalComprobante As Decimal
    ''' <summary>
    ''' Together with SerieFacturaAnterior this decides the chaining block: the detailed reference
    ''' is written only when the number is above zero and the series is non-empty.
    ''' </summary>
    Dim NumeroFacturaAnterior As Long
    Dim SerieFacturaAnterior As String
    Dim FechaFacturaAnterior As String
    Dim signatureAnterior As String
    Dim _numeroRetificado As String
    ''' <summary>
    ''' Rounded to two decimals like the totals, but not negated, so a positive base stays positive
    ''' in the output.
    ''' </summary>
    Dim _baseRetificado As Decimal
    Dim _cuotaRetificada As Decimal
    Dim _SerieFacturaRetificada As String
    Dim _FechaFacturaRetificada As String
    Dim _Licencia As String
    Dim _NomProg As String
    ''' <summary>
    ''' Set from the conCliete argument; when False the recipient block is left out entirely.
    ''' </summary>
    Dim _ConCliente As Boolean
    Dim _VersionProg As String
    Dim _cifEmpresa As String
    Dim _regimenIva As String
    ''' <summary>
    ''' The constructor overwrites each of these three initial values, two from its arguments and
    ''' the time-zone code from ObtenerCodigoHusoHorarioPorFechaEquipo.
    ''' </summary>
    Dim _regimenSimEq As String = C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(10496)
    Dim _codigoHusoHorario As String = C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(13289)
    Dim _codRetificacion As String = C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(15873)
    ''' <summary>
    ''' Takes every value the document needs in one call and validates none of them, so a Nothing
    ''' emitter, data set or required string only fails later inside CrearDocumentoFE. Many adjacent
    ''' parameters share a type, so callers must keep the exact order.
    ''' </summary>
    Public Sub New(ByVal numeroConsecutivo As String, ByVal huella As String,
                   ByVal emisor As EmisorPV, ByVal receptor As ReceptorPV,
                   ByVal nombreEmpresa As String, ByVal dsDetalle As DataSet, ByVal dsDesglose As DataSet,
                   ByVal serie As String, ByVal TotalServGravados As Decimal, ByVal TotalServExentos As Decimal,
                   ByVal TotalMercanciasGravadas As Decimal, ByVal TotalMercanciasExentas As Decimal,
                   ByVal TotalGravado As Decimal, ByVal TotalExento As Decimal, ByVal TotalVenta As Decimal,
                   ByVal TotalDescuentos As Decimal, ByVal TotalVentaNeta As Decimal, ByVal TotalImpuesto As Decimal,
                   ByVal TotalComprobante As Decimal, ByVal Licencia As String, ByVal NomProg As String,
                   ByVal conCliete As Boolean, ByVal NumeroFacturaAnterior As Long,
                   ByVal FechaAnterior As String, ByVal serieAnterior As String,
                   ByVal signatureAnterior As String, ByVal numeroRetificado As String, ByVal baseRetificado As Decimal,
                   ByVal cuotaretificada As Decimal, ByVal serieRetificada As String, ByVal fechaRetificado As String, ByVal VersionProg As String, ByVal cifEmpresa As String, ByVal regimenIva As String,
                   ByVal regimenSimEq As String, ByVal codretificacion As String)
        Me.numeroConsecutivo = numeroConsecutivo
        Me.huella = huella
        Me.Emisor = emisor
        Me.Receptor = receptor
        Me.nombreEmpresa = nombreEmpresa
        Me._codRetificacion = codretificacion
        Me.dsDetalle = dsDetalle
        Me.dsDesglose = dsDesglose
        Me._serieFE = serie
        ' FormatNumber returns a string rounded to two decimals, which is converted back to
        ' Decimal on assignment; for an argument of 12.344 the field becomes -12.34. Every total
        ' here is negated this way except TotalVenta and TotalImpuesto.
        Me.TotalServGravados = FormatNumber(-TotalServGravados, 2)
        Me.TotalServExentos = FormatNumber(-TotalServExentos, 2)
        Me.TotalMercanciasGravadas = FormatNumber(-TotalMercanciasGravadas, 2)
        Me.TotalMercanciasExentas = FormatNumber(-TotalMercanciasExentas, 2)
        Me.TotalGravado = FormatNumber(-TotalGravado, 2)
        Me.TotalExento = FormatNumber(-TotalExento, 2)
        Me.TotalVenta = FormatNumber(TotalVenta, 2)
        Me.TotalDescuentos = FormatNumber(-TotalDescuentos, 2)
        Me.TotalVentaNeta = FormatNumber(-TotalVentaNeta, 2)
        Me.TotalImpuesto = FormatNumber(TotalImpuesto, 2)
        Me.TotalComprobante = FormatNumber(-TotalComprobante, 2)
        Me.NumeroFacturaAnterior = NumeroFacturaAnterior
        Me.SerieFacturaAnterior = serieAnterior
        Me.FechaFacturaAnterior = FechaAnterior
        Me.signatureAnterior = signatureAnterior
        Me._Licencia = Licencia
        Me._NomProg = NomProg
        Me._ConCliente = conCliete
        Me._numeroRetificado = numeroRetificado
        Me._baseRetificado = FormatNumber(baseRetificado, 2)
        Me._cuotaRetificada = FormatNumber(cuotaretificada, 2)
        Me._SerieFacturaRetificada = serieRetificada
        Me._FechaFacturaRetificada = fechaRetificado
        Me._VersionProg = VersionProg
        Me._cifEmpresa = cifEmpresa
        Me._regimenIva = regimenIva
        Me._regimenSimEq = regimenSimEq
        ' Computed once from the local machine's time zone; the value stays fixed for the life of
        ' the object even if the machine's zone changes later.
        Me._codigoHusoHorario = ObtenerCodigoHusoHorarioPorFechaEquipo()
    End Sub
    ''' <summary>
    ''' Chooses a code from the whole-hour part of the local zone's standard offset. BaseUtcOffset
    ''' ignores daylight saving, so a zone at UTC+1 returns the index-13540 value all year. Only
    ''' Hours values 1 and 2 get their own results; 0, any negative offset and anything above 2 all
    ''' return the index-13289 value. Hours truncates half-hour zones, so UTC+5:30 gives 5 and takes
    ''' the default.
    ''' </summary>
    Public Function ObtenerCodigoHusoHorarioPorFechaEquipo() As String
        Dim h As TimeZoneInfo = TimeZoneInfo.Local
        Dim sinDesfase As TimeSpan = h.BaseUtcOffset
        Select Case sinDesfase.Hours
            Case 0
                Return C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(13289)
            Case 1
                Return C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(13540)
            Case 2
                Return C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(214908)
            Case Else
                Return C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(13289)
        End Select
    End Function
    ''' <summary>
    ''' Builds the document in memory and returns it parsed. Each call starts a new stream and reads
    ''' Date.Now again, so two calls give documents with different timestamps.
    ''' </summary>
    Public Function CreaXMLFacturaElectronica() As XmlDocument
        Try
            Me.objMemoryStream = New IO.MemoryStream
            ' Writes UTF-8 bytes into the stream. The writer must stay open until the Load below,
            ' because closing it also closes the stream.
            Dim objXmlTextWriter As New XmlTextWriter(Me.objMemoryStream, System.Text.Encoding.UTF8)
            ' A local document, separate from the docxml field, which this method leaves as it is.
            Dim docxml As New XmlDocument()
            CrearDocumentoFE(objXmlTextWriter)
            ' After writing, the stream position sits at the end of the bytes; without rewinding,
            ' Load would start there and find no root element.
            Me.objMemoryStream.Seek(0, IO.SeekOrigin.Begin)
            docxml.Load(Me.objMemoryStream)
            ' Closed only after the bytes are parsed, since closing the writer also closes the
            ' stream being read.
            objXmlTextWriter.Close()
            Return docxml
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Writes the whole element tree to the given writer in a fixed order and flushes it, without
    ''' closing the writer. Elements open and close strictly in pairs, and five of them stay open
    ''' until the final run of WriteEndElement calls. Adding or removing an element anywhere must
    ''' keep that balance.
    ''' </summary>
    Private Sub CrearDocumentoFE(ByVal objXmlTextWriter As XmlTextWriter)
        Try
        With objXmlTextWriter
            .WriteStartDocument()
            ' Opens the root with a prefix, local name and namespace taken from the index values;
            ' index 284772 is both this element's namespace and the value of the first attribute
            ' below.
            .WriteStartElement(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(314842), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(314857), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(284772))
            ' The four attributes share the prefix from index 314874. The names 314842, 314885 and
            ' 315136 given to three of them are the prefixes used by the child elements, so these
            ' attributes must stay on the root ahead of any child.
            .WriteAttributeString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(314874), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(314842), Nothing, C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(284772))
            .WriteAttributeString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(314874), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(314885), Nothing, C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(314892))
            .WriteAttributeString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(314874), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), Nothing, C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315145))
            .WriteAttributeString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(314874), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315407), Nothing, C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(5307))

            ' An empty element, opened and closed at once.
            .WriteStartElement(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(314842), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315412), Nothing)
            .WriteEndElement()
            ' This element, 315434, and the 315541/315572 pair below stay open until the closing
            ' run at the end; 5679 and 315487 close right away.
            .WriteStartElement(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(314842), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315425), Nothing)
            .WriteStartElement(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(314885), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315434), Nothing)
            .WriteStartElement(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(314885), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(5679), Nothing)
            ' Issuer block with Emisor.Nombre and Emisor.Identificacion_Numero. A Nothing Emisor
            ' makes the property read throw, and the catch at the end wraps that error.
            .WriteStartElement(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315487), Nothing)
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315518), Nothing, Emisor.Nombre)
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(6784), Nothing, Emisor.Identificacion_Numero)
            .WriteEndElement()
            .WriteEndElement()
            .WriteStartElement(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(314885), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315541), Nothing)
            .WriteStartElement(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315572), Nothing)
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(5696), Nothing, C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(5715))
            ' Identifier of this document: the issuer number, then series and consecutive number
            ' joined without a separator (series "FR" and number "15" give "FR15"), then the
            ' current local time formatted with the index-8306 pattern.
            .WriteStartElement(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(10615), Nothing)
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315597), Nothing, Emisor.Identificacion_Numero)
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315628), Nothing, _serieFE & numeroConsecutivo)
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(8261), Nothing, Date.Now.ToString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(8306)))
            .WriteEndElement()
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315659), Nothing, Me.Emisor.Nombre)
            ' The rectification code comes from the constructor's codretificacion argument.
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315694), Nothing, _codRetificacion)
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315717), Nothing, C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(8426))

            ' Reference to the rectified invoice: the same issuer number plus the rectified series
            ' and number, joined the same way, and the date string exactly as passed in, with no
            ' formatting.
            .WriteStartElement(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315752), Nothing)
            .WriteStartElement(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315793), Nothing)
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315597), Nothing, Emisor.Identificacion_Numero)
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315628), Nothing, _SerieFacturaRetificada & _numeroRetificado)
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(8261), Nothing, _FechaFacturaRetificada)
            .WriteEndElement()
            .WriteEndElement()
            .WriteStartElement(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315834), Nothing)
            ' The decimal text is rewritten in two steps: the first Replace removes every
            ' occurrence of the index-2222 string, then the second turns each index-8735 string
            ' into the index-2222 string. Swapping the two calls would delete the characters just
            ' substituted. Every amount written below gets the same rewrite.
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(88206), Nothing, _baseRetificado.ToString.Replace(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(2222), "").Replace(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(8735), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(2222)))
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(88237), Nothing, _cuotaRetificada.ToString.Replace(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(2222), "").Replace(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(8735), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(2222)))
            .WriteEndElement()
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315875), Nothing, C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315916))
            ' Receptor is read only inside this branch, so when the flag is False it is never
            ' touched and may be Nothing.
            If _ConCliente Then
                .WriteStartElement(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(10046), Nothing)
                .WriteStartElement(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(10073), Nothing)
                ' Each recipient value is written only when non-empty, so a missing value drops
                ' the element rather than writing it empty.
                If Not String.IsNullOrEmpty(Receptor.Nombre) Then
                    .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315518), Nothing, Receptor.Nombre)
                End If
                ' A domestic recipient gets at most one identifier element. A foreign recipient
                ' gets a nested group that can hold country code, id type and number, each
                ' optional; if all three are empty, the group is still written with no children.
                If Not Receptor.Esextranjero Then
                    If Not String.IsNullOrEmpty(Receptor.Identificacion_Numero) Then
                        .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(6784), Nothing, Receptor.Identificacion_Numero)
                    End If
                Else
                    .WriteStartElement(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(10146), Nothing)
                    If Not String.IsNullOrEmpty(Receptor.CodigoPais) Then
                        .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(10159), Nothing, Receptor.CodigoPais)
                    End If
                    If Not String.IsNullOrEmpty(Receptor.Identificacion_Tipo) Then
                        .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(10180), Nothing, Receptor.Identificacion_Tipo)
                    End If
                    If Not String.IsNullOrEmpty(Receptor.Identificacion_Numero) Then
                        .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(10198), Nothing, Receptor.Identificacion_Numero)
                    End If
                    .WriteEndElement()
                End If
                .WriteEndElement()
                .WriteEndElement()
            End If
            ' Breakdown with one child per row of the data-set table named by index 9201. If that
            ' table is missing, Tables(...) returns Nothing and the .Rows access throws; an empty
            ' table leaves the wrapper element empty.
            .WriteStartElement(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315977), Nothing)
            For Each row As DataRow In dsDesglose.Tables(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(9201)).Rows
                .WriteStartElement(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315994), Nothing)
                ' Every row gets the same regime value from the constructor and the same fixed
                ' value, whatever the row holds.
                .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(316025), Nothing, _regimenIva)
                .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(316050), Nothing, C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(9173))
                ' These three columns go through ToString, so a DBNull in any of them becomes an
                ' empty element rather than an error.
                .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(9295), Nothing, row(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(9324)).ToString.Replace(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(2222), "").Replace(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(8735), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(2222)))
                .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(316093), Nothing, row(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(9266)).ToString.Replace(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(2222), "").Replace(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(8735), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(2222)))
                .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(316152), Nothing, row(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(9378)).ToString.Replace(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(2222), "").Replace(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(8735), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(2222)))
                ' The optional pair from columns 9407 and 9432 is written only when both hold
                ' values; if either one is DBNull, both are skipped.
                If Not IsDBNull(row(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(9407))) And Not IsDBNull(row(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(9432))) Then
                    .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(9459), Nothing, row(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(9407)).ToString.Replace(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(2222), "").Replace(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(8735), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(2222)))
                    .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(9506), Nothing, row(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(9432)).ToString.Replace(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(2222), "").Replace(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(8735), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(2222)))
                End If
                .WriteEndElement()
            Next
            .WriteEndElement()
            ' Of the totals, only TotalImpuesto and TotalVenta are written, and both keep the sign
            ' the caller passed.
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(316185), Nothing, TotalImpuesto.ToString.Replace(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(2222), "").Replace(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(8735), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(2222)))

            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(8850), Nothing, TotalVenta.ToString.Replace(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(2222), "").Replace(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(8735), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(2222)))

            ' Chaining block. With NumeroFacturaAnterior 57 and series "FR", it writes a reference
            ' holding the issuer number, "FR57" and the previous date, plus the signature when
            ' that is non-empty. With a number of 0 or an empty series, it writes only a single
            ' fixed-value element instead.
            .WriteStartElement(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(316206), Nothing)
            If NumeroFacturaAnterior > 0 AndAlso Not String.IsNullOrEmpty(SerieFacturaAnterior) Then
                .WriteStartElement(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(316235), Nothing)
                .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315597), Nothing, Emisor.Identificacion_Numero)
                .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315628), Nothing, SerieFacturaAnterior & NumeroFacturaAnterior.ToString)
                .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(8261), Nothing, FechaFacturaAnterior)
                If Not String.IsNullOrEmpty(signatureAnterior) Then
                    .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(316268), Nothing, signatureAnterior)
                End If
                .WriteEndElement()
            Else
                .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(316281), Nothing, C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(8426))
            End If
            .WriteEndElement()

            ' Software block: company name and identifier, program name, version and licence from
            ' the constructor, with fixed index values between them.
            .WriteStartElement(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(316310), Nothing)
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315518), Nothing, nombreEmpresa)
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(6784), Nothing, _cifEmpresa)
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(316347), Nothing, _NomProg)
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(316396), Nothing, C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(13289))
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(6732), Nothing, _VersionProg)
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(316437), Nothing, _Licencia)
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(316472), Nothing, C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(8426))
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(316527), Nothing, C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(10496))


            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(316570), Nothing, C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(10496))

            .WriteEndElement()
            ' Generation timestamp from a second Date.Now read, formatted with the index-316660
            ' pattern, so it can differ slightly from the identifier time written earlier.
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(316611), Nothing, Date.Now.ToString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(316660)))
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(316701), Nothing, C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(13289))
            ' The huella string from the constructor, written as given with no check for empty.
            .WriteElementString(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(315136), C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(316268), Nothing, huella)
            ' Closes the five elements still open, innermost first: 315572, 315541, 315434, 315425
            ' and the root.
            .WriteEndElement()
            .WriteEndElement()
            .WriteEndElement()
            .WriteEndElement()
            .WriteEndElement()
            ' Flush pushes buffered output into the stream, so the caller's rewind and Load see
            ' every byte.
            .WriteEndDocument()
            .Flush()
        End With
        Catch ex As Exception
            ' Any failure is rethrown as a plain Exception whose message is the index-316722 text
            ' followed by the original message. Only that message text is carried, not the
            ' original exception object.
            Throw New Exception(C8BC10CB5D25B7161C1A6F181B2F5607A.C2116125BDEF47F9F4BDC5304693B00C1(316722) & ex.Message)
        End Try
    End Sub
End Class
