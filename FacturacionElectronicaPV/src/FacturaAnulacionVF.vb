' Builds a SOAP request document that voids an issued sale document, using data the constructor
' stores in private fields. CreaXMLFacturaElectronica has CrearCabecerarXML write the envelope
' into an in-memory stream, then reads that stream back into an XmlDocument and returns it. The
' emitter, the voided document's series and number, the optional replaced document and the program
' settings all come from fields set once in the constructor. The constructor must therefore run
' first, and each call rebuilds the whole envelope. Dates and times are taken from the local clock
' when the document is built.
Imports System.Xml

Public Class FacturaAnulacionVF
    'Variables privadas
    Private mXMLFacturaElecotnica As XmlDocument
    Private mResultadoXmlStr As System.IO.MemoryStream
    Private mNumeroConsecutivo As String = ""
    Private mHuella As String = ""
    Private mEmisor As EmisorPV
    Private mReceptor As ReceptorPV
    Private mCliente As String = ""
    Private mTelefono As String = ""
    Private mAgente As String = ""
    Private mMensajeReferencia As DataSet
    Private mDetalleFactura As DataSet
    Private mObservaciones As String = ""
    Private mTotalServGrav As Decimal
    Private mTotalMercGrav As Decimal
    Private mTotalServExe As Decimal
    Private mTotalMercExe As Decimal
    Private mTotalExonerado As Decimal
    Private mTotalGravado As Decimal
    Private mTotalExento As Decimal
    Private mTotalVenta As Decimal
    Private mTotalDescuento As Decimal
    Private mTotalVentaNeta As Decimal
    Private mTotalImpuesto As Decimal
    Private mTotComprobante As Decimal

    Private msignatureAnterior As String
    Private mserieAnterior As String
    Private mFechaAnterior As String
    Private mNumeroFacturaAnterior As Long

    Private mserie As String
    ''' <summary>
    ''' The constructor overwrites this initializer value with the result of
    ''' ObtenerCodigoHusoHorarioPorFechaEquipo before it returns.
    ''' </summary>
    Private mCodigoHusoHorario As String = Cadenas.Tabla.DcRnd(13289)
    Private mLicencia As String
    Private mNomProg As String
    ''' <summary>
    ''' Starts from the table value; the constructor replaces it with "7110" when modoOnline is
    ''' False, and whichever value remains is written into the Win_lin_mac element.
    ''' </summary>
    Private mCodActividadEmisor As String = Cadenas.Tabla.DcRnd(8426)
    Private mCodigoClientegenerico As Boolean
    Private mVersionProg As String
    Private mCIFEmpresa As String
    Private mNombreEmpresa As String = ""

    'CONSTRUCTOR ************************************************************************************************
    Sub New(numeroConsecutivo As String, huella As String,
        emisor As EmisorPV, serie As String, Licencia As String, NomProg As String,
        conCliete As Boolean, VersionProg As String,
            cifEmpresa As String,
            NumeroFacturaAnterior As Long, FechaAnterior As String, serieAnterior As String, signatureAnterior As String,
            nombreEmpresa As String, modoOnline As Boolean)
        mNumeroConsecutivo = numeroConsecutivo
        mHuella = huella
        mEmisor = emisor
        mNombreEmpresa = nombreEmpresa
        mserie = serie
        ' The previous invoice's number, series, date and signature together decide whether
        ' CrearCabecerarXML writes a full replaced-document block.
        mNumeroFacturaAnterior = NumeroFacturaAnterior
        mserieAnterior = serieAnterior
        mFechaAnterior = FechaAnterior
        msignatureAnterior = signatureAnterior
        mLicencia = Licencia
        mNomProg = NomProg
        mCodigoClientegenerico = conCliete
        mVersionProg = VersionProg
        mCIFEmpresa = cifEmpresa
        mCodigoHusoHorario = ObtenerCodigoHusoHorarioPorFechaEquipo()
        If Not modoOnline Then
            mCodActividadEmisor = "7110"
        End If

    End Sub


