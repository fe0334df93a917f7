''' <summary>
''' Builds an invoice-cancellation XML document with an EliminarFactura root from values fixed at
''' construction. The constructor stores the invoice, emitter and program data, and
''' CreaXMLFacturaElectronica writes the document into an in-memory stream through encabezado and
''' then parses it back into an XmlDocument. The document carries the emitter's identification and
''' name, the series, the invoice number, the current time and the license and program details.
''' </summary>
Public Class FacturaAnulacionPV
    Dim xmlDocumento As Xml.XmlDocument
    Dim memoryStream As System.IO.MemoryStream
    Dim _numeroConsecutivo As String = ""
    Dim _numeroClave As String = ""
    Dim _emisor As EmisorPV
    Dim _receptor As ReceptorPV
    Dim _login As String = ""
    Dim _passwordHacienda As String = ""
    Dim _RutaCertificado As String = ""
    Dim _dsProductos As DataSet
    Dim _dsReferencias As DataSet
    Dim _terminoPago As String = ""
    Dim _TotalServGravados As Decimal
    Dim _TotalServExentos As Decimal
    Dim _TotalMercanciasGravadas As Decimal
    Dim _TotalMercanciasExentas As Decimal
    Dim _TotalGravado As Decimal
    Dim _TotalExento As Decimal
    Dim _TotalNoSujeto As Decimal
    Dim _TotalVenta As Decimal
    Dim _TotalDescuentos As Decimal
    Dim _TotalVentaNeta As Decimal
    Dim _TotalImpuesto As Decimal
    Dim _TotalComprobante As Decimal
    Dim _TipoCambio As String
    Dim _Moneda As String
    Dim _IdCaja As String
    Dim _Licencia As String
    Dim _NombreProg As String
    Dim _serie As String
    Dim _ConCliente As Boolean
    Dim _idSoftware As Long
    Dim _VersionProg As String
    Dim _cifEmpresa As String

    ''' <summary>
    ''' Only stores the values and checks none of them, so a Nothing emisor fails later, when
    ''' encabezado reads its properties.
    ''' </summary>
    Public Sub New(numeroConsecutivo As String, numeroClave As String, emisor As EmisorPV, serie As String, Licencia As String, NomProg As String, conCliete As Boolean, VersionProg As String, cifEmpresa As String)
        _numeroConsecutivo = numeroConsecutivo
        _numeroClave = numeroClave
        _emisor = emisor
        _serie = serie
        _Licencia = Licencia
        _NombreProg = NomProg
        _ConCliente = conCliete
        _VersionProg = VersionProg
        _cifEmpresa = cifEmpresa
    End Sub
    ''' <summary>
    ''' Each call replaces the memoryStream field with a new stream and stamps a fresh emission
    ''' time, so two calls give documents that differ in FechaHora_Emision.
    ''' </summary>
    Public Function CreaXMLFacturaElectronica() As Xml.XmlDocument
        Try
            memoryStream = New System.IO.MemoryStream
            Dim writer As Xml.XmlTextWriter = New Xml.XmlTextWriter(memoryStream, System.Text.Encoding.UTF8)
            Dim documento As Xml.XmlDocument = New Xml.XmlDocument

            encabezado(writer)

            ' The writer leaves the stream position at the end, so without this rewind Load would
            ' find no root element and throw.
            memoryStream.Seek(0, System.IO.SeekOrigin.Begin)
            documento.Load(memoryStream)
            ' Load has already parsed the content by this point, so closing the writer and its
            ' stream does not affect the returned document.
            writer.Close()
            Return documento
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Writes the whole document, not only a header, and each WriteEndElement closes the most
    ''' recently opened element, so the order of start and end calls sets the nesting and must stay
    ''' paired.
    ''' </summary>
    Private Sub encabezado(ByVal oWriter As Xml.XmlTextWriter)
        Try
            oWriter.WriteStartDocument()
            oWriter.WriteStartElement("EliminarFactura")
            ' As a default-namespace declaration, this puts every unprefixed child element in the
            ' parsed document into that namespace.
            oWriter.WriteAttributeString("xmlns", "http://www.facturas.example/FacturaProveedores")
            oWriter.WriteStartElement("Encabezado")
            oWriter.WriteElementString("Version", "")
            oWriter.WriteEndElement()
            oWriter.WriteStartElement("datos_Factura")
            oWriter.WriteStartElement("Emisor")
            oWriter.WriteElementString("cif", _emisor.Identificacion_Numero)
            oWriter.WriteElementString("Razon_Social", _emisor.Nombre)
            oWriter.WriteEndElement()
            oWriter.WriteStartElement("cabecera")
            oWriter.WriteElementString("serie", _serie)
            oWriter.WriteElementString("numero_factura", _numeroConsecutivo)
            ' Local time with milliseconds and no offset; 9:05:07.3 pm gives the time part
            ' T21:05:07.300.
            oWriter.WriteElementString("FechaHora_Emision", Date.Now.ToString("yyyy-MM-ddTHH:mm:ss.fff"))
            oWriter.WriteEndElement()
            oWriter.WriteEndElement()
            oWriter.WriteStartElement("datos_Dispositivo")
            oWriter.WriteStartElement("Programa")
            oWriter.WriteElementString("Licencia", _Licencia)
            ' This cif comes from the constructor's cifEmpresa, not from the emitter
            ' identification written under Emisor.
            oWriter.WriteStartElement("Empresa")
            oWriter.WriteElementString("cif", _cifEmpresa)
            oWriter.WriteEndElement()
            oWriter.WriteElementString("Nombre_Programa", _NombreProg)
            oWriter.WriteElementString("version_programa", _VersionProg)
            oWriter.WriteEndElement()
            oWriter.WriteEndElement()
            oWriter.WriteEndDocument()
            ' Pushes buffered output into memoryStream before the caller rewinds it, so Load does
            ' not see a truncated document.
            oWriter.Flush()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


End Class
