' Builds an electronic invoice as an XmlDocument from sale data captured by the constructor. The
' constructor stores the issuer, the receiver, the breakdown DataSet, the totals rounded to two
' decimals, the previous invoice's reference and a contingency flag. CreaXMLFacturaElectronica
' then has CrearXML stream the elements into a MemoryStream through an XmlTextWriter, and reloads
' that stream as a document. Customer sales add a receiver block, and each breakdown row becomes
' its own element. A chaining block links this invoice to the previous one when a previous number
' and series are known.
Imports System.Xml
Imports System.IO
Imports System.Text

Public Class FacturaElectronicaVF_RE

    Private xmlSalida As XmlDocument
    ''' <summary>
    ''' Created anew on each CreaXMLFacturaElectronica call; it holds the writer's UTF-8 output
    ''' until that output is loaded into the returned document.
    ''' </summary>
    Private ms As MemoryStream

    Private _numeroConsecutivo As String = ""
    ''' <summary>
    ''' Written as the HuellaDigital of the current invoice, after the software block near the end
    ''' of the document.
    ''' </summary>
    Private _huella As String = ""

    Private _emisor As EmisorPV
    Private _receptor As ReceptorPV
    Private _nombreEmpresa As String = ""
    Private _cifEmpresa As String = ""

    Private _codigoPais As String = ""

    Private _dsDetalle As DataSet
    ''' <summary>
    ''' Its table supplies one breakdown element per row in CrearXML.
    ''' </summary>
    Private _dsDesglose As DataSet
    Private _sDatosLicencia As String = ""

    Private _serie As String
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
    Private _Licencia As String
    Private _NomProg As String

    Private _numFacturaAnterior As Long
    Private _SerieAnterior As String
    Private _FechaAnterior As String
    ''' <summary>
    ''' Written as HuellaDigital inside the previous-invoice block, and only when it is non-empty.
    ''' </summary>
    Private _signatureAnterior As String

    ''' <summary>
    ''' Decides both the SI/NO value of ConCliente and whether the receiver block is written at all.
    ''' </summary>
    Private _ConCliente As Boolean
    Private _versionProg As String

    Private _FechaVenta As DateTime
    ''' <summary>
    ''' Equals the sale date unless a distinct operation date is passed; when the two differ,
    ''' CrearXML writes an extra date element.
    ''' </summary>
    Private _FechaEmision As DateTime

    ''' <summary>
    ''' Starts as Z and is replaced in the constructor by the code derived from the machine's
    ''' standard UTC offset.
    ''' </summary>
    Private _CodigoHusoHorario As String = "Z"

    ''' <summary>
    ''' Stays empty in online mode and becomes "1" when the constructor receives modoOnline False;
    ''' it is written as the Contingencia element.
    ''' </summary>
    Private _Contingencia As String = ""

    ''' <summary>
    ''' Constructor clase FacturaElectronicaVF_RE
    ''' </summary>
    ''' <param name="NomProg">Nombre de la aplicacion para registro</param>
    ''' <param name="conCliente">En las Ventas al detalle se pone False y en las Ventas TICKET CLIENTE se pone True para asi saber si salen el Nombre y la Identificacion del Cliente en la FE</param>
    Public Sub New(modoOnline As Boolean, numeroConsecutivo As String, huella As String, emisor As EmisorPV, receptor As ReceptorPV, nombreEmpresa As String, dsDetalle As DataSet, dsDesglose As DataSet,
                   serie As String,
                   TotalServGravados As Decimal, TotalServExentos As Decimal, TotalMercanciasGravadas As Decimal, TotalMercanciasExentas As Decimal, TotalGravado As Decimal, TotalExento As Decimal,
                   TotalVenta As Decimal, TotalDescuentos As Decimal, TotalVentaNeta As Decimal, TotalImpuesto As Decimal, TotalComprobante As Decimal, Licencia As String, NomProg As String,
                   conCliente As Boolean,
                   NumeroFacturaAnterior As Long, FechaAnterior As String, serieAnterior As String, signatureAnterior As String, versionProg As String,
                   FechaVenta As DateTime, cifEmpresa As String, Optional fechaOperacion As DateTime = Nothing)

        _numeroConsecutivo = numeroConsecutivo
        _huella = huella
        _emisor = emisor
        _receptor = receptor
        _nombreEmpresa = nombreEmpresa
        _dsDetalle = dsDetalle
        _dsDesglose = dsDesglose

        _serie = serie

        ' FormatNumber rounds to two decimals and returns a string, which is implicitly converted
        ' back to Decimal; for example, 10.456 is stored as 10.46.
        _TotalServGravados = FormatNumber(TotalServGravados, 2)
        _TotalServExentos = FormatNumber(TotalServExentos, 2)
        _TotalMercanciasGravadas = FormatNumber(TotalMercanciasGravadas, 2)
        _TotalMercanciasExentas = FormatNumber(TotalMercanciasExentas, 2)

        _TotalGravado = FormatNumber(TotalGravado, 2)
        _TotalExento = FormatNumber(TotalExento, 2)

        _TotalVenta = FormatNumber(TotalVenta, 2)
        _TotalDescuentos = FormatNumber(TotalDescuentos, 2)
        _TotalVentaNeta = FormatNumber(TotalVentaNeta, 2)
        _TotalImpuesto = FormatNumber(TotalImpuesto, 2)
        _TotalComprobante = FormatNumber(TotalComprobante, 2)

        _numFacturaAnterior = NumeroFacturaAnterior
        _SerieAnterior = serieAnterior
        _FechaAnterior = FechaAnterior
        _signatureAnterior = signatureAnterior

        _Licencia = Licencia
        _NomProg = NomProg

        _ConCliente = conCliente

        _versionProg = versionProg

        _FechaVenta = FechaVenta

        _cifEmpresa = cifEmpresa

        ' An omitted Optional DateTime equals Nothing, its default value, so leaving out
        ' fechaOperacion makes the emission date the sale date.
        If fechaOperacion = Nothing Then
            _FechaEmision = _FechaVenta
        Else
            _FechaEmision = fechaOperacion
        End If

        _CodigoHusoHorario = ObtenerCodigoHusoHorarioPorFechaEquipo()
        ' Offline construction marks the invoice as issued in contingency.
        If Not modoOnline Then
            _Contingencia = "1"
        End If

    End Sub

    ''' <summary>
    ''' Uses only the whole-hour part of the local zone's standard offset, so daylight saving is
    ''' ignored. An offset of 0 gives Z, 1 gives Y and 2 gives X; anything else gives Z. For
    ''' example, UTC-05:00 has Hours -5 and UTC+05:30 has Hours 5, so both give Z.
    ''' </summary>
    Public Function ObtenerCodigoHusoHorarioPorFechaEquipo() As String

        Dim zonaActual As TimeZoneInfo = TimeZoneInfo.Local
        Dim horasDiferencia As TimeSpan = zonaActual.BaseUtcOffset

        Select Case horasDiferencia.Hours
            Case 0
                Return "Z"
            Case 1
                Return "Y"
            Case 2
                Return "X"
            Case Else
                Return "Z"
        End Select

    End Function

    ''' <summary>
    ''' Each call builds into a fresh stream, so the method can be called again on the same
    ''' instance. The writer must finish before the stream is rewound and loaded. The writer is
    ''' closed only after Load has read everything, because closing an XmlTextWriter also closes its
    ''' underlying stream.
    ''' </summary>
    Public Function CreaXMLFacturaElectronica() As XmlDocument
        Try
            ms = New MemoryStream
            Dim oXmlTW As New XmlTextWriter(ms, Encoding.UTF8)
            Dim oXmlDoc As New XmlDocument

            CrearXML(oXmlTW)

            ' After writing, the stream position sits at the end. Without rewinding, Load would
            ' find no content to read.
            ms.Seek(0, SeekOrigin.Begin)
            oXmlDoc.Load(ms)

            oXmlTW.Close()

            Return oXmlDoc

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Crea el XML de una factura electronica
    ''' </summary>
    Private Sub CrearXML(ByVal oXmlTW As XmlTextWriter)
        Dim valorConCliente As String
        Try

            oXmlTW.WriteStartDocument()
            ' The attributes that follow declare the obj, xsi, xsd and space prefixes. Later
            ' elements pass a Nothing namespace, so the writer resolves their prefixes from these
            ' declarations.
            oXmlTW.WriteStartElement("obj", "data", "http://model.logic.businessobjects.sort.efactura.ws.dgt.hacienda.go.cr")

            oXmlTW.WriteAttributeString("xmlns", "obj", Nothing, "http://model.logic.businessobjects.sort.efactura.ws.dgt.hacienda.go.cr")
            oXmlTW.WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema-instance")
            oXmlTW.WriteAttributeString("xmlns", "xsd", Nothing, "http://www.w3.org/2001/XMLSchema")
            oXmlTW.WriteAttributeString("xmlns", "space", Nothing, "http://space.businessobjects.logic.model.sort.efactura.ws.dgt.hacienda.go.cr")

            ' Fe is opened and closed at once, giving an empty element ahead of the issuer data.
            oXmlTW.WriteStartElement("obj", "Fe", Nothing)
            oXmlTW.WriteEndElement()

            ' The root, DatosEmisor, Emisor, Encabezado and InfoInterna stay open until the five
            ' WriteEndElement calls at the end. Every later element therefore nests inside
            ' InfoInterna.
            oXmlTW.WriteStartElement("obj", "DatosEmisor", Nothing)
            oXmlTW.WriteStartElement("xsi", "Emisor", Nothing)

            oXmlTW.WriteStartElement("xsi", "Identificacion", Nothing)
            oXmlTW.WriteStartElement("xsd", "", Nothing)
            oXmlTW.WriteElementString("xsd", "Tipo", Nothing, _emisor.Nombre)
            oXmlTW.WriteElementString("xsd", "Numero", Nothing, _emisor.Identificacion_Numero)
            oXmlTW.WriteEndElement()
            oXmlTW.WriteEndElement() ' FIN Identificacion

            oXmlTW.WriteStartElement("xsi", "Encabezado", Nothing)
            oXmlTW.WriteStartElement("xsd", "InfoInterna", Nothing)
            oXmlTW.WriteElementString("xsd", "RucCliente", Nothing, "")
            oXmlTW.WriteStartElement("xsd", "", Nothing)
            oXmlTW.WriteElementString("xsd", "NumDocComercial", Nothing, _emisor.Identificacion_Numero)
            ' The document number joins the series and the consecutive directly; for example,
            ' series A and consecutive 000123 give A000123.
            oXmlTW.WriteElementString("xsd", "NumeroDocumento", Nothing, _serie & _numeroConsecutivo)
            oXmlTW.WriteElementString("xsd", "FechaEmision", Nothing, _FechaVenta.ToString(""))
            oXmlTW.WriteEndElement()

            oXmlTW.WriteElementString("xsd", "", Nothing, _emisor.Nombre)

            valorConCliente = If(_ConCliente, "SI", "NO")
            oXmlTW.WriteElementString("xsd", "ConCliente", Nothing, valorConCliente)
            ' This element appears only when the constructor received an operation date that
            ' differs from the sale date.
            If _FechaVenta <> _FechaEmision Then oXmlTW.WriteElementString("xsd", "", Nothing, _FechaEmision.ToString(""))
            oXmlTW.WriteElementString("xsd", "", Nothing, "")

            ' Written only for customer sales. Name and number are each skipped when null or
            ' empty. Foreign receivers get their country code, identification type and number
            ' inside an extra nested element instead of a plain Numero.
            If _ConCliente Then
                oXmlTW.WriteStartElement("xsd", "", Nothing)
                oXmlTW.WriteStartElement("xsd", "", Nothing)
                If Not String.IsNullOrEmpty(_receptor.Nombre) Then oXmlTW.WriteElementString("xsd", "Tipo", Nothing, _receptor.Nombre)
                If Not _receptor.Esextranjero Then
                    If Not String.IsNullOrEmpty(_receptor.Identificacion_Numero) Then oXmlTW.WriteElementString("xsd", "Numero", Nothing, _receptor.Identificacion_Numero)
                Else
                    oXmlTW.WriteStartElement("xsd", "", Nothing)
                    If Not String.IsNullOrEmpty(_receptor.CodigoPais) Then oXmlTW.WriteElementString("xsd", "", Nothing, _receptor.CodigoPais)
                    If Not String.IsNullOrEmpty(_receptor.Identificacion_Tipo) Then oXmlTW.WriteElementString("xsd", "", Nothing, _receptor.Identificacion_Tipo)
                    If Not String.IsNullOrEmpty(_receptor.Identificacion_Numero) Then oXmlTW.WriteElementString("xsd", "", Nothing, _receptor.Identificacion_Numero)
                    oXmlTW.WriteEndElement()
                End If
                oXmlTW.WriteEndElement()
                oXmlTW.WriteEndElement()
            End If

            oXmlTW.WriteStartElement("xsd", "", Nothing)
            ' Each row adds one child element; a table with no rows leaves the container empty.
            For Each fila As DataRow In _dsDesglose.Tables("").Rows
                oXmlTW.WriteStartElement("xsd", "", Nothing)
                oXmlTW.WriteElementString("xsd", "", Nothing, "")
                oXmlTW.WriteElementString("xsd", "", Nothing, "")
                oXmlTW.WriteElementString("xsd", "", Nothing, fila("").ToString().Replace("", "").Replace("", ""))
                oXmlTW.WriteElementString("xsd", "", Nothing, fila("").ToString().Replace("", ""))
                oXmlTW.WriteElementString("xsd", "", Nothing, fila("").ToString().Replace("", ""))
                ' The last two values are written only when both columns hold data. The And
                ' operator evaluates both checks either way.
                If Not IsDBNull(fila("")) And Not IsDBNull(fila("")) Then
                    oXmlTW.WriteElementString("xsd", "", Nothing, fila("").ToString().Replace("", "").Replace("", ""))
                    oXmlTW.WriteElementString("xsd", "", Nothing, fila("").ToString().Replace("", "").Replace("", ""))
                End If
                oXmlTW.WriteEndElement()
            Next
            oXmlTW.WriteEndElement()

            oXmlTW.WriteElementString("xsd", "", Nothing, _TotalImpuesto.ToString().Replace("", "").Replace("", ""))
            oXmlTW.WriteElementString("xsd", "", Nothing, _TotalVenta.ToString().Replace("", "").Replace("", ""))

            oXmlTW.WriteStartElement("xsd", "", Nothing)
            ' Chaining needs both a positive previous number and a non-empty previous series;
            ' otherwise a single placeholder element takes its place. The number is appended
            ' without padding, so series B and number 45 give B45.
            If _numFacturaAnterior > 0 AndAlso Not String.IsNullOrEmpty(_SerieAnterior) Then
                oXmlTW.WriteStartElement("xsd", "", Nothing)
                oXmlTW.WriteElementString("xsd", "NumDocComercial", Nothing, _emisor.Identificacion_Numero)
                oXmlTW.WriteElementString("xsd", "NumeroDocumento", Nothing, _SerieAnterior & _numFacturaAnterior.ToString())
                oXmlTW.WriteElementString("xsd", "FechaEmision", Nothing, _FechaAnterior)
                If Not String.IsNullOrEmpty(_signatureAnterior) Then oXmlTW.WriteElementString("xsd", "HuellaDigital", Nothing, _signatureAnterior)
                oXmlTW.WriteEndElement()
            Else
                oXmlTW.WriteElementString("xsd", "", Nothing, "")
            End If
            oXmlTW.WriteEndElement()

            ' Identifies the company and the software: name, tax identifier, program name, schema
            ' version, license and contingency flag, plus fixed platform and equipment codes of 1.
            oXmlTW.WriteStartElement("xsd", "", Nothing)
            oXmlTW.WriteElementString("xsd", "Tipo", Nothing, _nombreEmpresa)
            oXmlTW.WriteElementString("xsd", "Numero", Nothing, _cifEmpresa)
            oXmlTW.WriteElementString("xsd", "", Nothing, _NomProg)
            oXmlTW.WriteElementString("xsd", "", Nothing, "Z")
            oXmlTW.WriteElementString("xsd", "VersionEsquemas", Nothing, _versionProg)
            oXmlTW.WriteElementString("xsd", "TipoLicencia", Nothing, _Licencia)
            oXmlTW.WriteElementString("xsd", "Contingencia", Nothing, _Contingencia)
            oXmlTW.WriteElementString("xsd", "CodigoPlataforma", Nothing, "1")
            oXmlTW.WriteElementString("xsd", "CodEqFact", Nothing, "1")
            oXmlTW.WriteEndElement()

            ' Uses the clock at build time, so building the same invoice twice gives different
            ' values here, unlike the sale-based dates above.
            oXmlTW.WriteElementString("xsd", "", Nothing, DateTime.Now.ToString(""))
            oXmlTW.WriteElementString("xsd", "", Nothing, "Z")
            oXmlTW.WriteElementString("xsd", "HuellaDigital", Nothing, _huella)

            oXmlTW.WriteEndElement()
            oXmlTW.WriteEndElement()
            oXmlTW.WriteEndElement()
            oXmlTW.WriteEndElement()
            oXmlTW.WriteEndElement() ' FIN data

            ' WriteEndDocument closes any elements still open. Flush pushes the buffered output
            ' into the stream before the caller rewinds and loads it; without it the loaded XML
            ' could be cut short.
            oXmlTW.WriteEndDocument()
            oXmlTW.Flush()


        Catch ex As Exception
            ' Any failure comes back as a plain Exception that carries only the original message
            ' text, not the original exception type.
            Throw New Exception("" & ex.Message)
        End Try
    End Sub
End Class