#Region "METODOS PARA MODO CONTINGENCIA Y DOLARES"

    'Seteo el huso horario
    Public Function ObtenerCodigoHusoHorarioPorFechaEquipo() As String
        Dim zonaLocal = TimeZoneInfo.Local
        ' BaseUtcOffset is the zone's standard offset, so daylight saving time does not change the
        ' result.
        Dim offsetLocal = zonaLocal.BaseUtcOffset

        ' Only the whole-hour part is tested. For example, +01:00 gives Hours 1 and returns
        ' "-04:00", while -05:00 gives Hours -5, falls to Case Else and returns "-05:00", the same
        ' as UTC.
        Select Case offsetLocal.Hours
            Case 0 'alternativa UTC
                Return "-05:00"
            Case 1
                Return "-04:00"
            Case 2
                Return "-03:00"
            Case Else
                Return "-05:00"

        End Select
    End Function
#End Region

    'CREAR FACTURA ELECTRONICA VF********************************************************************************
    Public Function CreaXMLFacturaElectronica() As Xml.XmlDocument
        Try

            mResultadoXmlStr = New System.IO.MemoryStream()
            ' The writer emits UTF-8 text straight into the memory stream that Load reads
            ' afterwards.
            Dim writer = New Xml.XmlTextWriter(mResultadoXmlStr, System.Text.Encoding.UTF8)
            Dim resultado As New XmlDocument

            CrearCabecerarXML(writer)

            ' CrearCabecerarXML ends with Flush, which leaves the stream positioned at its end.
            ' Rewinding to 0 lets Load read the document from the start instead of finding
            ' nothing.
            mResultadoXmlStr.Seek(0, System.IO.SeekOrigin.Begin)
            resultado.Load(mResultadoXmlStr)

            ' The writer is closed only after Load, because closing it also closes the stream it
            ' wraps.
            writer.Close()

            Return resultado
        Catch ex As Exception

            Throw ex
        End Try

    End Function

    Private Sub CrearCabecerarXML(writer As Xml.XmlTextWriter)
        Try
            writer.WriteStartDocument()

            ' The root declares the ser, ws and xsi prefixes. Nested elements pass Nothing as
            ' their namespace, so their prefixes resolve through these declarations.
            writer.WriteStartElement("soapenv", "Envelope", "http://schemas.xmlsoap.org/soap/envelope/")
            writer.WriteAttributeString("xmlns", "soapenv", Nothing, "http://schemas.xmlsoap.org/soap/envelope/")
            writer.WriteAttributeString("xmlns", "ser", Nothing, "https://cpi.ixnodex.com.pa/omega/wsdl/generarFacturaVentaFraccionada")
            writer.WriteAttributeString("xmlns", "ws", Nothing, "http://ws.wsdl.facturalPDV.ixnodex.com")
            writer.WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema")


            ' The SOAP header is written empty; all content goes into Body.
            writer.WriteStartElement("soapenv", "Header", Nothing)
            writer.WriteEndElement()
            writer.WriteStartElement("soapenv", "Body", Nothing)
            writer.WriteStartElement("ser", "facturaVentaFraccionada", Nothing)

            writer.WriteStartElement("ser", "Emisor", Nothing)
            writer.WriteStartElement("ws", "adquiriente", Nothing)


            ' The emitter's name and identification are written under Emisor/adquiriente, with
            ' element names taken from the string table.
            writer.WriteElementString("ws", Cadenas.Tabla.DcRnd(315518), Nothing, mEmisor.Nombre)
            writer.WriteElementString("ws", Cadenas.Tabla.DcRnd(6784), Nothing, mEmisor.Identificacion_Numero)

            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement("ser", "Documento_Anulado", Nothing)
            writer.WriteStartElement("ws", Cadenas.Tabla.DcRnd(316765), Nothing)

            writer.WriteElementString("ws", "Motivo", Nothing, Cadenas.Tabla.DcRnd(5715))
            writer.WriteStartElement("ws", "Cabecera_Documento_Anular", Nothing)

            ' The emitter's identification is reused as the client code of the voided document.
            writer.WriteElementString("ws", "Cod_Cliente_pos", Nothing, mEmisor.Identificacion_Numero)
            ' Series and consecutive number are joined with no separator, so "A" and "0005" give
            ' "A0005".
            writer.WriteElementString("ws", "Nombre_Documento_Anular", Nothing, mserie & mNumeroConsecutivo)


            ' Only the current local date is sent, without a time part.
            writer.WriteElementString("ws", "Fecha_Anular", Nothing, Date.Now.ToString("yyyy-MM-dd"))

            writer.WriteEndElement()

            writer.WriteStartElement("ws", "Documento_a_sustituir", Nothing)
            ' The full block is written only when the previous number is positive and its series
            ' is non-empty. For example, 12 and "B" give "B12", while a number of 0 or an empty
            ' series writes a single element instead.
            If mNumeroFacturaAnterior > 0 AndAlso Not String.IsNullOrEmpty(mserieAnterior) Then

                writer.WriteStartElement("ws", Cadenas.Tabla.DcRnd(316235), Nothing)


                writer.WriteElementString("ws", Cadenas.Tabla.DcRnd(315597), Nothing, mEmisor.Identificacion_Numero)
                writer.WriteElementString("ws", "Nombre_Documento_Adquirente", Nothing, mserieAnterior & mNumeroFacturaAnterior.ToString())
                writer.WriteElementString("ws", "Fecha_documento_sustituir", Nothing, mFechaAnterior)

                ' The signature element is left out when no previous signature was supplied.
                If Not String.IsNullOrEmpty(msignatureAnterior) Then
                    writer.WriteElementString("ws", Cadenas.Tabla.DcRnd(316268), Nothing, msignatureAnterior)
                End If
                writer.WriteEndElement()
            Else
                writer.WriteElementString("ws", Cadenas.Tabla.DcRnd(316281), Nothing, Cadenas.Tabla.DcRnd(8426))
            End If

            writer.WriteEndElement()

            writer.WriteStartElement("ws", "Configuraciones", Nothing)

            writer.WriteElementString("ws", Cadenas.Tabla.DcRnd(315518), Nothing, mNombreEmpresa)
            writer.WriteElementString("ws", Cadenas.Tabla.DcRnd(6784), Nothing, mCIFEmpresa)
            writer.WriteElementString("ws", "Nombre_Prg", Nothing, mNomProg)
            writer.WriteElementString("ws", "RetornoFactura", Nothing, Cadenas.Tabla.DcRnd(13289))
            writer.WriteElementString("ws", "Versio_prg", Nothing, mVersionProg)
            writer.WriteElementString("ws", "Licencia", Nothing, mLicencia)
            writer.WriteElementString("ws", "Win_lin_mac", Nothing, mCodActividadEmisor)
            writer.WriteElementString("ws", "DEL_TICKETS", Nothing, Cadenas.Tabla.DcRnd(10496))
            writer.WriteElementString("ws", "AID", Nothing, Cadenas.Tabla.DcRnd(10496))

            writer.WriteEndElement()

            ' Full local timestamp in 24-hour format, taken again from the clock, so it can differ
            ' slightly from Fecha_Anular.
            writer.WriteElementString("ws", "PrepararImprimir", Nothing, Date.Now.ToString("yyyy-MM-dd HH:mm:ss"))
            writer.WriteElementString("ws", "ImpresaEn", Nothing, Cadenas.Tabla.DcRnd(13289))
            ' mHuella is written as the last child of the element opened under Documento_Anulado.
            writer.WriteElementString("ws", Cadenas.Tabla.DcRnd(316268), Nothing, mHuella)

            ' These five closes match the elements still open: the one started right after
            ' Documento_Anulado, then Documento_Anulado, facturaVentaFraccionada, Body and
            ' Envelope.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndDocument()
            writer.Flush()

        Catch ex As Exception
            ' Any failure is rethrown as a plain Exception whose message is the table prefix
            ' followed by the original message; only that message is carried over.
            Throw New Exception(Cadenas.Tabla.DcRnd(316978) & ex.Message)
        End Try
    End Sub
End Class
