' Builds, in memory, the XML record for an invoice that points back to an earlier, rectified
' invoice. It takes its data from the constructor and every element name and fixed value from
' Literal.ObtieneLiteral. The constructor stores the issuer, an optional recipient, the tax
' breakdown DataSet, the rounded totals, the rectified invoice's reference and the previous
' record's number, date and huella, and picks the invoice-type literal from the online flag.
' CreaXMLFacturaElectronica then opens a MemoryStream writer, has SeteaDocumentoXML emit the whole
' tree in one pass, rewinds the stream and loads it into a new XmlDocument. Callers construct the
' object and then call CreaXMLFacturaElectronica, since the writer method is private.
Option Explicit On

Imports System.Xml
Imports System.IO

''' <summary>
''' Each instance describes one record. Fields are set in the constructor and afterwards only read
''' by SeteaDocumentoXML, except memStream, which is replaced on every call to
''' CreaXMLFacturaElectronica.
''' </summary>
Public Class FacturaModificacionVF_RE

    Dim documentoXML As XmlDocument
    ''' <summary>
    ''' Buffer that SeteaDocumentoXML writes into; it is closed together with the writer once the
    ''' document has been loaded from it.
    ''' </summary>
    Dim memStream As MemoryStream
    Dim numfactura As String = ""
    Dim strHuella As String = ""
    Dim cls_Emisor As EmisorPV
    Dim cls_Receptor As ReceptorPV
    Dim nombreEmisor As String = ""
    Dim TicketendOfDay As String = ""
    Dim fechaVenta As String = ""
    Dim dsDet As DataSet
    Dim dsDesg As DataSet
    Dim serie As String = ""
    Dim totalServicios As Decimal
    Dim totalservGravtados As Decimal
    Dim totalservExentos As Decimal
    Dim totalmercanciasGravados As Decimal
    Dim totalmercanciasExentos As Decimal
    Dim totalGravados As Decimal
    Dim totalExentos As Decimal
    Dim totalVenta As Decimal
    Dim totalDescuentos As Decimal
    Dim totalVentaNeta As Decimal
    Dim totalImpestos As Decimal
    Dim totalComprobante As Decimal
    Dim totalSinIngosto As Decimal
    Dim serieAnterior As String
    Dim fechaAnteriror As String
    Dim signatureAnteriror As String
    Private Licencia As String
    Private NombrePrograma As String
    Dim serieTicket As String
    ''' <summary>
    ''' When True, SeteaDocumentoXML writes the recipient block from cls_Receptor; when False
    ''' cls_Receptor is never read, so it may then be Nothing.
    ''' </summary>
    Dim conCorreo As Boolean
    ''' <summary>
    ''' Previous record's number. A value above zero, together with a non-empty serieAnterior, is
    ''' what makes SeteaDocumentoXML write the chained previous-record reference.
    ''' </summary>
    Dim numfacturaAnterior As Long
    Dim numeroRetificado As String
    Dim baseRetificada As Decimal
    Dim cuotaRetificada As Decimal
    Dim serieFacturaRetificada As String
    Dim fechaRetificado As String
    Dim cCodRetificacion As String
    Private VersionPrograma As String
    Private strCifEmpresa As String
    Private strRegimenIVA As String
    Private strRegimenSimplificado As String
    Dim _totalIRPF As Decimal
    ''' <summary>
    ''' Time zone code that the constructor derives from the machine's standard UTC offset.
    ''' </summary>
    Dim cCodigoHusoEquipo As String
    ''' <summary>
    ''' Invoice-type literal written in the issuer block near the end of the document; its value
    ''' depends on whether the constructor ran in online mode.
    ''' </summary>
    Dim strTipoFactura As String


    ''' <summary>
    ''' Copies the arguments into fields without validating them, and rounds every monetary argument
    ''' except totalIRPF to two decimals on the way in.
    ''' </summary>
    Sub New(ByVal modoOnline As Boolean, numeroConsecutivo As String, huella As String, emisor As EmisorPV, receptor As ReceptorPV, _
            ByVal nombreEmpresa As String, dsDetalle As DataSet, dsDesglose As DataSet, serie As String, _
            TotalServGravados As Decimal, TotalServExentos As Decimal, TotalMercanciasGravadas As Decimal, TotalMercanciasExentas As Decimal, TotalGravado As Decimal, _
            TotalExento As Decimal, TotalVenta As Decimal, TotalDescuentos As Decimal, TotalVentaNeta As Decimal, TotalImpuesto As Decimal, TotalComprobante As Decimal, Licencia As String, NomProg As String, conCliete As Boolean, _
            NumeroFacturaAnterior As Long, FechaAnterior As String, serieAnterior As String, signatureAnterior As String, numeroRetificado As String, _
            baseRetificado As Decimal, cuotaretificada As Decimal, serieRetificada As String, fechaRetificado As String, CodRetificacion As String, VersionProg As String, cifEmpresa As String, _
            regimenIva As String, regimenSimEq As String, Optional totalIRPF As Decimal = 0)

        strRegimenSimplificado = Literal.ObtieneLiteral(10496)
        cCodigoHusoEquipo = Literal.ObtieneLiteral(13289)
        ' Default invoice type, kept in online mode and replaced further down when modoOnline is
        ' False.
        strTipoFactura = Literal.ObtieneLiteral(8426)
        numfactura = numeroConsecutivo 'EN ESTE NUMERO VA EL NUMERO CORRELATIVO DE LA TIENDA, QUE SE INTRODUCE EN PANTALLA DE CONFIGURAR SERIES
        strHuella = huella 'HUELLA FIRMADO DE FACTURAS
        cls_Emisor = emisor
        cls_Receptor = receptor
        nombreEmisor = nombreEmpresa
        dsDet = dsDetalle
        dsDesg = dsDesglose
        serieTicket = serie
        ' FormatNumber returns a formatted string that is implicitly converted back to Decimal, so
        ' a total of 10.456 is stored as 10.46 and the totals written later carry at most two
        ' decimals.
        Me.totalservGravtados = FormatNumber(TotalServGravados, 2)
        Me.totalservExentos = FormatNumber(TotalServExentos, 2)
        Me.totalmercanciasGravados = FormatNumber(TotalMercanciasGravadas, 2)
        Me.totalmercanciasExentos = FormatNumber(TotalMercanciasExentas, 2)
        Me.totalGravados = FormatNumber(TotalGravado, 2)
        Me.totalExentos = FormatNumber(TotalExento, 2)
        Me.totalVenta = FormatNumber(TotalVenta, 2)
        Me.totalDescuentos = FormatNumber(TotalDescuentos, 2)
        Me.totalVentaNeta = FormatNumber(TotalVentaNeta, 2)
        Me.totalImpestos = FormatNumber(TotalImpuesto, 2)
        Me.totalComprobante = FormatNumber(TotalComprobante, 2)
        ' Derived from the unrounded arguments and then rounded: a TotalComprobante of 121.00 with
        ' a TotalImpuesto of 21.00 gives 100.00.
        Me.totalSinIngosto = FormatNumber(TotalComprobante - TotalImpuesto, 2)
        Me.numfacturaAnterior = NumeroFacturaAnterior
        Me.serieAnterior = serieAnterior
        Me.fechaAnteriror = FechaAnterior
        Me.signatureAnteriror = signatureAnterior

        Me.Licencia = Licencia
        Me.NombrePrograma = NomProg

        Me.conCorreo = conCliete

        Me.numeroRetificado = numeroRetificado
        ' The rectified invoice's base and quota go through the same two-decimal rounding as the
        ' totals.
        Me.baseRetificada = FormatNumber(baseRetificado, 2)
        Me.cuotaRetificada = FormatNumber(cuotaretificada, 2)

        Me.serieFacturaRetificada = serieRetificada
        Me.fechaRetificado = fechaRetificado
        Me.cCodRetificacion = CodRetificacion 'NUEVO  TIPO DE CODIGO DE RETIFICACION DE FACTURA, (S) estandar, (I) por descuento, (H) anulador

        Me.VersionPrograma = VersionProg
        Me.strCifEmpresa = cifEmpresa
        Me.strRegimenIVA = regimenIva
        Me.strRegimenSimplificado = regimenSimEq
        ' With -1 digits, the number of decimals comes from the machine's regional settings
        ' instead of being fixed at two.
        Me._totalIRPF = FormatNumber(totalIRPF, -1)

        ' Replaces the code set at the top of the constructor with one derived from the local time
        ' zone.
        cCodigoHusoEquipo = ObtenerCodigoHusoHorarioPorFechaEquipo()
        'EN modo off-line
        If modoOnline = False Then
            ' Offline records get a different type literal, which the issuer block later writes
            ' through strTipoFactura.
            Me.strTipoFactura = Literal.ObtieneLiteral(10496)
        End If

    End Sub
