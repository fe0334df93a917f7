' Builds one XML document for a sale from values fixed at construction: the seller, an optional
' buyer, the line-item and breakdown DataSets, the rounded totals, the program details and the
' details of an earlier invoice. CreaXMLFacturaElectronica picks one of four private writer
' methods based on ConCliente and on whether NumFacturaAnterior is above zero. The chosen writer
' streams the elements into a fresh MemoryStream, and that stream is then parsed into the
' XmlDocument that is returned. The four writers share the same skeleton and differ in only two
' places: whether a buyer block is written, and whether a block about the earlier invoice is added
' before the program details. All element names, fixed values and format templates come from
' Cadenas.Obtener lookups.
Imports System.IO
Imports System.Xml
Imports System.Text
''' <summary>
''' Instances are used as build-once objects. Every field is set by the single constructor, and
''' CreaXMLFacturaElectronica only reads them, apart from replacing the stream. A second call
''' therefore writes the same document again into a new stream.
''' </summary>
Public Class TiqueteElectronicoPV
    Private xmlComprobante As XmlDocument
    ''' <summary>
    ''' Holds the buffer the XmlTextWriter writes into. It is replaced on each
    ''' CreaXMLFacturaElectronica call and is closed with the writer once the document has been
    ''' loaded from it.
    ''' </summary>
    Private objCorreoElectronico As MemoryStream
    Private NumeroConsecutivo As String = "", NumeroCLave As String = ""
    Private Emisor As EmisorPV
    Private Receptor As ReceptorPV
    Private CondicionVenta As String = "", PlazoCredito As String = "", MedioPago As String = ""
    Private dsDetalle As DataSet
    Private dsDesglose As DataSet
    Private Moneda As String = ""
    Private TipoCambio, TotalServGravados, TotalServExentos, TotalMercanciasGravadas, TotalMercanciasExentas, TotalGravado, _
        TotalExento, TotalVenta, TotalDescuentos, TotalVentaNeta, TotalImpuesto, TotalComprobante As Decimal
    Private SerieAnterior As String
    Private FechaAnterior As String
    Private signatureAnterior As String
    Private Licencia, NomProg, Serie As String
    Private ConCliente As Boolean
    ''' <summary>
    ''' Selects the document variant. Any value above zero adds the earlier-invoice block, where the
    ''' number is written with CStr; zero or a negative value gives the variant without that block.
    ''' </summary>
    Private NumFacturaAnterior As Long
    Private VersionProg As String
    Private FechaFactura As DateTime
    Private cedulaEmpresa As String
    Private RegimenIva As String
    ''' <summary>
    ''' The initializer value never survives construction, because the only constructor overwrites
    ''' this field with its regimenSimEq argument.
    ''' </summary>
    Private RegimenSimEq As String = Cadenas.Obtener(10496)
    ''' <summary>
    ''' Copies every argument into its field without any checks. A null Emisor, a null Receptor
    ''' (when conCliente is True) or a DataSet missing the expected tables only fails later, inside
    ''' the writer methods, as an exception rethrown from CreaXMLFacturaElectronica.
    ''' </summary>
    Sub New(ByVal numeroConsecutivo As String, ByVal numeroClave As String, ByVal emisor As EmisorPV, _
            ByVal receptor As ReceptorPV, ByVal condicionVenta As String, ByVal plazoCredito As String, _
            ByVal medioPago As String, ByVal dsDetalle As DataSet, ByVal dsDesglose As DataSet, _
            ByVal serie As String, ByVal TotalServGravados As Decimal, ByVal TotalServExentos As Decimal, _
            ByVal TotalMercanciasGravadas As Decimal, ByVal TotalMercanciasExentas As Decimal, _
            ByVal TotalGravado As Decimal, ByVal TotalExento As Decimal, ByVal TotalVenta As Decimal, _
            ByVal TotalDescuentos As Decimal, ByVal TotalVentaNeta As Decimal, ByVal TotalImpuesto As Decimal, _
            ByVal TotalComprobante As Decimal, ByVal Licencia As String, ByVal NomProg As String, _
            ByVal conCliente As Boolean, ByVal NumeroFacturaAnterior As Long, ByVal FechaAnterior As String, _
            ByVal serieAnterior As String, ByVal signatureAnterior As String, ByVal VersionProg As String, _
            ByVal fechaVenta As DateTime, ByVal cifEmpresa As String, ByVal regimenIva As String, _
            ByVal regimenSimEq As String)
        Me.NumeroConsecutivo = numeroConsecutivo
        Me.NumeroCLave = numeroClave
        Me.Emisor = emisor
        Me.Receptor = receptor
        Me.CondicionVenta = condicionVenta
        Me.PlazoCredito = plazoCredito
        Me.MedioPago = medioPago
        Me.dsDetalle = dsDetalle
        Me.dsDesglose = dsDesglose
        Me.Serie = serie
        ' FormatNumber returns a string with two decimals, and the implicit conversion turns it
        ' back into Decimal. Each total is therefore stored already rounded to two places. For
        ' example, 10.5 becomes "10.50" and then the Decimal 10.50.
        Me.TotalServGravados = FormatNumber(TotalServGravados, 2)
        Me.TotalServExentos = FormatNumber(TotalServExentos, 2)
        Me.TotalMercanciasGravadas = FormatNumber(TotalMercanciasGravadas, 2)
        Me.TotalMercanciasExentas = FormatNumber(TotalMercanciasExentas, 2)
        Me.TotalGravado = FormatNumber(TotalGravado, 2)
        Me.TotalExento = FormatNumber(TotalExento, 2)
        Me.TotalVenta = FormatNumber(TotalVenta, 2)
        Me.TotalDescuentos = FormatNumber(TotalDescuentos, 2)
        Me.TotalVentaNeta = FormatNumber(TotalVentaNeta, 2)
        Me.TotalImpuesto = FormatNumber(TotalImpuesto, 2)
        Me.TotalComprobante = FormatNumber(TotalComprobante, 2)
        ' NumeroFacturaAnterior is kept as a Long. Only its sign matters for choosing the variant,
        ' and the full value is written out only in the two chained variants.
        Me.NumFacturaAnterior = NumeroFacturaAnterior
        Me.SerieAnterior = serieAnterior
        Me.FechaAnterior = FechaAnterior
        Me.signatureAnterior = signatureAnterior
        Me.Licencia = Licencia
        Me.NomProg = NomProg
        Me.ConCliente = conCliente
        Me.VersionProg = VersionProg
        Me.FechaFactura = fechaVenta
        Me.cedulaEmpresa = cifEmpresa
        Me.RegimenIva = regimenIva
        Me.RegimenSimEq = regimenSimEq
    End Sub
    ''' <summary>
    ''' Returns a freshly parsed XmlDocument. The path is writer choice, then full write and flush,
    ''' then rewind, then parse. Any exception from a writer or from parsing reaches the caller
    ''' through the Catch block.
    ''' </summary>
    Function CreaXMLFacturaElectronica() As XmlDocument
        Try
            ' A new stream on every call keeps output from an earlier call from being mixed into
            ' this document.
            objCorreoElectronico = New MemoryStream()
            Dim writer As XmlTextWriter = New XmlTextWriter(objCorreoElectronico, Encoding.UTF8)
            Dim doc As XmlDocument = New XmlDocument()
            ' The four cases are: no client and earlier number > 0 goes to
            ' EscribeXMLInformadoPEntrega; no client and number <= 0 goes to EscribeXMLSinCliente;
            ' client and > 0 goes to EscribeXMLInformadoP; client and <= 0 goes to
            ' EscribeXMLConCliente. For example, ConCliente = True with NumFacturaAnterior = 0
            ' gives the plain client document.
            If Not ConCliente Then
                If NumFacturaAnterior > 0 Then
                    EscribeXMLInformadoPEntrega(writer)
                Else
                    EscribeXMLSinCliente(writer)
                End If
            Else
                If NumFacturaAnterior > 0 Then
                    EscribeXMLInformadoP(writer)
                Else
                    EscribeXMLConCliente(writer)
                End If
            End If
            ' After writing, the stream position sits at the end. Without this rewind, Load would
            ' start reading at the end and find no root element.
            objCorreoElectronico.Seek(0, SeekOrigin.Begin)
            doc.Load(objCorreoElectronico)
            ' The writer is closed only after Load has read the stream, because closing an
            ' XmlTextWriter also closes its underlying stream.
            writer.Close()
            Return doc
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Writes the document with no buyer block and no earlier-invoice block. Element nesting here
    ''' is balanced by hand, so any added or removed element needs a matching WriteEndElement.
    ''' </summary>
    Private Sub EscribeXMLSinCliente(ByVal xmlWriter As XmlTextWriter)
        Try
            xmlWriter.WriteStartDocument()
            ' Opens the root element, which stays open until WriteEndDocument. The attribute must
            ' be written immediately after WriteStartElement, before any child content is written.
            xmlWriter.WriteStartElement(Cadenas.Obtener(8161))
            xmlWriter.WriteAttributeString(Cadenas.Obtener(5168), Cadenas.Obtener(5247))
            xmlWriter.WriteStartElement(Cadenas.Obtener(5679))
            xmlWriter.WriteElementString(Cadenas.Obtener(8184), Cadenas.Obtener(8211))
            xmlWriter.WriteEndElement()
            ' The party block holds only the seller's identification number and name; the two
            ' client variants add a buyer element alongside it.
            xmlWriter.WriteStartElement(Cadenas.Obtener(8218))
            xmlWriter.WriteStartElement(Cadenas.Obtener(8233))
            xmlWriter.WriteElementString(Cadenas.Obtener(6784), Emisor.Identificacion_Numero)
            xmlWriter.WriteElementString(Cadenas.Obtener(6791), Emisor.Nombre)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            ' This element is left open past the header. It also encloses the detail section and
            ' the breakdown section, and it is closed only by the seventh WriteEndElement after
            ' the breakdown loop.
            xmlWriter.WriteStartElement(Cadenas.Obtener(8246))
            xmlWriter.WriteStartElement(Cadenas.Obtener(5804))
            xmlWriter.WriteElementString(Cadenas.Obtener(5835), Serie)
            xmlWriter.WriteElementString(Cadenas.Obtener(5860), NumeroConsecutivo)
            xmlWriter.WriteElementString(Cadenas.Obtener(8261), FechaFactura.ToString(Cadenas.Obtener(8306)))
            xmlWriter.WriteElementString(Cadenas.Obtener(8327), FechaFactura.ToString(Cadenas.Obtener(8370)))
            ' This extra header element with a fixed value is written only in the two variants
            ' without a client, this one and EscribeXMLInformadoPEntrega.
            xmlWriter.WriteElementString(Cadenas.Obtener(8387), Cadenas.Obtener(8426))
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement(Cadenas.Obtener(8429))
            xmlWriter.WriteElementString(Cadenas.Obtener(8483), Cadenas.Obtener(8520))
            xmlWriter.WriteStartElement(Cadenas.Obtener(8569))
            ' Writes one line element per row of the named detail table. An empty table still
            ' produces the enclosing list element, just with no children. A missing table or
            ' column raises an exception, and a DBNull cell is written as an empty string.
            For Each dr6 As System.Data.DataRow In dsDetalle.Tables(Cadenas.Obtener(8600)).Rows
                xmlWriter.WriteStartElement(Cadenas.Obtener(8615))
                xmlWriter.WriteElementString(Cadenas.Obtener(8648), dr6(Cadenas.Obtener(8685)).ToString())
                ' Two replacements in a fixed order. Every occurrence of the 2222 string is
                ' stripped first, and then each 8735 string is turned into the 2222 string.
                ' Reversing the order would strip the characters that were just inserted. The
                ' other numeric columns only get the second replacement.
                xmlWriter.WriteElementString(Cadenas.Obtener(8718), dr6(Cadenas.Obtener(3664)).ToString().Replace(Cadenas.Obtener(2222), "").Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222)))
                ' The quantity-like column uses the template from lookup 92418, while the amount
                ' columns and the totals use 92431. Each value is first converted to text and has
                ' its separator swapped before it is placed into the template.
                xmlWriter.WriteElementString(Cadenas.Obtener(8738), _
                String.Format(Cadenas.Obtener(92418), _
                dr6(Cadenas.Obtener(8769)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteElementString(Cadenas.Obtener(8800), _
               String.Format(Cadenas.Obtener(92431), _
               dr6(Cadenas.Obtener(8819)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteElementString(Cadenas.Obtener(8850), _
               String.Format(Cadenas.Obtener(92431), _
               dr6(Cadenas.Obtener(8875)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteEndElement()
            Next
            xmlWriter.WriteEndElement()
            ' The sale total is written after the line list closes, so it appears as a sibling of
            ' the list inside the detail section, followed by the tax-regime element nested two
            ' levels deep.
            xmlWriter.WriteElementString(Cadenas.Obtener(8898), _
               String.Format(Cadenas.Obtener(92431), TotalVenta.ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
            xmlWriter.WriteStartElement(Cadenas.Obtener(8937))
            xmlWriter.WriteStartElement(Cadenas.Obtener(8950))
            xmlWriter.WriteElementString(Cadenas.Obtener(8965), RegimenIva)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            ' Opens six nested elements for the breakdown: five wrappers with a fixed-value
            ' element inside the fifth, then the list element that the loop fills.
            xmlWriter.WriteStartElement(Cadenas.Obtener(9031))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9056))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9087))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9100))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9117))
            xmlWriter.WriteElementString(Cadenas.Obtener(9148), Cadenas.Obtener(9173))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9178))
            ' Each breakdown row becomes one element with three formatted amounts. The same
            ' RegimenSimEq value is repeated in every row rather than read from the DataSet.
            For Each drDesglose As System.Data.DataRow In dsDesglose.Tables(Cadenas.Obtener(9201)).Rows
                xmlWriter.WriteStartElement(Cadenas.Obtener(9218))
                xmlWriter.WriteElementString(Cadenas.Obtener(9239), _
               String.Format(Cadenas.Obtener(92431), _
               drDesglose(Cadenas.Obtener(9266)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteElementString(Cadenas.Obtener(9295), _
               String.Format(Cadenas.Obtener(92431), _
               drDesglose(Cadenas.Obtener(9324)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteElementString(Cadenas.Obtener(9351), _
               String.Format(Cadenas.Obtener(92431), _
               drDesglose(Cadenas.Obtener(9378)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteElementString(Cadenas.Obtener(9555), RegimenSimEq)
                xmlWriter.WriteEndElement()
            Next
            ' Seven closes are needed here: six for the breakdown elements opened above, and a
            ' seventh for the section element opened after the party block. Miscounting would nest
            ' the trailer inside that section or close the root early.
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            ' The trailer holds the licence, the company identification, the program name and the
            ' version, and it sits directly under the root. All four variants write this same
            ' block.
            xmlWriter.WriteStartElement(Cadenas.Obtener(9660))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9681))
            xmlWriter.WriteElementString(Cadenas.Obtener(9698), Licencia)
            xmlWriter.WriteStartElement(Cadenas.Obtener(9723))
            xmlWriter.WriteElementString(Cadenas.Obtener(6784), cedulaEmpresa)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteElementString(Cadenas.Obtener(9766), NomProg)
            xmlWriter.WriteElementString(Cadenas.Obtener(6732), VersionProg)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            ' WriteEndDocument closes the root element. Flush then pushes the buffered text into
            ' the MemoryStream, and that must happen before CreaXMLFacturaElectronica rewinds and
            ' parses the stream.
            xmlWriter.WriteEndDocument()
            xmlWriter.Flush()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Same layout as EscribeXMLSinCliente, except that it adds the buyer block and leaves out the
    ''' fixed header element written only in the no-client variants.
    ''' </summary>
    Private Sub EscribeXMLConCliente(ByVal xmlWriter As XmlTextWriter)
        Try
            xmlWriter.WriteStartDocument()
            xmlWriter.WriteStartElement(Cadenas.Obtener(8161))
            xmlWriter.WriteAttributeString(Cadenas.Obtener(5168), Cadenas.Obtener(5247))
            xmlWriter.WriteStartElement(Cadenas.Obtener(5679))
            xmlWriter.WriteElementString(Cadenas.Obtener(8184), Cadenas.Obtener(8211))
            xmlWriter.WriteEndElement()
            xmlWriter.WriteStartElement(Cadenas.Obtener(8218))
            xmlWriter.WriteStartElement(Cadenas.Obtener(8233))
            xmlWriter.WriteElementString(Cadenas.Obtener(6784), Emisor.Identificacion_Numero)
            xmlWriter.WriteElementString(Cadenas.Obtener(6791), Emisor.Nombre)
            xmlWriter.WriteEndElement()
            ' Reads four buyer properties, so Receptor must not be Nothing on this path. A null
            ' buyer raises an exception that propagates out of CreaXMLFacturaElectronica.
            xmlWriter.WriteStartElement(Cadenas.Obtener(10046))
            xmlWriter.WriteStartElement(Cadenas.Obtener(10073))
            xmlWriter.WriteElementString(Cadenas.Obtener(6784), Receptor.Identificacion_Numero)
            xmlWriter.WriteElementString(Cadenas.Obtener(6791), Receptor.Nombre)
            xmlWriter.WriteElementString(Cadenas.Obtener(10102), Receptor.CP)
            xmlWriter.WriteElementString(Cadenas.Obtener(10127), Receptor.Direccion)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            ' The header carries the series, the consecutive number and two renderings of the sale
            ' date, each made with its own format string.
            xmlWriter.WriteStartElement(Cadenas.Obtener(8246))
            xmlWriter.WriteStartElement(Cadenas.Obtener(5804))
            xmlWriter.WriteElementString(Cadenas.Obtener(5835), Serie)
            xmlWriter.WriteElementString(Cadenas.Obtener(5860), NumeroConsecutivo)
            xmlWriter.WriteElementString(Cadenas.Obtener(8261), FechaFactura.ToString(Cadenas.Obtener(8306)))
            xmlWriter.WriteElementString(Cadenas.Obtener(8327), FechaFactura.ToString(Cadenas.Obtener(8370)))
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement(Cadenas.Obtener(8429))
            xmlWriter.WriteElementString(Cadenas.Obtener(8483), Cadenas.Obtener(8520))
            xmlWriter.WriteStartElement(Cadenas.Obtener(8569))
            ' The detail rows use the same column names, replacement order and templates as the
            ' other three writers. A change to one row layout has to be repeated in all four.
            For Each dr6 As System.Data.DataRow In dsDetalle.Tables(Cadenas.Obtener(8600)).Rows
                xmlWriter.WriteStartElement(Cadenas.Obtener(8615))
                xmlWriter.WriteElementString(Cadenas.Obtener(8648), dr6(Cadenas.Obtener(8685)).ToString())
                xmlWriter.WriteElementString(Cadenas.Obtener(8718), dr6(Cadenas.Obtener(3664)).ToString().Replace(Cadenas.Obtener(2222), "").Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222)))
                xmlWriter.WriteElementString(Cadenas.Obtener(8738), _
                String.Format(Cadenas.Obtener(92418), _
                dr6(Cadenas.Obtener(8769)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteElementString(Cadenas.Obtener(8800), _
               String.Format(Cadenas.Obtener(92431), _
               dr6(Cadenas.Obtener(8819)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteElementString(Cadenas.Obtener(8850), _
               String.Format(Cadenas.Obtener(92431), _
               dr6(Cadenas.Obtener(8875)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteEndElement()
            Next
            xmlWriter.WriteEndElement()
            xmlWriter.WriteElementString(Cadenas.Obtener(8898), _
               String.Format(Cadenas.Obtener(92431), TotalVenta.ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
            xmlWriter.WriteStartElement(Cadenas.Obtener(8937))
            xmlWriter.WriteStartElement(Cadenas.Obtener(8950))
            xmlWriter.WriteElementString(Cadenas.Obtener(8965), RegimenIva)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            ' The breakdown opens the same six nested elements as in EscribeXMLSinCliente, and the
            ' seven closes after the loop also shut the section element opened at the header.
            xmlWriter.WriteStartElement(Cadenas.Obtener(9031))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9056))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9087))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9100))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9117))
            xmlWriter.WriteElementString(Cadenas.Obtener(9148), Cadenas.Obtener(9173))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9178))
            For Each drDesglose As System.Data.DataRow In dsDesglose.Tables(Cadenas.Obtener(9201)).Rows
                xmlWriter.WriteStartElement(Cadenas.Obtener(9218))
                xmlWriter.WriteElementString(Cadenas.Obtener(9239), _
               String.Format(Cadenas.Obtener(92431), _
               drDesglose(Cadenas.Obtener(9266)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteElementString(Cadenas.Obtener(9295), _
               String.Format(Cadenas.Obtener(92431), _
               drDesglose(Cadenas.Obtener(9324)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteElementString(Cadenas.Obtener(9351), _
               String.Format(Cadenas.Obtener(92431), _
               drDesglose(Cadenas.Obtener(9378)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteElementString(Cadenas.Obtener(9555), RegimenSimEq)
                xmlWriter.WriteEndElement()
            Next
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            ' This trailer matches EscribeXMLSinCliente's, because this variant has no earlier
            ' invoice to reference.
            xmlWriter.WriteStartElement(Cadenas.Obtener(9660))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9681))
            xmlWriter.WriteElementString(Cadenas.Obtener(9698), Licencia)
            xmlWriter.WriteStartElement(Cadenas.Obtener(9723))
            xmlWriter.WriteElementString(Cadenas.Obtener(6784), cedulaEmpresa)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteElementString(Cadenas.Obtener(9766), NomProg)
            xmlWriter.WriteElementString(Cadenas.Obtener(6732), VersionProg)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndDocument()
            xmlWriter.Flush()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' The client variant for when an earlier invoice number is above zero. It is identical to
    ''' EscribeXMLConCliente up to the trailer, where it adds the earlier-invoice block.
    ''' </summary>
    Private Sub EscribeXMLInformadoP(ByVal xmlWriter As XmlTextWriter)
        Try
            xmlWriter.WriteStartDocument()
            xmlWriter.WriteStartElement(Cadenas.Obtener(8161))
            xmlWriter.WriteAttributeString(Cadenas.Obtener(5168), Cadenas.Obtener(5247))
            xmlWriter.WriteStartElement(Cadenas.Obtener(5679))
            xmlWriter.WriteElementString(Cadenas.Obtener(8184), Cadenas.Obtener(8211))
            xmlWriter.WriteEndElement()
            xmlWriter.WriteStartElement(Cadenas.Obtener(8218))
            xmlWriter.WriteStartElement(Cadenas.Obtener(8233))
            xmlWriter.WriteElementString(Cadenas.Obtener(6784), Emisor.Identificacion_Numero)
            xmlWriter.WriteElementString(Cadenas.Obtener(6791), Emisor.Nombre)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteStartElement(Cadenas.Obtener(10046))
            xmlWriter.WriteStartElement(Cadenas.Obtener(10073))
            xmlWriter.WriteElementString(Cadenas.Obtener(6784), Receptor.Identificacion_Numero)
            xmlWriter.WriteElementString(Cadenas.Obtener(6791), Receptor.Nombre)
            xmlWriter.WriteElementString(Cadenas.Obtener(10102), Receptor.CP)
            xmlWriter.WriteElementString(Cadenas.Obtener(10127), Receptor.Direccion)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement(Cadenas.Obtener(8246))
            xmlWriter.WriteStartElement(Cadenas.Obtener(5804))
            xmlWriter.WriteElementString(Cadenas.Obtener(5835), Serie)
            xmlWriter.WriteElementString(Cadenas.Obtener(5860), NumeroConsecutivo)
            xmlWriter.WriteElementString(Cadenas.Obtener(8261), FechaFactura.ToString(Cadenas.Obtener(8306)))
            xmlWriter.WriteElementString(Cadenas.Obtener(8327), FechaFactura.ToString(Cadenas.Obtener(8370)))
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement(Cadenas.Obtener(8429))
            xmlWriter.WriteElementString(Cadenas.Obtener(8483), Cadenas.Obtener(8520))
            xmlWriter.WriteStartElement(Cadenas.Obtener(8569))
            For Each dr6 As System.Data.DataRow In dsDetalle.Tables(Cadenas.Obtener(8600)).Rows
                xmlWriter.WriteStartElement(Cadenas.Obtener(8615))
                xmlWriter.WriteElementString(Cadenas.Obtener(8648), dr6(Cadenas.Obtener(8685)).ToString())
                xmlWriter.WriteElementString(Cadenas.Obtener(8718), dr6(Cadenas.Obtener(3664)).ToString().Replace(Cadenas.Obtener(2222), "").Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222)))
                xmlWriter.WriteElementString(Cadenas.Obtener(8738), _
                String.Format(Cadenas.Obtener(92418), _
                dr6(Cadenas.Obtener(8769)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteElementString(Cadenas.Obtener(8800), _
               String.Format(Cadenas.Obtener(92431), _
               dr6(Cadenas.Obtener(8819)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteElementString(Cadenas.Obtener(8850), _
               String.Format(Cadenas.Obtener(92431), _
               dr6(Cadenas.Obtener(8875)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteEndElement()
            Next
            xmlWriter.WriteEndElement()
            xmlWriter.WriteElementString(Cadenas.Obtener(8898), _
               String.Format(Cadenas.Obtener(92431), TotalVenta.ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
            xmlWriter.WriteStartElement(Cadenas.Obtener(8937))
            xmlWriter.WriteStartElement(Cadenas.Obtener(8950))
            xmlWriter.WriteElementString(Cadenas.Obtener(8965), RegimenIva)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement(Cadenas.Obtener(9031))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9056))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9087))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9100))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9117))
            xmlWriter.WriteElementString(Cadenas.Obtener(9148), Cadenas.Obtener(9173))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9178))
            For Each drDesglose As System.Data.DataRow In dsDesglose.Tables(Cadenas.Obtener(9201)).Rows
                xmlWriter.WriteStartElement(Cadenas.Obtener(9218))
                xmlWriter.WriteElementString(Cadenas.Obtener(9239), _
               String.Format(Cadenas.Obtener(92431), _
               drDesglose(Cadenas.Obtener(9266)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteElementString(Cadenas.Obtener(9295), _
               String.Format(Cadenas.Obtener(92431), _
               drDesglose(Cadenas.Obtener(9324)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteElementString(Cadenas.Obtener(9351), _
               String.Format(Cadenas.Obtener(92431), _
               drDesglose(Cadenas.Obtener(9378)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteElementString(Cadenas.Obtener(9555), RegimenSimEq)
                xmlWriter.WriteEndElement()
            Next
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement(Cadenas.Obtener(9660))
            ' Comes before the licence block within the trailer and records the earlier invoice's
            ' series, number, date and signature exactly as they were passed to the constructor,
            ' without reformatting.
            xmlWriter.WriteStartElement(Cadenas.Obtener(9779))
            xmlWriter.WriteElementString(Cadenas.Obtener(9838), SerieAnterior)
            ' CStr renders the Long in plain digits, for example 1234 becomes "1234".
            xmlWriter.WriteElementString(Cadenas.Obtener(9879), CStr(NumFacturaAnterior))
            xmlWriter.WriteElementString(Cadenas.Obtener(9916), FechaAnterior)
            xmlWriter.WriteElementString(Cadenas.Obtener(9977), signatureAnterior)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteStartElement(Cadenas.Obtener(9681))
            xmlWriter.WriteElementString(Cadenas.Obtener(9698), Licencia)
            xmlWriter.WriteStartElement(Cadenas.Obtener(9723))
            xmlWriter.WriteElementString(Cadenas.Obtener(6784), cedulaEmpresa)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteElementString(Cadenas.Obtener(9766), NomProg)
            xmlWriter.WriteElementString(Cadenas.Obtener(6732), VersionProg)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndDocument()
            xmlWriter.Flush()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' The no-client variant for when an earlier invoice number is above zero. It combines the
    ''' party and header layout of EscribeXMLSinCliente with the earlier-invoice block of
    ''' EscribeXMLInformadoP.
    ''' </summary>
    Private Sub EscribeXMLInformadoPEntrega(ByVal xmlWriter As XmlTextWriter)
        Try
            xmlWriter.WriteStartDocument()
            xmlWriter.WriteStartElement(Cadenas.Obtener(8161))
            xmlWriter.WriteAttributeString(Cadenas.Obtener(5168), Cadenas.Obtener(5247))
            xmlWriter.WriteStartElement(Cadenas.Obtener(5679))
            xmlWriter.WriteElementString(Cadenas.Obtener(8184), Cadenas.Obtener(8211))
            xmlWriter.WriteEndElement()
            xmlWriter.WriteStartElement(Cadenas.Obtener(8218))
            xmlWriter.WriteStartElement(Cadenas.Obtener(8233))
            xmlWriter.WriteElementString(Cadenas.Obtener(6784), Emisor.Identificacion_Numero)
            xmlWriter.WriteElementString(Cadenas.Obtener(6791), Emisor.Nombre)
            xmlWriter.WriteEndElement()
            ' Closes the party block right after the seller, because this variant has no buyer
            ' element and does not read Receptor.
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement(Cadenas.Obtener(8246))
            xmlWriter.WriteStartElement(Cadenas.Obtener(5804))
            xmlWriter.WriteElementString(Cadenas.Obtener(5835), Serie)
            xmlWriter.WriteElementString(Cadenas.Obtener(5860), NumeroConsecutivo)
            xmlWriter.WriteElementString(Cadenas.Obtener(8261), FechaFactura.ToString(Cadenas.Obtener(8306)))
            xmlWriter.WriteElementString(Cadenas.Obtener(8327), FechaFactura.ToString(Cadenas.Obtener(8370)))
            ' As in EscribeXMLSinCliente, the fixed header element marks a document without a
            ' client.
            xmlWriter.WriteElementString(Cadenas.Obtener(8387), Cadenas.Obtener(8426))
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement(Cadenas.Obtener(8429))
            xmlWriter.WriteElementString(Cadenas.Obtener(8483), Cadenas.Obtener(8520))
            xmlWriter.WriteStartElement(Cadenas.Obtener(8569))
            For Each dr6 As System.Data.DataRow In dsDetalle.Tables(Cadenas.Obtener(8600)).Rows
                xmlWriter.WriteStartElement(Cadenas.Obtener(8615))
                xmlWriter.WriteElementString(Cadenas.Obtener(8648), dr6(Cadenas.Obtener(8685)).ToString())
                xmlWriter.WriteElementString(Cadenas.Obtener(8718), dr6(Cadenas.Obtener(3664)).ToString().Replace(Cadenas.Obtener(2222), "").Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222)))
                xmlWriter.WriteElementString(Cadenas.Obtener(8738), _
                String.Format(Cadenas.Obtener(92418), _
                dr6(Cadenas.Obtener(8769)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteElementString(Cadenas.Obtener(8800), _
               String.Format(Cadenas.Obtener(92431), _
               dr6(Cadenas.Obtener(8819)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteElementString(Cadenas.Obtener(8850), _
               String.Format(Cadenas.Obtener(92431), _
               dr6(Cadenas.Obtener(8875)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteEndElement()
            Next
            xmlWriter.WriteEndElement()
            xmlWriter.WriteElementString(Cadenas.Obtener(8898), _
               String.Format(Cadenas.Obtener(92431), TotalVenta.ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
            xmlWriter.WriteStartElement(Cadenas.Obtener(8937))
            xmlWriter.WriteStartElement(Cadenas.Obtener(8950))
            xmlWriter.WriteElementString(Cadenas.Obtener(8965), RegimenIva)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement(Cadenas.Obtener(9031))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9056))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9087))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9100))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9117))
            xmlWriter.WriteElementString(Cadenas.Obtener(9148), Cadenas.Obtener(9173))
            xmlWriter.WriteStartElement(Cadenas.Obtener(9178))
            For Each drDesglose As System.Data.DataRow In dsDesglose.Tables(Cadenas.Obtener(9201)).Rows
                xmlWriter.WriteStartElement(Cadenas.Obtener(9218))
                xmlWriter.WriteElementString(Cadenas.Obtener(9239), _
               String.Format(Cadenas.Obtener(92431), _
               drDesglose(Cadenas.Obtener(9266)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteElementString(Cadenas.Obtener(9295), _
               String.Format(Cadenas.Obtener(92431), _
               drDesglose(Cadenas.Obtener(9324)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteElementString(Cadenas.Obtener(9351), _
               String.Format(Cadenas.Obtener(92431), _
               drDesglose(Cadenas.Obtener(9378)).ToString().Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222))))
                xmlWriter.WriteElementString(Cadenas.Obtener(9555), RegimenSimEq)
                xmlWriter.WriteEndElement()
            Next
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement(Cadenas.Obtener(9660))
            ' Same earlier-invoice block as in EscribeXMLInformadoP, placed ahead of the licence
            ' block that all four variants end with.
            xmlWriter.WriteStartElement(Cadenas.Obtener(9779))
            xmlWriter.WriteElementString(Cadenas.Obtener(9838), SerieAnterior)
            xmlWriter.WriteElementString(Cadenas.Obtener(9879), CStr(NumFacturaAnterior))
            xmlWriter.WriteElementString(Cadenas.Obtener(9916), FechaAnterior)
            xmlWriter.WriteElementString(Cadenas.Obtener(9977), signatureAnterior)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteStartElement(Cadenas.Obtener(9681))
            xmlWriter.WriteElementString(Cadenas.Obtener(9698), Licencia)
            xmlWriter.WriteStartElement(Cadenas.Obtener(9723))
            xmlWriter.WriteElementString(Cadenas.Obtener(6784), cedulaEmpresa)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteElementString(Cadenas.Obtener(9766), NomProg)
            xmlWriter.WriteElementString(Cadenas.Obtener(6732), VersionProg)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndDocument()
            xmlWriter.Flush()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
