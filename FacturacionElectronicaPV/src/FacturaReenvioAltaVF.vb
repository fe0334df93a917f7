' Builds the XML record of a sales invoice with registration type A and invoice type R1, filled
' only from values handed to the constructor. The constructor copies the issuer, receiver,
' breakdown dataset, rounded totals and previous-invoice data into fields, and picks a time zone
' code from the machine's offset. CreaXMLFacturaElectronica then has CreaXml write the whole tree
' into an in-memory UTF-8 stream, rewinds it and parses it into the XmlDocument it returns. Apart
' from the generation timestamp, every value in the output comes from the fields.
Imports System.IO
Imports System.Xml
Imports System.Text

Public Class FacturaReenvioAltaVF
#Region "Declaraciones"
    Private mXmlDocument As XmlDocument
    Private mStream As IO.MemoryStream
    Private mNumFactura As String
    ''' <summary>
    ''' Fingerprint of this invoice, written at the end of the record as huellaOriginal; starts
    ''' empty until the constructor sets it.
    ''' </summary>
    Private mHuella As String = ""
    Private mEmisor As EmisorPV
    Private mReceptor As ReceptorPV
    Private mEmpresa As String
    Private mIdEmpresa As String
    Private mNumReg As String
    Private mdsDetalle As DataSet
    Private mdsDesglose As DataSet
    Private mdoc As String
    Private mTotalBase As Decimal
    ''' <summary>
    ''' Invoice totals, each rounded to two decimals by the constructor; mTotalImpuesto and
    ''' mTotalVenta are the ones CreaXml writes out.
    ''' </summary>
    Private mTotalServGravados As Decimal
    Private mTotalServExentos As Decimal
    Private mTotalMercanciasGravadas As Decimal
    Private mTotalMercanciasExentas As Decimal
    Private mTotalGravado As Decimal
    Private mTotalExento As Decimal
    Private mTotalVenta As Decimal
    Private mTotalDescuentos As Decimal
    Private mTotalVentaNeta As Decimal
    Private mTotalImpuesto As Decimal
    Private mTotalComprobante As Decimal
    ''' <summary>
    ''' Series, date and fingerprint of the previous invoice; together with mNumeroFacturaAnterior
    ''' they decide whether facturaOriginal carries an identificacionOriginal block.
    ''' </summary>
    Private mSerieAnterior As String
    Private mFechaAnterior As String
    Private mSignatureAnterior As String
    Private mLicencia As String
    Private mNomProg As String
    Private mSerie As String
    Private mConCliente As Boolean
    Private mNumeroFacturaAnterior As Long
    Private mVersionProg As String
    Private mFechaVenta As DateTime
    Private mCifEmpresa As String
    Private mRegimenIva As String
    Private mRegimenSimEq As String
    Private mTotalIRPF As Decimal
    Private mFechaOperacion As DateTime
    ''' <summary>
    ''' Starts as "UTC" and is replaced in the constructor by the code derived from the local time
    ''' zone.
    ''' </summary>
    Private mHuso As String = "UTC"
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Stores every argument in its field; no XML is produced until CreaXMLFacturaElectronica is
    ''' called. CreaXml reads emisor unconditionally but reads receptor only when conCliente is
    ''' True, so receptor may be Nothing for invoices without a client.
    ''' </summary>
    Public Sub New(ByVal numeroConsecutivo As String, ByVal huella As String, ByVal emisor As EmisorPV, ByVal receptor As ReceptorPV, ByVal nombreEmpresa As String, _
    ByVal dsDetalle As DataSet, ByVal dsDesglose As DataSet, ByVal serie As String, _
    ByVal TotalServGravados As Decimal, ByVal TotalServExentos As Decimal, ByVal TotalMercanciasGravadas As Decimal, ByVal TotalMercanciasExentas As Decimal, _
    ByVal TotalGravado As Decimal, ByVal TotalExento As Decimal, ByVal TotalVenta As Decimal, ByVal TotalDescuentos As Decimal, ByVal TotalVentaNeta As Decimal, ByVal TotalImpuesto As Decimal, ByVal TotalComprobante As Decimal, _
    ByVal Licencia As String, ByVal NomProg As String, ByVal conCliente As Boolean, ByVal NumeroFacturaAnterior As Long, ByVal FechaAnterior As String, ByVal serieAnterior As String, ByVal signatureAnterior As String, ByVal versionProg As String, ByVal FechaVenta As Date, ByVal cifEmpresa As String, ByVal regimenIva As String, _
    ByVal regimenSimEq As String, Optional ByVal totalIRPF As Decimal = Nothing, Optional fechaOperacion As Date = Nothing)

        mNumFactura = numeroConsecutivo
        mHuella = huella
        mEmisor = emisor
        mReceptor = receptor
        mEmpresa = nombreEmpresa
        mdsDetalle = dsDetalle
        mdsDesglose = dsDesglose
        mSerie = serie
        ' FormatNumber rounds to two decimals and returns text, which is converted back to Decimal
        ' on assignment, e.g. 10.456 becomes 10.46.
        mTotalServGravados = FormatNumber(TotalServGravados, 2)
        mTotalServExentos = FormatNumber(TotalServExentos, 2)
        mTotalMercanciasGravadas = FormatNumber(TotalMercanciasGravadas, 2)
        mTotalMercanciasExentas = FormatNumber(TotalMercanciasExentas, 2)
        mTotalGravado = FormatNumber(TotalGravado, 2)
        mTotalExento = FormatNumber(TotalExento, 2)
        mTotalVenta = FormatNumber(TotalVenta, 2)
        mTotalDescuentos = FormatNumber(TotalDescuentos, 2)
        mTotalVentaNeta = FormatNumber(TotalVentaNeta, 2)
        mTotalImpuesto = FormatNumber(TotalImpuesto, 2)
        mTotalComprobante = FormatNumber(TotalComprobante, 2)
        mNumeroFacturaAnterior = NumeroFacturaAnterior
        mSerieAnterior = serieAnterior
        mFechaAnterior = FechaAnterior
        mSignatureAnterior = signatureAnterior
        mLicencia = Licencia
        mNomProg = NomProg
        mConCliente = conCliente
        mVersionProg = versionProg
        mFechaVenta = FechaVenta
        mCifEmpresa = cifEmpresa
        mRegimenIva = regimenIva
        mRegimenSimEq = regimenSimEq
        ' The optional IRPF total defaults to zero and is stored as a positive amount whatever
        ' sign the caller passes, e.g. -15.5 becomes 15.50.
        mTotalIRPF = FormatNumber(Math.Abs(totalIRPF), 2)
        'el 13-06-2022 se añade TotalIRPF
        'fecha de la operación adicional al IRPF
        If fechaOperacion = Nothing Then
            mFechaOperacion = mFechaVenta
        Else
            mFechaOperacion = fechaOperacion
        End If
        ' Overwrites the initial "UTC" with the code matching the machine's standard offset.
        mHuso = ObtenerCodigoHusoHorarioPorFechaEquipo()
    End Sub
#End Region

#Region "Obtener el código HusoHorario"

    ''' <summary>
    ''' Maps the whole hours of the local zone's base UTC offset to a code: 0 gives UTC, 1 gives
    ''' CET, 2 gives CET1, and anything else falls back to UTC. BaseUtcOffset ignores daylight
    ''' saving, so a CET machine returns CET in summer too. Minutes are dropped, so +5:30 counts as
    ''' 5 and yields UTC, as do all negative offsets.
    ''' </summary>
    Public Function ObtenerCodigoHusoHorarioPorFechaEquipo() As String

        Dim ZONA_HORARIA As TimeZoneInfo = TimeZoneInfo.Local

        'Diferencia con UTC
        Dim horas = ZONA_HORARIA.BaseUtcOffset

        Select Case horas.Hours
            Case 0
                'UTC
                Return "UTC"
            Case 1
                'CET = Central European Time (UTC+1)
                Return "CET"
            Case 2
                Return "CET1"
            Case Else        'UTC
                Return "UTC"
        End Select

    End Function

#End Region
#Region "Funciones"
    ''' <summary>
    ''' Writes the record into a fresh MemoryStream kept in mStream and reparses it as an
    ''' XmlDocument. The order matters: CreaXml flushes the writer, and the stream is rewound to
    ''' position 0 before Load, or Load would start at the end and find no root element. The writer
    ''' is closed only after loading, since closing it also closes the stream.
    ''' </summary>
    Public Function CreaXMLFacturaElectronica() As XmlDocument
        Try
            'Creamos un XmlTexWriter para escribir en un stream
            mStream = New IO.MemoryStream
            'Codificación del XmlTextWriter
            Dim escritorXml As New XmlTextWriter(mStream, Encoding.UTF8)
            ' Creamos el documento XML
            Dim newXmlDocument As New XmlDocument
            ' Creamos la estructura
            CreaXml(escritorXml)
            ' Creamos el XmlDocument desde el XmlTextWriter
            mStream.Seek(0, SeekOrigin.Begin)
            newXmlDocument.Load(mStream)

            escritorXml.Close()
            Return newXmlDocument
        Catch ex As Exception
            ' Any failure, including the wrapped message from CreaXml, is passed on to the caller.
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Emits elements in a fixed order: namespace declarations on the root, an empty
    ''' documentosRelacionados, the issuer, then one factura holding its identification, optional
    ''' receiver, tax breakdown, totals, previous invoice, software data and fingerprint. Child
    ''' elements pass Nothing as namespace, so the writer resolves each prefix from the declarations
    ''' written on the root.
    ''' </summary>
    Private Sub CreaXml(ByVal writer As XmlTextWriter)
        Dim conCliente As String
        Try
            writer.WriteStartDocument()
            ' The root and its xmlns attributes bind the tfac, tcab, detalle and xsi prefixes used
            ' by the elements below.
            writer.WriteStartElement("tfac", "FacturaVentaPV", "urn:es:alvatec:ffee:tfac:esquemas:xsd:tfac")
            writer.WriteAttributeString("xmlns", "tfac", Nothing, "urn:es:alvatec:ffee:tfac:esquemas:xsd:tfac")
            writer.WriteAttributeString("xmlns", "tcab", Nothing, "urn:es:alvatec:ffee:tcab:esquemas:xsd:tcab")
            writer.WriteAttributeString("xmlns", "detalle", Nothing, "urn:es:alvatec:ffee:tfac:esquemas:xsd:detalle:tfac")
            writer.WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema-instance")

            writer.WriteStartElement("tfac", "documentosRelacionados", Nothing)
            writer.WriteEndElement()

            writer.WriteStartElement("tfac", "presentador", Nothing)
            writer.WriteStartElement("tcab", "cabecera", Nothing)
            writer.WriteStartElement("tcab", "obligado", Nothing)
            writer.WriteStartElement("detalle", "emisor", Nothing)
            writer.WriteElementString("detalle", "nombre", Nothing, mEmisor.Nombre)
            writer.WriteElementString("detalle", "identificacion_numero", Nothing, mEmisor.Identificacion_Numero)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteStartElement("tcab", "facturas", Nothing)
            writer.WriteStartElement("detalle", "factura", Nothing)
            writer.WriteElementString("detalle", "tipoRegistro", Nothing, "A")
            writer.WriteStartElement("detalle", "identificacion", Nothing)
            writer.WriteElementString("detalle", "identificacion_numero", Nothing, mEmisor.Identificacion_Numero)
            ' The invoice number is series and number joined with no separator, e.g. series "B"
            ' and "000123" give "B000123".
            writer.WriteElementString("detalle", "numeroFactura", Nothing, mSerie & mNumFactura)
            writer.WriteElementString("detalle", "fechaFactura", Nothing, mFechaVenta.ToString("yyyy-MM-dd"))
            writer.WriteEndElement()
            writer.WriteElementString("detalle", "entidad", Nothing, mEmisor.Nombre)
            writer.WriteElementString("detalle", "retencionNominaPersonal", Nothing, "N")
            ' The client flag is written as S or N; the same flag decides below whether the
            ' destinatarios block appears.
            conCliente = CStr(IIf(mConCliente, "S", "N"))
            writer.WriteElementString("detalle", "conCliente", Nothing, conCliente)
            'mostrar la fecha de la operacion si es distinta a la de la factura
            If mFechaVenta <> mFechaOperacion Then
                writer.WriteElementString("detalle", "fechaOperacion", Nothing, mFechaOperacion.ToString("yyyy-MM-dd"))
            End If
            writer.WriteElementString("detalle", "TipoFac", Nothing, "R1")

            If mConCliente Then
                'el receptor
                writer.WriteStartElement("detalle", "destinatarios", Nothing)
                writer.WriteStartElement("detalle", "destinatario", Nothing)
                If Not String.IsNullOrEmpty(mReceptor.Nombre) Then
                    writer.WriteElementString("detalle", "nombre", Nothing, mReceptor.Nombre)
                End If
                ' Domestic receivers give the identification number directly. Foreign ones get an
                ' identificacion group with country, type and number, and each part is left out
                ' when empty.
                If mReceptor.Esextranjero = False Then
                    If Not String.IsNullOrEmpty(mReceptor.Identificacion_Numero) Then
                        writer.WriteElementString("detalle", "identificacion_numero", Nothing, mReceptor.Identificacion_Numero)
                    End If
                Else
                    writer.WriteStartElement("detalle", "identificacion", Nothing)
                    If Not String.IsNullOrEmpty(mReceptor.CodigoPais) Then
                        writer.WriteElementString("detalle", "identificacion_pais", Nothing, mReceptor.CodigoPais)
                    End If
                    If Not String.IsNullOrEmpty(mReceptor.Identificacion_Tipo) Then
                        writer.WriteElementString("detalle", "identificacion_tipo", Nothing, mReceptor.Identificacion_Tipo)
                    End If
                    If Not String.IsNullOrEmpty(mReceptor.Identificacion_Numero) Then
                        writer.WriteElementString("detalle", "identificacion_numero", Nothing, mReceptor.Identificacion_Numero)
                    End If
                    writer.WriteEndElement()    'identificacion
                End If
                writer.WriteEndElement() 'destinatario
                writer.WriteEndElement() 'destinatarios
            End If
            writer.WriteStartElement("detalle", "totales", Nothing)
            ' Writes one subtotalImp per row of the Desglose table, which must exist and have
            ' BaseImponible, Cuota and Importe columns. Every row gets the same tax type from
            ' mRegimenIva, and a table with no rows leaves totales empty.
            For Each filaCab As DataRow In mdsDesglose.Tables("Desglose").Rows
                writer.WriteStartElement("detalle", "subtotalImp", Nothing)
                writer.WriteElementString("detalle", "tipoImpositivoImp", Nothing, mRegimenIva)
                writer.WriteElementString("detalle", "cargoImp", Nothing, "IVA")
                ' Turns comma-decimal text into dot-decimal by removing dots as thousands
                ' separators first and then changing the comma to a point, e.g. "1.234,56" gives
                ' "1234.56". Cuota and Importe below only swap the comma, so "21,00" gives
                ' "21.00".
                writer.WriteElementString("detalle", "baseImp", Nothing, filaCab.Item("BaseImponible").ToString().Replace(".", "").Replace(",", "."))
                writer.WriteElementString("detalle", "cuotaImp", Nothing, filaCab.Item("Cuota").ToString().Replace(",", "."))
                writer.WriteElementString("detalle", "importeImp", Nothing, filaCab.Item("Importe").ToString().Replace(",", "."))
                writer.WriteEndElement()

            Next
            'totales
            writer.WriteEndElement()
            ' Applies the same conversion to the stored totals; totalFac takes the sale total
            ' passed in as TotalVenta.
            writer.WriteElementString("detalle", "totalImp", Nothing, mTotalImpuesto.ToString().Replace(".", "").Replace(",", "."))
            writer.WriteElementString("detalle", "totalFac", Nothing, mTotalVenta.ToString().Replace(".", "").Replace(",", "."))

            writer.WriteStartElement("detalle", "facturaOriginal", Nothing)
            ' The previous invoice is identified only when its number is positive and its series
            ' is non-empty, e.g. series "A" and number 17 give numeroFactura "A17". Otherwise the
            ' block holds just facturaOriginalSimplificada set to N.
            If mNumeroFacturaAnterior > 0 AndAlso Not String.IsNullOrEmpty(mSerieAnterior) Then 'hay factura anterior
                writer.WriteStartElement("detalle", "identificacionOriginal", Nothing)
                writer.WriteElementString("detalle", "identificacion_numero", Nothing, mEmisor.Identificacion_Numero)
                writer.WriteElementString("detalle", "numeroFactura", Nothing, mSerieAnterior & mNumeroFacturaAnterior.ToString())
                ' mFechaAnterior is written as received, without reformatting.
                writer.WriteElementString("detalle", "fechaFactura", Nothing, mFechaAnterior)
                If Not String.IsNullOrEmpty(mSignatureAnterior) Then
                    writer.WriteElementString("detalle", "huellaOriginal", Nothing, mSignatureAnterior)
                End If
                writer.WriteEndElement() 'identificacionOriginal
            Else
                'en principio no tendria porque llegar aqui
                writer.WriteElementString("detalle", "facturaOriginalSimplificada", Nothing, "N") ' 09/04/2024
            End If
            writer.WriteEndElement() 'facturaOriginal

            writer.WriteStartElement("detalle", "sistemaInformatico", Nothing)
            writer.WriteElementString("detalle", "nombre", Nothing, mEmpresa)
            writer.WriteElementString("detalle", "identificacion_numero", Nothing, mCifEmpresa)
            writer.WriteElementString("detalle", "nombreSistema", Nothing, mNomProg)
            writer.WriteElementString("detalle", "idSistema", Nothing, "UTC")
            writer.WriteElementString("detalle", "version", Nothing, mVersionProg)
            writer.WriteElementString("detalle", "numeroInstalacion", Nothing, mLicencia)
            writer.WriteElementString("detalle", "usoMultiple", Nothing, "N")
            writer.WriteElementString("detalle", "indicadorMultiplesOT", Nothing, "S")
            writer.WriteElementString("detalle", "usoExclusivo", Nothing, "S")
            writer.WriteEndElement() 'sistemaInformatico
            ' Generation time comes from the local clock at write time, so each call yields a
            ' different document.
            writer.WriteElementString("detalle", "fechaHoraGeneracion", Nothing, DateTime.Now.ToString("yyyy-MM-dd'T'HH:mm:ss"))
            writer.WriteElementString("detalle", "husoHorario", Nothing, "UTC")
            ' This invoice's own fingerprint from the constructor closes the factura element.
            writer.WriteElementString("detalle", "huellaOriginal", Nothing, mHuella)
            writer.WriteEndElement() 'factura
            writer.WriteEndElement() 'facturas
            writer.WriteEndElement() 'cabecera
            writer.WriteEndElement() 'presentador
            writer.WriteEndElement() 'Cierre de fichero

            ' WriteEndDocument closes any element still open, and Flush pushes the buffered output
            ' into the stream before the caller rewinds it.
            writer.WriteEndDocument()
            writer.Flush()

        Catch ex As Exception
            ' Errors are rethrown as a plain Exception whose message is prefixed with
            ' ErrorCreaXml, so the caller sees the original message but not the original exception
            ' type.
            Throw New Exception("ErrorCreaXml: " & ex.Message)
        End Try

    End Sub
#End Region

End Class