#Region "Xml de impuestos"

    ''' <summary>
    ''' Maps the whole-hour part of the local zone's base UTC offset to a code literal.
    ''' BaseUtcOffset ignores daylight saving, so the result depends on the configured zone and not
    ''' on today's date: a base offset of +01:00 gives the second code even in summer. An offset
    ''' such as +05:30 (Hours is 5) or any negative whole-hour offset falls to the default branch,
    ''' which returns the same code as the zero case.
    ''' </summary>
    Function ObtenerCodigoHusoHorarioPorFechaEquipo() As String
        Dim tzi As TimeZoneInfo = TimeZoneInfo.Local
        Dim offSet As TimeSpan = tzi.BaseUtcOffset

        Select Case offSet.Hours
            Case 0
                Return Literal.ObtieneLiteral(13289) 'MADRID INVIERNO
            Case 1
                Return Literal.ObtieneLiteral(13540) 'CANARIAS
            Case 2
                Return Literal.ObtieneLiteral(214908) ' MADRID VERANO
            Case Else
                Return Literal.ObtieneLiteral(13289) 'OPCION SI FALLA EL EQUIPO
        End Select
    End Function

    ''' <summary>
    ''' Runs the whole XML build and returns the loaded XmlDocument. Any exception raised while
    ''' writing or loading reaches the caller.
    ''' </summary>
    Function CreaXMLFacturaElectronica() As XmlDocument

        Dim oFichero As XmlDocument
        Dim xmlfw As XmlTextWriter
        Try
            memStream = New System.IO.MemoryStream
            xmlfw = New XmlTextWriter(memStream, System.Text.Encoding.UTF8)
            oFichero = New XmlDocument
            ' Writes the full tree and flushes the writer, so the bytes are in memStream before
            ' they are read back.
            SeteaDocumentoXML(xmlfw)

            ' The writer leaves the stream positioned at its end. Without this rewind, Load would
            ' start reading past the last byte and fail.
            memStream.Seek(0, SeekOrigin.Begin)
            ' Loading has to happen before the writer is closed, because closing the writer also
            ' closes memStream.
            oFichero.Load(memStream)
            ' cierre
            xmlfw.Close()
            Return oFichero

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Emits the document in a single forward pass. Every WriteStartElement must be matched by a
    ''' WriteEndElement in order, and the run of closes at the end relies on the exact nesting built
    ''' above, so adding or removing an element start means adjusting those closes as well.
    ''' </summary>
    Private Sub SeteaDocumentoXML(ByVal oWrite As XmlTextWriter)

        Try

            oWrite.WriteStartDocument()
            ' The root is the only element given an explicit namespace. Later elements name only a
            ' prefix and pass Nothing, so they rely on what is already in scope from the root and
            ' its attributes below.
            oWrite.WriteStartElement(Literal.ObtieneLiteral(314842), Literal.ObtieneLiteral(314857), Literal.ObtieneLiteral(284772))
            oWrite.WriteAttributeString(Literal.ObtieneLiteral(314874), Literal.ObtieneLiteral(314842), Nothing, Literal.ObtieneLiteral(284772))
            oWrite.WriteAttributeString(Literal.ObtieneLiteral(314874), Literal.ObtieneLiteral(314885), Nothing, Literal.ObtieneLiteral(314892))
            oWrite.WriteAttributeString(Literal.ObtieneLiteral(314874), Literal.ObtieneLiteral(315136), Nothing, Literal.ObtieneLiteral(315145))
            oWrite.WriteAttributeString(Literal.ObtieneLiteral(314874), Literal.ObtieneLiteral(315407), Nothing, Literal.ObtieneLiteral(5307))

            ' Opened and closed straight away, so this element is written empty.
            oWrite.WriteStartElement(Literal.ObtieneLiteral(314842), Literal.ObtieneLiteral(315412), Nothing)
            oWrite.WriteEndElement()

            ' Stays open until the closes at the very end of the method, so everything written
            ' below is nested inside it.
            oWrite.WriteStartElement(Literal.ObtieneLiteral(314842), Literal.ObtieneLiteral(315425), Nothing)  'SoftwareFactura
            oWrite.WriteStartElement(Literal.ObtieneLiteral(314885), Literal.ObtieneLiteral(315434), Nothing)   'Licencia

            oWrite.WriteStartElement(Literal.ObtieneLiteral(314885), Literal.ObtieneLiteral(5679), Nothing)   'Empresa
            oWrite.WriteStartElement(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(315487), Nothing)   'Titular
            ' Name and identification come straight from cls_Emisor; a Nothing issuer ends in the
            ' wrapped exception from the Catch below.
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(315518), Nothing, cls_Emisor.Nombre)
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(6784), Nothing, cls_Emisor.Identificacion_Numero)
            oWrite.WriteEndElement() 'fin titular
            oWrite.WriteEndElement() 'fin empresa
            oWrite.WriteStartElement(Literal.ObtieneLiteral(314885), Literal.ObtieneLiteral(315541), Nothing)   'fabricante

            oWrite.WriteStartElement(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(315572), Nothing)   'Fabricante
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(5696), Nothing, Literal.ObtieneLiteral(5715))    'Nombre RazonSocial
            oWrite.WriteStartElement(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(10615), Nothing)
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(315597), Nothing, cls_Emisor.Identificacion_Numero) 'NIF
            ' Series and number are joined without a separator: series T and number 100 give T100.
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(315628), Nothing, serieTicket & numfactura) 'cNumSerieLFacturaEmisor
            ' Stamped with the machine clock at build time and formatted by a literal pattern, not
            ' taken from any date passed to the constructor.
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(8261), Nothing, DateTime.Now.ToString(Literal.ObtieneLiteral(8306))) 'dFechaExpedicionLicencia()

            oWrite.WriteEndElement() 'cifniffabricante
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(315659), Nothing, cls_Emisor.Nombre) 'nombrerazon
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(315694), Nothing, cCodRetificacion)
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(315717), Nothing, Literal.ObtieneLiteral(88474))    'tipo licencia
            ' Reference to the rectified invoice: the issuer id, the rectified series joined to
            ' numeroRetificado, and fechaRetificado exactly as it was passed in, with no
            ' reformatting.
            oWrite.WriteStartElement(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(315752), Nothing)
            oWrite.WriteStartElement(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(315793), Nothing)
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(315597), Nothing, cls_Emisor.Identificacion_Numero)
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(315628), Nothing, Me.serieFacturaRetificada + numeroRetificado)
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(8261), Nothing, Me.fechaRetificado)
            oWrite.WriteEndElement()
            oWrite.WriteEndElement()
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(315875), Nothing, Literal.ObtieneLiteral(315916))  'TipoPrograma


            ' Cliente -
            If conCorreo = True Then

                ' Written only when conCorreo is True. Both wrappers are then always present, even
                ' if every recipient field below turns out to be empty.
                oWrite.WriteStartElement(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(10046), Nothing) 'Adquiriente 
                oWrite.WriteStartElement(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(10073), Nothing) ' Destinatario 
                If String.IsNullOrEmpty(cls_Receptor.Nombre) = False Then
                    oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(315518), Nothing, cls_Receptor.Nombre) 'NombreRazon
                End If

                ' Domestic recipients get the identification number directly. Foreign ones get it
                ' inside a sub-element together with country code and identification type, and
                ' each of these is left out when empty while the sub-element is still written.
                If cls_Receptor.Esextranjero = False Then
                    If String.IsNullOrEmpty(cls_Receptor.Identificacion_Numero) = False Then
                        oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(6784), Nothing, cls_Receptor.Identificacion_Numero) 'Nif
                    End If

                Else
                    ' SI ES EMSIOR A EXTRANJERO
                    ' condicion si es extranjero informar
                    oWrite.WriteStartElement(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(10146), Nothing) 'IDOtro/CodigoPais
                    If String.IsNullOrEmpty(cls_Receptor.CodigoPais) = False Then
                        oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(10159), Nothing, cls_Receptor.CodigoPais)
                    End If

                    If String.IsNullOrEmpty(cls_Receptor.Identificacion_Tipo) = False Then
                        oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(10180), Nothing, cls_Receptor.Identificacion_Tipo)
                    End If

                    If String.IsNullOrEmpty(cls_Receptor.Identificacion_Numero) = False Then
                        oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(10198), Nothing, cls_Receptor.Identificacion_Numero) 'Nif
                    End If

                    oWrite.WriteEndElement()
                End If

                oWrite.WriteEndElement()
                oWrite.WriteEndElement()
            End If
            oWrite.WriteStartElement(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(315977), Nothing) 'Lineas
            ' Writes one element per row of the named table in dsDesg. If the table is missing,
            ' Tables returns Nothing and the loop fails into the wrapped exception below; an empty
            ' table gives an empty container.
            For Each dRow As DataRow In dsDesg.Tables(Literal.ObtieneLiteral(9201)).Rows

                oWrite.WriteStartElement(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(315994), Nothing)

                ' The same strRegimenIVA value is repeated on every line.
                oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(316025), Nothing, strRegimenIVA) 'TipoImposicion

                oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(316050), Nothing, Literal.ObtieneLiteral(9173))   'TipoRegistro
                ' Each numeric column goes through the same two Replace calls: every occurrence of
                ' the first literal is removed, then every occurrence of the second is turned into
                ' the first. The order matters, because reversing it would strip out the
                ' characters that were just substituted in. The text comes from the column's
                ' ToString, so it follows the current culture.
                oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(9295), Nothing, dRow(Literal.ObtieneLiteral(9324)).ToString.Replace(Literal.ObtieneLiteral(2222), "").Replace(Literal.ObtieneLiteral(8735), Literal.ObtieneLiteral(2222)))  'Tipo impuesto 
                oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(316093), Nothing, dRow(Literal.ObtieneLiteral(9266)).ToString.Replace(Literal.ObtieneLiteral(2222), "").Replace(Literal.ObtieneLiteral(8735), Literal.ObtieneLiteral(2222)))  'BaseImponible
                oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(316152), Nothing, dRow(Literal.ObtieneLiteral(9378)).ToString.Replace(Literal.ObtieneLiteral(2222), "").Replace(Literal.ObtieneLiteral(8735), Literal.ObtieneLiteral(2222)))  'TipoGravamen
                ' Both amounts are written only when neither column is DBNull; if either one is
                ' null, both elements are left out.
                If IsDBNull(dRow(Literal.ObtieneLiteral(9407))) = False And IsDBNull(dRow(Literal.ObtieneLiteral(9432))) = False Then
                    oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(9459), Nothing, dRow(Literal.ObtieneLiteral(9407)).ToString.Replace(Literal.ObtieneLiteral(2222), "").Replace(Literal.ObtieneLiteral(8735), Literal.ObtieneLiteral(2222)))   'CuotaGravamen
                    oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(9506), Nothing, dRow(Literal.ObtieneLiteral(9432)).ToString.Replace(Literal.ObtieneLiteral(2222), "").Replace(Literal.ObtieneLiteral(8735), Literal.ObtieneLiteral(2222)))  'CUOTARECARGOEQUIVALENCIA
                End If


                oWrite.WriteEndElement()

            Next

            oWrite.WriteEndElement()
            'IMPUESTOS
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(316185), Nothing, totalImpestos.ToString.Replace(Literal.ObtieneLiteral(2222), "").Replace(Literal.ObtieneLiteral(8735), Literal.ObtieneLiteral(2222)))  'importe total impuestos
            ' Like the tax total just above, totalVenta as rounded in the constructor is formatted
            ' with the current culture and passed through the same two Replace calls as the line
            ' amounts.
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(8850), Nothing, totalVenta.ToString.Replace(Literal.ObtieneLiteral(2222), "").Replace(Literal.ObtieneLiteral(8735), Literal.ObtieneLiteral(2222))) 'BaseImponibleAcumulada

            ' Container for the link to the previous record. It is always written and holds either
            ' the previous record's reference or a single fixed marker element.
            oWrite.WriteStartElement(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(316206), Nothing) 'FACTURA -DOCUMENTO- ANTERIOR

            'si existe numero de factura anterior escribimos esto
            If Me.numfacturaAnterior > 0 AndAlso String.IsNullOrEmpty(Me.serieAnterior) = False Then
                ' Reached only when numfacturaAnterior is above zero and serieAnterior is not
                ' empty: series T with number 41 writes T41, while a number of 0 or an empty
                ' series leads to the marker branch instead.
                oWrite.WriteStartElement(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(316235), Nothing)

                oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(315597), Nothing, cls_Emisor.Identificacion_Numero)
                oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(315628), Nothing, serieAnterior + numfacturaAnterior.ToString)

                oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(8261), Nothing, fechaAnteriror)
                ' The previous huella is optional; without it, the reference is written with no
                ' huella element.
                If String.IsNullOrEmpty(signatureAnteriror) = False Then
                    oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(316268), Nothing, signatureAnteriror) 'Huella

                End If

                oWrite.WriteEndElement()
            Else
                oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(316281), Nothing, Literal.ObtieneLiteral(8426)) 'Factura normal
            End If

            oWrite.WriteEndElement()
            'Factura Modificacion
            oWrite.WriteStartElement(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(316310), Nothing) 'Factura Original
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(315518), Nothing, nombreEmisor) 'nombre ob
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(6784), Nothing, strCifEmpresa) 'Nif
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(316347), Nothing, Me.NombrePrograma)
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(316396), Nothing, Literal.ObtieneLiteral(13289)) 'codigo Husos horario
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(6732), Nothing, Me.VersionPrograma) 'versionPrograma

            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(316437), Nothing, Me.Licencia)
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(316472), Nothing, strTipoFactura)  'Factura Original- Rectificativa
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(316527), Nothing, Literal.ObtieneLiteral(10496))  'Tipo Identificador del Cliente
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(316570), Nothing, Literal.ObtieneLiteral(10496)) 'identificador CLIENTE
            oWrite.WriteEndElement()
            ' Second timestamp, again read from the clock at build time but formatted with its own
            ' literal pattern.
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(316611), Nothing, DateTime.Now.ToString(Literal.ObtieneLiteral(316660))) 'FechaAR()
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(316701), Nothing, Literal.ObtieneLiteral(13289))
            ' This record's own huella as supplied by the caller; the class does not compute it.
            oWrite.WriteElementString(Literal.ObtieneLiteral(315136), Literal.ObtieneLiteral(316268), Nothing, strHuella) 'Huella
            ' These closes pair, in order, with the starts commented Fabricante, fabricante,
            ' Licencia and SoftwareFactura, and the last one closes the root.
            oWrite.WriteEndElement()
            oWrite.WriteEndElement()
            oWrite.WriteEndElement() 'padre
            oWrite.WriteEndElement()
            oWrite.WriteEndElement()
            oWrite.WriteEndDocument()
            ' Pushes buffered output into memStream. CreaXMLFacturaElectronica reads the stream
            ' right after this returns, so without the flush the loaded document could be
            ' incomplete.
            oWrite.Flush()
        Catch ex As Exception
            ' Any failure is raised again as a new Exception whose message is a literal prefix
            ' followed by the original message, and CreaXMLFacturaElectronica passes it on.
            Throw New Exception(Literal.ObtieneLiteral(316722) & ex.Message)
        End Try
    End Sub

#End Region


End Class
