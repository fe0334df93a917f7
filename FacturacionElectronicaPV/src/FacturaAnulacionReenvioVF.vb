' Builds a ticket XML document that can reference a previous invoice. The constructor stores the
' issuer, series, consecutive number, the previous invoice's series, number, date and signature,
' and program identification, all of which are read later. CreaXMLFacturaElectronica streams
' elements through an XmlTextWriter into an in-memory buffer via Generar_xml_FE, then reads that
' buffer back as an XmlDocument. Elements are opened and closed strictly in sequence, so the
' nesting depends on the exact order and count of the WriteEndElement calls.
Imports System.IO
Imports System.Xml

Public Class FacturaAnulacionReenvioVF

    Private xmlFormatoDocumento As XmlDocument
    ''' <summary>
    ''' Receives the writer's bytes; a new buffer is created on each call to
    ''' CreaXMLFacturaElectronica and read back into the returned document.
    ''' </summary>
    Private swDespliegue As MemoryStream

    Private _numeroConsecutivo As String = ""
    Private _clave As String = ""
    Private _emisor As EmisorPV
    Private _receptor As ReceptorPV
    Private _plazoCredito As String = ""
    Private _condicionVenta As String = ""
    Private _medioPago As String = ""

    Private _tablaDetalleDaSerContable As DataSet
    Private _tablaOtrosCargos As DataSet
    Private _actividadEconomica As String = ""


    Private _totalServGravados As Decimal
    Private _totalServExentos As Decimal
    Private _totalMercanciasGravadas As Decimal
    Private _totalMercanciasExentas As Decimal
    Private _totalGravado As Decimal
    Private _totalExento As Decimal

    Private _totalVenta As Decimal
    Private _totalDescuentos As Decimal
    Private _totalVentaNeta As Decimal
    Private _totalImpuesto As Decimal

    Private _totalComprobante As Decimal
    Private _totalOtrosCargos As Decimal

    ''' <summary>
    ''' Prefixed directly to the consecutive number, e.g. serie "A" and consecutivo "15" give "A15".
    ''' </summary>
    Private _serie As String
    ''' <summary>
    ''' Together with serieAnterior, this decides whether the reference block for a previous invoice
    ''' is written; it needs a value above zero and a non-empty series.
    ''' </summary>
    Private NumeroFacturaAnterior As Long
    Private serieAnterior As String
    Private FechaAnterior As String
    Private signatureAnterior As String


    Private _licencia As String
    Private _NomProg As String
    Dim conCliente As Boolean

    Private VersionProg As String

    Private _cifEmpresa As String

    ''' <summary>
    ''' The default is replaced in the constructor by the value derived from the machine's time
    ''' zone.
    ''' </summary>
    Private _CodigoHusoHorario As String = "-06:00"

    Public Sub New(ByVal numeroConsecutivo As String, ByVal huella As String, ByVal emisor As EmisorPV,
                   ByVal serie As String, ByVal Licencia As String,
                   ByVal NomProg As String, ByVal conCliete As Boolean, ByVal VersionProg As String,
                   ByVal cifEmpresa As String,
                   ByVal NumeroFacturaAnterior As Long, ByVal FechaAnterior As String, ByVal serieAnterior As String, ByVal signatureAnterior As String)

        _numeroConsecutivo = numeroConsecutivo
        _clave = huella
        _emisor = emisor
        _serie = serie

        Me.NumeroFacturaAnterior = NumeroFacturaAnterior

        Me.serieAnterior = serieAnterior
        Me.FechaAnterior = FechaAnterior
        Me.signatureAnterior = signatureAnterior

        _licencia = Licencia

        _NomProg = NomProg
        conCliente = conCliete

        Me.VersionProg = VersionProg

        _cifEmpresa = cifEmpresa

        ' Evaluated once, at construction, from the machine's local time zone.
        _CodigoHusoHorario = ObtenerCodigoHusoHorarioPorFechaEquipo()

    End Sub
    Public Function ObtenerCodigoHusoHorarioPorFechaEquipo() As String

        Dim zone As TimeZoneInfo = TimeZoneInfo.Local
        ' BaseUtcOffset ignores daylight saving, so the result does not change with the season.
        Dim offset As TimeSpan = zone.BaseUtcOffset

        ' Only the whole-hour part is compared: a machine at UTC+1 gives "-07:00", and one at
        ' UTC-6 (Hours = -6) falls through to Case Else and gives "-06:00".
        Select Case offset.Hours
            Case 0
                Return "-06:00"
            Case 1
                Return "-07:00"
            Case 2
                Return "-08:00"
            Case Else
                Return "-06:00"
        End Select

    End Function

    Public Function CreaXMLFacturaElectronica() As XmlDocument
        Try
            swDespliegue = New MemoryStream
            Dim escritorXML As New XmlTextWriter(swDespliegue, System.Text.Encoding.UTF8)
            Dim docXML As New XmlDocument

            Generar_xml_FE(escritorXML)

            ' The writer leaves the position at the end of the buffer, so it must be rewound or
            ' Load would find no content.
            swDespliegue.Seek(0, SeekOrigin.Begin)
            docXML.Load(swDespliegue)
            ' Closed only after Load, because closing the XmlTextWriter also closes the underlying
            ' stream.
            escritorXML.Close()

            Return docXML

        Catch ex As Exception
            Throw (ex)

        End Try

    End Function

    Private Sub Generar_xml_FE(ByVal escritorXML As XmlTextWriter)

        Try

            ' The prefixed elements below rely on the xmlns declarations written on the root
            ' element, which bring the xsd and xsi prefixes into scope for every descendant.
            escritorXML.WriteStartDocument()

            ' general
            escritorXML.WriteStartElement("TiqueteElectronico" _
                              , "TiqueteElectronico" _
                              , "https://cdn.comprobanteselectronicos.go.cr/xml-schemas/v4.2/tiqueteElectronico")
            escritorXML.WriteAttributeString("xmlns", "TiqueteElectronico", Nothing, "https://cdn.comprobanteselectronicos.go.cr/xml-schemas/v4.2/tiqueteElectronico")
            escritorXML.WriteAttributeString("xmlns", "xsd", Nothing, "http://www.w3.org/2001/XMLSchema")
            escritorXML.WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema-instance")
            escritorXML.WriteAttributeString("xmlns", "ds", Nothing, "http://www.w3.org/2000/09/xmldsig#")
            ' Written and closed at once, so this InformacionReferencia stays empty.
            escritorXML.WriteStartElement("TiqueteElectronico", "InformacionReferencia", Nothing)


            escritorXML.WriteEndElement()

            escritorXML.WriteStartElement("TiqueteElectronico", "FacturaReferencia", Nothing)


            ' Datos del Emisor
            escritorXML.WriteStartElement("xsd", "Emisor", Nothing)
            escritorXML.WriteStartElement("xsd", "Nombre", Nothing)
            escritorXML.WriteStartElement("xsi", "Identificacion", Nothing)
            escritorXML.WriteElementString("xsi", "Tipo", Nothing, _emisor.Nombre)
            escritorXML.WriteElementString("xsi", "Numero", Nothing, _emisor.Identificacion_Numero)
            escritorXML.WriteEndElement()
            ' These two calls close Identificacion and Nombre; Emisor stays open, so Receptor is
            ' nested inside it.
            escritorXML.WriteEndElement()

            ' Datos del receptor
            escritorXML.WriteStartElement("xsd", "Receptor", Nothing)
            escritorXML.WriteStartElement("xsi", "Cabecera", Nothing)
            escritorXML.WriteElementString("xsi", "IDVersion", Nothing, "1.0")
            escritorXML.WriteStartElement("xsi", "Remitente", Nothing)

            escritorXML.WriteElementString("xsi", "Numero", Nothing, _emisor.Identificacion_Numero)
            escritorXML.WriteElementString("xsi", "NumeroConsecutivo", Nothing, _serie & _numeroConsecutivo)
            ' Local machine time with no offset, unlike the RazonReferencia timestamp further
            ' down, which includes one.
            escritorXML.WriteElementString("xsi", "FechaEmision", Nothing, DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss"))
            escritorXML.WriteEndElement()

            escritorXML.WriteStartElement("xsi", "InformacionReferencia", Nothing)

            ' For example, NumeroFacturaAnterior = 0 or an empty serieAnterior skips the nested
            ' block and writes CondicionVenta "NA" instead.
            If Me.NumeroFacturaAnterior > 0 AndAlso Not String.IsNullOrEmpty(Me.serieAnterior) Then
                escritorXML.WriteStartElement("xsi", "InformacionReferencia", Nothing)

                escritorXML.WriteElementString("xsi", "TipoDoc", Nothing, _emisor.Identificacion_Numero)
                ' Series and number are concatenated with no separator, matching how
                ' NumeroConsecutivo is built.
                escritorXML.WriteElementString("xsi", "Numero", Nothing, serieAnterior & Me.NumeroFacturaAnterior.ToString)
                escritorXML.WriteElementString("xsi", "FechaEmision", Nothing, Me.FechaAnterior)

                ' The signature element is optional; an empty or Nothing signature just omits
                ' Codigo.
                If Not String.IsNullOrEmpty(signatureAnterior) Then
                    escritorXML.WriteElementString("xsi", "Codigo", Nothing, signatureAnterior)
                End If

                escritorXML.WriteEndElement()
            Else
                escritorXML.WriteElementString("xsi", "CondicionVenta", Nothing, "NA")

            End If

            ' Closes the outer InformacionReferencia opened before the If, whichever branch ran.
            escritorXML.WriteEndElement()
            escritorXML.WriteStartElement("xsi", "Codigo", Nothing)
            escritorXML.WriteElementString("xsi", "Tipo", Nothing, "Versiones del anexo 7")
            escritorXML.WriteElementString("xsi", "Numero", Nothing, _cifEmpresa)
            escritorXML.WriteElementString("xsi", "NombreSistema", Nothing, _NomProg)
            escritorXML.WriteElementString("xsi", "IdSistema", Nothing, "-06:00")
            escritorXML.WriteElementString("xsi", "Version", Nothing, Me.VersionProg)
            escritorXML.WriteElementString("xsi", "Licencia", Nothing, _licencia)
            escritorXML.WriteElementString("xsi", "Uso", Nothing, "NA")
            escritorXML.WriteElementString("xsi", "IndicadorMultiple", Nothing, "N")
            escritorXML.WriteElementString("xsi", "IndicadorVarios", Nothing, "N")
            '------
            escritorXML.WriteEndElement()
            '------
            escritorXML.WriteElementString("xsi", "RazonReferencia", Nothing, DateTime.Now.ToString("yyyy-MM-ddTHH:mm:sszzz"))
            escritorXML.WriteElementString("xsi", "Huso", Nothing, "-06:00")
            escritorXML.WriteElementString("xsi", "Codigo", Nothing, _clave)

            ' These five calls close Cabecera, Receptor, Emisor, FacturaReferencia and the root,
            ' in that order; adding or removing an open element above requires changing this
            ' count.
            escritorXML.WriteEndElement()
            escritorXML.WriteEndElement()
            escritorXML.WriteEndElement()
            escritorXML.WriteEndElement()
            escritorXML.WriteEndElement()

            escritorXML.WriteEndDocument()
            ' Flushing pushes all buffered output into the MemoryStream before
            ' CreaXMLFacturaElectronica rewinds and loads it.
            escritorXML.Flush()

        Catch ex As Exception
            ' Any writer error reaches the caller as a new exception whose message begins "Crear
            ' xml de reenvio.".
            Throw New Exception("Crear xml de reenvio. " & ex.Message)

        End Try

    End Sub


End Class
