' Builds an XML document that resends the annulment of an already issued document, identified by
' issuer, series and consecutive number, and adds licence, program and signature data. The
' constructor only stores its arguments. CreaXMLFacturaElectronica has crearXML write the whole
' tree through an XmlTextWriter into an in-memory UTF-8 stream, then rewinds that stream and
' parses it back into an XmlDocument. Apart from constant text, the output holds only constructor
' values and the current date.
Imports System.Xml

Public Class FacturaReenvioAnulacion
    ''Generador del archivo XML
    Dim _xmlFactura As Xml.XmlDocument
    ''' <summary>
    ''' Kept as a field so crearXML writes into the same buffer that is later read back; each call
    ''' to CreaXMLFacturaElectronica replaces it with a new, empty stream.
    ''' </summary>
    Dim _xmlstream As System.IO.MemoryStream
    Dim _numeroConsecutivo As String = ""
    Dim _numeroClave As String = ""
    Dim _Emisor As EmisorPV
    Dim _Receptor As ReceptorPV
    Dim _CondicionVenta As String = ""
    Dim _PlazoCredito As String = ""
    Dim _MedioPago As String = ""
    Dim _dtEncabezado As DataSet
    Dim _dtDetalle As DataSet
    Dim _Observacion As String = ""
    Dim _SubTotalDescuentos As Decimal
    Dim _DescuentoCantidad As Decimal
    Dim _GravadoTotal As Decimal
    Dim _ExentoTotal As Decimal
    Dim _ServGravados As Decimal
    Dim _MercGravadas As Decimal
    Dim _Descuentos As Decimal
    Dim _SubTotal As Decimal
    Dim _impuestos As Decimal
    Dim _ivDevuelto As Decimal
    Dim _Total As Decimal
    Dim _TotalCambio As Decimal
    Dim _NombEmpresa As String
    Dim _NumeroCajero As String
    Dim _NumeroCaja As String

    Private _NomLicencia As String
    Private _NombProg As String
    Dim _Serie As String
    Private _TieneCliente As Boolean
    Dim _Branch_Key As Long

    Private _Version As String

    Private _CIFEmpresa As String

    Private _Firma As String

    ''' <summary>
    ''' Values are stored without checks, so a missing emisor only fails once crearXML reads its
    ''' properties.
    ''' </summary>
    Public Sub New(ByVal numeroConsecutivo As String, ByVal numeroClave As String, ByVal emisor As EmisorPV, ByVal serie As String, Licencia As String, NomProg As String, conCliete As Boolean, VersionProg As String, cifEmpresa As String, firma As String)
        _numeroConsecutivo = numeroConsecutivo
        _numeroClave = numeroClave
        _Emisor = emisor
        _Serie = serie
        _NomLicencia = Licencia
        _NombProg = NomProg
        _TieneCliente = conCliete
        _Version = VersionProg
        _CIFEmpresa = cifEmpresa
        _Firma = firma

    End Sub

    Public Function CreaXMLFacturaElectronica() As Xml.XmlDocument

        Try

            _xmlstream = New System.IO.MemoryStream
            Dim oxml As New System.Xml.XmlTextWriter(_xmlstream, System.Text.Encoding.UTF8)
            Dim xmlFactura As New XmlDocument

            '**Llamar el proceso que arma todo el xml**
            crearXML(oxml)

            'agregado ara cargar el stream
            _xmlstream.Seek(0, IO.SeekOrigin.Begin)
            ' crearXML has already flushed and the stream was just rewound to its start. Without
            ' the rewind, Load would begin at the end of the written data and find no root
            ' element.
            xmlFactura.Load(_xmlstream)
            ' Closing the writer after Load is harmless because the XmlDocument keeps its own
            ' parsed copy.
            oxml.Close()
            Return xmlFactura

        Catch ex As Exception
            Throw ex
        End Try


    End Function
    Private Sub crearXML(ByVal oxml As System.Xml.XmlTextWriter)
        Try

            oxml.WriteStartDocument()
            oxml.WriteStartElement("FacturaReenvioAnulacion")
            ' Written as an xmlns attribute, this becomes the default namespace once parsed, so
            ' every unprefixed child belongs to it and XPath queries on the result need a
            ' namespace manager.
            oxml.WriteAttributeString("xmlns", "https://tribunet.hacienda.go.cr/docs/esquemas/2016/v4.2/facturaElectronica")
            '**************Encabezado del Xml******************'
            oxml.WriteStartElement("Encabezado")

            oxml.WriteElementString("TipoDocumento", "ReenvioAnulacion")

            oxml.WriteEndElement()

            '************Informacion del Emisor****************************
            oxml.WriteStartElement("CabeceraReenvio")
            oxml.WriteStartElement("Emisor")

            oxml.WriteElementString("Identificacion_Numero", _Emisor.Identificacion_Numero)
            oxml.WriteElementString("Nombre", _Emisor.Nombre)

            oxml.WriteEndElement()

            '************Referencia del documento****************************
            oxml.WriteStartElement("ReferenciaDoc")

            oxml.WriteElementString("Serie", _Serie)
            oxml.WriteElementString("Numero", _numeroConsecutivo)
            ' Uses the local clock, so day 5 of month 3 is written as 05/03 followed by the
            ' four-digit year.
            oxml.WriteElementString("FechaEmision", DateTime.Now.ToString("dd/MM/yyyy"))

            oxml.WriteEndElement()

            oxml.WriteEndElement()

            '************Detalle de la anulacion**********************************
            oxml.WriteStartElement("DetalleAnula")
            oxml.WriteStartElement("Licencia")

            oxml.WriteElementString("NombreLicencia", _NomLicencia)

            oxml.WriteStartElement("Receptor")
            ' This value comes from cifEmpresa, not from any receptor object.
            oxml.WriteElementString("Identificacion_Numero", _CIFEmpresa)

            oxml.WriteEndElement()

            oxml.WriteElementString("NombrePrograma", _NombProg)
            oxml.WriteElementString("Version", _Version)

            oxml.WriteEndElement()

            ' Licencia and DetalleAnula are both closed here, so Firma becomes a direct child of
            ' the root.
            oxml.WriteEndElement()

            oxml.WriteElementString("Firma", _Firma)

            ' Closes the root that is still open. Flush then pushes the buffered bytes into the
            ' memory stream before the caller rewinds it.
            oxml.WriteEndDocument()
            oxml.Flush()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

End Class
