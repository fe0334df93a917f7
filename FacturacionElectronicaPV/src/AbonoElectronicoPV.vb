' Builds an XML credit note, with root element NotaCreditoElectronica, from data handed to the
' constructor, which stores every value and negates most of the totals. The public
' CreaXMLFacturaElectronica chooses one of four private builders from two facts. The first is
' whether conCliente is True, which adds a receiver block. The second is whether the
' previous-document number is above zero, which adds a block linking to that document's series,
' number, date and hash. Each builder streams elements through one XmlTextWriter into the
' MemoryStream field and flushes it; the public method then rewinds that stream and parses it into
' the XmlDocument it returns.
Imports System.IO
Imports System.Xml

''' <summary>
''' Holds one credit note's data between construction and XML generation. The XML can be requested
''' more than once: each call builds a new stream and reads the clock again, so the emission
''' timestamps change between calls.
''' </summary>
Public Class AbonoElectronicoPV

    Private XMLdoc As System.Xml.XmlDocument
    ''' <summary>
    ''' Target of the XmlTextWriter. It is replaced on every CreaXMLFacturaElectronica call and
    ''' closed together with the writer once the document has been parsed.
    ''' </summary>
    Private ms As MemoryStream
    Private numeroConsecutivo As String = ""
    Private numeroClave As String = ""
    Private Emisor As EmisorPV
    Private Receptor As ReceptorPV
    Private condicionVenta As String = ""
    Private plazoCredito As String = ""
    Private medioPago As String = ""
    ''' <summary>
    ''' Must hold a table named Detalle with columns Numero, Detalle, PrecioUnitario, Total and
    ''' CodigoCABYS. The builders write one LineaDetalle element per row.
    ''' </summary>
    Private dsDetalle As DataSet
    ''' <summary>
    ''' Must hold a table named TotalesDesglose with columns Moneda, codigoMoneda and tipoCambio.
    ''' The builders write one TotalesGravados element per row.
    ''' </summary>
    Private dsDesglose As DataSet
    Private detalleDolares As String = ""
    Private TotalServicios As Decimal
    ''' <summary>
    ''' The constructor sets these totals to the caller's value with its sign flipped and rounded to
    ''' two decimals. TotalVenta keeps its sign.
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
    ''' Previous-document data. When numFacturaAnterior is greater than zero, the RV builders copy
    ''' these four values into the SignatureAnterior block; at zero or below they are not written.
    ''' </summary>
    Private serieAnterior As String
    Private signatureAnterior As String
    Private FechaAnterior As String
    Private numFacturaAnterior As Long
    Private nombreProg As String
    Private licencia As String
    Private serie As String
    ''' <summary>
    ''' True selects the builders that write a Destinatarios/Receptor block with Condicion Completa.
    ''' False selects those that write only the issuer, with Condicion Simplificada.
    ''' </summary>
    Private conCliente As Boolean
    ''' <summary>
    ''' Identify the invoice being corrected and the size of the correction. All four builders write
    ''' these under ImporteRectificacion and IDFacturaRectificada, whichever branch is taken.
    ''' </summary>
    Private numeroRetificado As String
    Private baseRetificado As Decimal
    Private cuotaretificada As Decimal
    Private serieRetificada As String
    Private fechaRetificado As String
    Private versionProg As String
    Private cifEmpresa As String
    ''' <summary>
    ''' Written once, in the single LineaArticulo element.
    ''' </summary>
    Private regimenIVA As String
    ''' <summary>
    ''' The default is replaced by the constructor argument. The value is repeated inside every
    ''' TotalesGravados row.
    ''' </summary>
    Private regimenSimEq As String = "N"

    ''' <summary>
    ''' Constructor para FacturasElectronicas
    ''' </summary>
    Public Sub New(ByVal numeroConsecutivo As String,
                   ByVal numeroClave As String,
                   ByVal Emisor As EmisorPV,
                   ByVal Receptor As ReceptorPV,
                   ByVal condicionVenta As String,
                   ByVal plazoCredito As String,
                   ByVal medioPago As String,
                   ByVal dsDetalle As DataSet,
                   ByVal dsDesglose As DataSet,
                   ByVal serie As String,
                   ByVal TotalServGravados As Decimal,
                   ByVal TotalServExentos As Decimal,
                   ByVal TotalMercanciasGravadas As Decimal,
                   ByVal TotalMercanciasExentas As Decimal,
                   ByVal TotalGravado As Decimal,
                   ByVal TotalExento As Decimal,
                   ByVal TotalVenta As Decimal,
                   ByVal TotalDescuentos As Decimal,
                   ByVal TotalVentaNeta As Decimal,
                   ByVal TotalImpuesto As Decimal,
                   ByVal TotalComprobante As Decimal,
                   ByVal Licencia As String,
                   ByVal NomProg As String,
                   ByVal conCliete As Boolean,
                   ByVal NumeroFacturaAnterior As Long,
                   ByVal FechaAnterior As String,
                   ByVal serieAnterior As String,
                   ByVal signatureAnterior As String,
                   ByVal numeroRetificado As String,
                   ByVal baseRetificado As Decimal,
                   ByVal cuotaretificada As Decimal,
                   ByVal serieRetificada As String,
                   ByVal fechaRetificado As String,
                   ByVal VersionProg As String,
                   ByVal cifEmpresa As String,
                   ByVal regimenIva As String,
                   ByVal regimenSimEq As String)
        ' Copies each argument into its field and validates nothing here. A missing table, a
        ' missing column or a Nothing issuer only surfaces later, when CreaXMLFacturaElectronica
        ' reads it.
        Me.numeroConsecutivo = numeroConsecutivo
        Me.numeroClave = numeroClave
        Me.Emisor = Emisor
        Me.Receptor = Receptor
        Me.condicionVenta = condicionVenta
        Me.plazoCredito = plazoCredito
        Me.medioPago = medioPago
        Me.dsDetalle = dsDetalle
        Me.dsDesglose = dsDesglose
        Me.serie = serie
        ' FormatNumber turns the negated decimal into a two-decimal string in the current culture,
        ' and assigning that to a Decimal field converts it back. So 150.456 arrives as -150.46.
        Me.TotalServGravados = FormatNumber(Decimal.Negate(TotalServGravados), 2)
        Me.TotalServExentos = FormatNumber(Decimal.Negate(TotalServExentos), 2)
        Me.TotalMercanciasGravadas = FormatNumber(Decimal.Negate(TotalMercanciasGravadas), 2)
        Me.TotalMercanciasExentas = FormatNumber(Decimal.Negate(TotalMercanciasExentas), 2)
        Me.TotalGravado = FormatNumber(Decimal.Negate(TotalGravado), 2)
        Me.TotalExento = FormatNumber(Decimal.Negate(TotalExento), 2)
        ' TotalVenta is rounded the same way but not negated. The builders write it as
        ' TotalMercancia, so a positive sale stays positive there.
        Me.TotalVenta = FormatNumber(TotalVenta, 2)
        Me.TotalDescuentos = FormatNumber(Decimal.Negate(TotalDescuentos), 2)
        Me.TotalVentaNeta = FormatNumber(Decimal.Negate(TotalVentaNeta), 2)
        Me.TotalImpuesto = FormatNumber(Decimal.Negate(TotalImpuesto), 2)
        Me.TotalComprobante = FormatNumber(Decimal.Negate(TotalComprobante), 2)
        ' Only its sign matters for branching: a value above zero selects the RV builders, which
        ' also write it as NumeroAnterior.
        Me.numFacturaAnterior = NumeroFacturaAnterior
        Me.serieAnterior = serieAnterior
        Me.FechaAnterior = FechaAnterior
        Me.signatureAnterior = signatureAnterior
        Me.licencia = Licencia
        Me.nombreProg = NomProg
        Me.conCliente = conCliete
        Me.numeroRetificado = numeroRetificado
        ' The corrected base and quota keep the caller's sign and are only rounded to two
        ' decimals. They are written under ImporteRectificacion.
        Me.baseRetificado = FormatNumber(baseRetificado, 2)
        Me.cuotaretificada = FormatNumber(cuotaretificada, 2)
        Me.serieRetificada = serieRetificada
        Me.fechaRetificado = fechaRetificado
        Me.versionProg = VersionProg
        Me.cifEmpresa = cifEmpresa
        Me.regimenIVA = regimenIva
        Me.regimenSimEq = regimenSimEq
    End Sub

    ''' <summary>
    ''' Funcion que crea un Doc XML con el contenido segun las
    ''' normas para el objeto FacturasElectronicas
    ''' </summary>
    Public Function CreaXMLFacturaElectronica() As System.Xml.XmlDocument
        Try
            ' A fresh stream per call, so whatever a previous call left in ms is dropped.
            ms = New MemoryStream
            ' The writer encodes UTF-8, and each builder's WriteStartDocument puts that encoding
            ' into the XML declaration.
            Dim writer = New XmlTextWriter(ms, System.Text.Encoding.UTF8)
            Dim doc = New XmlDocument

            ' Dispatch table. conCliente True with numFacturaAnterior 57 runs
            ' crearFacturaSinIdentificacionClienteRV, which writes the receiver plus the
            ' previous-document block. conCliente False with 0 runs CrearFacturaElectronica, which
            ' writes the issuer only and no previous-document block.
            If conCliente = True Then
                If numFacturaAnterior > 0 Then
                    crearFacturaSinIdentificacionClienteRV(writer)
                Else
                    crearFacturaSinIdentificacionCliente(writer)
                End If
            Else
                If numFacturaAnterior > 0 Then
                    CrearFacturaElectronicaRV(writer)
                Else
                    CrearFacturaElectronica(writer)
                End If


            End If
            ' The builders flush but do not close the writer, so the bytes are in ms and the
            ' stream is still open. The position sits at the end after writing, so it must be
            ' rewound or Load would find no root element.
            ms.Seek(0, SeekOrigin.Begin)
            doc.Load(ms)
            ' The writer is closed only after Load because closing it also closes ms.
            writer.Close()
            Return doc

        Catch ex As Exception
            ' Any exception from a builder, such as a missing table or column, is passed on to the
            ' caller, and no document is returned.
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Variant with no receiver and no previous-document block, used when conCliente is False and
    ''' numFacturaAnterior is zero or less. It expects the writer at the start of an empty stream
    ''' and leaves it flushed but open for the caller to parse.
    ''' </summary>
    Private Sub CrearFacturaElectronica(ByVal writer As XmlTextWriter)
        Try
            ' Must be the first call. The writer rejects a document declaration once any element
            ' has been written.
            writer.WriteStartDocument()
            writer.WriteStartElement("NotaCreditoElectronica")
            writer.WriteAttributeString("xmlns", "https://tribunet.hacienda.go.cr/facturaElectronica/notaCreditoElectronica")
            ' Header with a fixed version; no field affects it.
            writer.WriteStartElement("Cabecera")
            writer.WriteElementString("Version", "1.0")
            writer.WriteEndElement()

            writer.WriteStartElement("Sujetos")
            writer.WriteStartElement("Emisor")
            writer.WriteElementString("NumeroIdentificacion", Emisor.Identificacion_Numero)
            writer.WriteElementString("Nombre", Emisor.Nombre)
            writer.WriteEndElement()
            writer.WriteEndElement()

            ' DatosGenerales stays open until the run of closes after the currency loop.
            ' IdentificacionFactura, DetalleMercancia and ResumenFactura are therefore all its
            ' children.
            writer.WriteStartElement("DatosGenerales")
            writer.WriteStartElement("IdentificacionFactura")
            writer.WriteElementString("SerieDocumento", serie)
            writer.WriteElementString("NumeroConsecutivo", numeroConsecutivo)
            ' Both timestamps are separate reads of the local clock, formatted without a time zone
            ' offset. The T is copied literally because it is not a format specifier.
            writer.WriteElementString("FechaHoraEmision", Date.Now.ToString("yyyy-MM-ddTHH:mm:ss"))
            writer.WriteElementString("FechaFacturacion", Now.ToString("yyyy-MM-ddTHH:mm:ss"))
            ' TipoImpresion and RegimenSimplificado are written only by the two builders without a
            ' receiver block.
            writer.WriteElementString("TipoImpresion", "01")
            writer.WriteElementString("RegimenSimplificado", "N")
            ' CondicionVenta is closed only after ImporteRectificacion, so the rectification
            ' amounts nest inside it.
            writer.WriteStartElement("CondicionVenta")
            writer.WriteElementString("Condicion", "Simplificada")
            writer.WriteElementString("PlazoCredito", "01")
            writer.WriteStartElement("ImporteRectificacion")
            ' Decimal.ToString follows the current culture, so the decimal separator is a comma on
            ' machines whose culture uses one.
            writer.WriteElementString("BaseRectificada", baseRetificado.ToString().Replace(vbLf, vbCr))
            writer.WriteElementString("CuotaRectificada", cuotaretificada.ToString().Replace(vbLf, vbCr))
            writer.WriteEndElement()
            writer.WriteEndElement()
            ' Opened inside IdentificacionFactura and closed just before it, this element names
            ' the single invoice being corrected.
            writer.WriteStartElement("FacturasRectificadas")
            writer.WriteStartElement("IDFacturaRectificada")
            writer.WriteElementString("SerieDocumento", serieRetificada)
            writer.WriteElementString("NumeroConsecutivo", numeroRetificado)
            writer.WriteElementString("FechaHoraEmision", fechaRetificado)
            writer.WriteEndElement()
            writer.WriteEndElement()
            ' Closes IdentificacionFactura; DatosGenerales is still open.
            writer.WriteEndElement()
            writer.WriteStartElement("DetalleMercancia")
            writer.WriteElementString("TipoOperacion", "Abono")
            writer.WriteStartElement("DetalleServicio")

            ' Writes one LineaDetalle per row, in table order, and zero rows leave DetalleServicio
            ' empty. If the Detalle table is missing, Tables returns Nothing and the loop throws.
            ' DBNull cells print as empty text.
            For Each drDetalle As DataRow In dsDetalle.Tables("Detalle").Rows

                writer.WriteStartElement("LineaDetalle")
                ' Unlike the fields after it, Correlativo is written without line-break
                ' normalisation.
                writer.WriteElementString("Correlativo", drDetalle.Item("Numero").ToString())
                ' Line breaks become a lone CR: CRs are removed first, then LFs become CRs. A CRLF
                ' pair turns into one CR, a bare LF into CR, and a bare CR vanishes; for example
                ' A, CR, LF, B yields A, CR, B.
                writer.WriteElementString("Descripcion", drDetalle.Item("Detalle").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("ValorUnitario", drDetalle.Item("PrecioUnitario").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("ValorTotal", drDetalle.Item("Total").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("Codigo", drDetalle.Item("CodigoCABYS").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteEndElement()

            Next
            writer.WriteEndElement()
            ' Carries TotalVenta, the one total the constructor left unnegated.
            writer.WriteElementString("TotalMercancia", TotalVenta.ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
            writer.WriteStartElement("LineadeArticulos")

            writer.WriteStartElement("LineaArticulo")
            writer.WriteElementString("RegimenIvaEmpresa", regimenIVA)
            writer.WriteEndElement()
            writer.WriteEndElement()
            ' Closes DetalleMercancia and returns to DatosGenerales, so ResumenFactura becomes its
            ' sibling.
            writer.WriteEndElement()
            writer.WriteStartElement("ResumenFactura")


            ' Opens five nested elements ending in DetalleIVA. Together with ResumenFactura and
            ' DatosGenerales, seven elements are now open above the root.
            writer.WriteStartElement("ServiciosGravados")
            writer.WriteStartElement("Desglose")
            writer.WriteStartElement("DetalleDesglose")
            writer.WriteStartElement("DesgloseIVA")
            writer.WriteElementString("TipoDesglose", "S")
            writer.WriteStartElement("DetalleIVA")

            ' Writes one TotalesGravados per TotalesDesglose row, each carrying the same
            ' regimenSimEq. With no rows, DetalleIVA is written empty.
            For Each drDesglose As DataRow In dsDesglose.Tables("TotalesDesglose").Rows
                writer.WriteStartElement("TotalesGravados")


                writer.WriteElementString("tipoMoneda", drDesglose.Item("Moneda").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("codigoMoneda", drDesglose.Item("codigoMoneda").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("tipoCambio", drDesglose.Item("tipoCambio").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("RegimenSimEq", regimenSimEq)

                writer.WriteEndElement()

            Next

            ' These seven closes unwind, in order, DetalleIVA, DesgloseIVA, DetalleDesglose,
            ' Desglose, ServiciosGravados, ResumenFactura and DatosGenerales. Adding or removing
            ' an element above means changing this count, or DetalleSignatureAnterior lands at the
            ' wrong depth.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            ' A direct child of the root. In this variant it holds only InformacionNotaCredito.
            writer.WriteStartElement("DetalleSignatureAnterior")
            writer.WriteStartElement("InformacionNotaCredito")
            writer.WriteElementString("Licencia", licencia)
            writer.WriteStartElement("Empresa")
            ' The company identifier goes inside its own Empresa element, separate from the
            ' issuer's NumeroIdentificacion under Sujetos.
            writer.WriteElementString("NumeroIdentificacion", cifEmpresa)
            writer.WriteEndElement()
            writer.WriteElementString("NombrePrograma", nombreProg)
            writer.WriteElementString("VersionFac", versionProg)
            writer.WriteEndElement()
            writer.WriteEndElement()


            ' WriteEndDocument closes the root and anything still open. Flush then pushes the
            ' buffered bytes into ms, which the caller parses next.
            writer.WriteEndDocument()
            writer.Flush()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Used when conCliente is False and numFacturaAnterior is above zero. Its output matches
    ''' CrearFacturaElectronica except for a SignatureAnterior block, written inside
    ''' DetalleSignatureAnterior ahead of InformacionNotaCredito.
    ''' </summary>
    Private Sub CrearFacturaElectronicaRV(ByVal writer As XmlTextWriter)
        Try
            writer.WriteStartDocument()
            writer.WriteStartElement("NotaCreditoElectronica")
            writer.WriteAttributeString("xmlns", "https://tribunet.hacienda.go.cr/facturaElectronica/notaCreditoElectronica")
            writer.WriteStartElement("Cabecera")
            writer.WriteElementString("Version", "1.0")
            writer.WriteEndElement()

            writer.WriteStartElement("Sujetos")
            writer.WriteStartElement("Emisor")
            writer.WriteElementString("NumeroIdentificacion", Emisor.Identificacion_Numero)
            writer.WriteElementString("Nombre", Emisor.Nombre)
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement("DatosGenerales")
            writer.WriteStartElement("IdentificacionFactura")
            writer.WriteElementString("SerieDocumento", serie)
            writer.WriteElementString("NumeroConsecutivo", numeroConsecutivo)
            writer.WriteElementString("FechaHoraEmision", Date.Now.ToString("yyyy-MM-ddTHH:mm:ss"))
            writer.WriteElementString("FechaFacturacion", Now.ToString("yyyy-MM-ddTHH:mm:ss"))
            writer.WriteElementString("TipoImpresion", "01")
            ' Because this variant has no receiver, it also carries the fixed TipoImpresion and
            ' RegimenSimplificado values.
            writer.WriteElementString("RegimenSimplificado", "N")
            writer.WriteStartElement("CondicionVenta")
            writer.WriteElementString("Condicion", "Simplificada")
            writer.WriteElementString("PlazoCredito", "01")
            writer.WriteStartElement("ImporteRectificacion")
            writer.WriteElementString("BaseRectificada", baseRetificado.ToString().Replace(vbLf, vbCr))
            writer.WriteElementString("CuotaRectificada", cuotaretificada.ToString().Replace(vbLf, vbCr))
            writer.WriteEndElement()
            writer.WriteEndElement()
            ' The corrected-invoice reference is written from the same three fields in every
            ' variant, independent of the previous-document chain.
            writer.WriteStartElement("FacturasRectificadas")
            writer.WriteStartElement("IDFacturaRectificada")
            writer.WriteElementString("SerieDocumento", serieRetificada)
            writer.WriteElementString("NumeroConsecutivo", numeroRetificado)
            writer.WriteElementString("FechaHoraEmision", fechaRetificado)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteStartElement("DetalleMercancia")
            writer.WriteElementString("TipoOperacion", "Abono")
            writer.WriteStartElement("DetalleServicio")

            ' Detail rows follow the same rules as in the other builders. A column absent from
            ' Detalle makes DataRow.Item throw ArgumentException, which aborts the whole document.
            For Each drDetalle As DataRow In dsDetalle.Tables("Detalle").Rows

                writer.WriteStartElement("LineaDetalle")
                writer.WriteElementString("Correlativo", drDetalle.Item("Numero").ToString())
                writer.WriteElementString("Descripcion", drDetalle.Item("Detalle").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("ValorUnitario", drDetalle.Item("PrecioUnitario").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("ValorTotal", drDetalle.Item("Total").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("Codigo", drDetalle.Item("CodigoCABYS").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteEndElement()

            Next
            writer.WriteEndElement()
            ' Written after DetalleServicio closes, so it sits beside it inside DetalleMercancia.
            writer.WriteElementString("TotalMercancia", TotalVenta.ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
            writer.WriteStartElement("LineadeArticulos")

            writer.WriteStartElement("LineaArticulo")
            writer.WriteElementString("RegimenIvaEmpresa", regimenIVA)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteStartElement("ResumenFactura")


            writer.WriteStartElement("ServiciosGravados")
            writer.WriteStartElement("Desglose")
            writer.WriteStartElement("DetalleDesglose")
            writer.WriteStartElement("DesgloseIVA")
            writer.WriteElementString("TipoDesglose", "S")
            writer.WriteStartElement("DetalleIVA")

            ' Currency rows are written as the cells' text, so a numeric exchange rate prints with
            ' the current culture's decimal separator.
            For Each drDesglose As DataRow In dsDesglose.Tables("TotalesDesglose").Rows
                writer.WriteStartElement("TotalesGravados")


                writer.WriteElementString("tipoMoneda", drDesglose.Item("Moneda").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("codigoMoneda", drDesglose.Item("codigoMoneda").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("tipoCambio", drDesglose.Item("tipoCambio").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("RegimenSimEq", regimenSimEq)

                writer.WriteEndElement()

            Next

            ' The same seven-level unwind as in the non-chained builder, leaving only the root
            ' open.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteStartElement("DetalleSignatureAnterior")
            ' Links this note to the previously issued document. Series, number, date and
            ' HuellaAnterior are copied from the constructor arguments unchanged; no hash is
            ' computed here.
            writer.WriteStartElement("SignatureAnterior")
            writer.WriteElementString("SerieAnterior", serieAnterior)
            ' CStr writes the Long as plain digits, so 1042 becomes 1042 with no grouping.
            writer.WriteElementString("NumeroAnterior", CStr(numFacturaAnterior))
            writer.WriteElementString("FechaAnterior", FechaAnterior)
            writer.WriteElementString("HuellaAnterior", signatureAnterior)
            writer.WriteEndElement()
            writer.WriteStartElement("InformacionNotaCredito")
            writer.WriteElementString("Licencia", licencia)
            writer.WriteStartElement("Empresa")
            writer.WriteElementString("NumeroIdentificacion", cifEmpresa)
            writer.WriteEndElement()
            writer.WriteElementString("NombrePrograma", nombreProg)
            writer.WriteElementString("VersionFac", versionProg)
            writer.WriteEndElement()
            writer.WriteEndElement()


            ' Closing and flushing here, without closing the writer, keeps ms readable for the
            ' caller's Load.
            writer.WriteEndDocument()
            writer.Flush()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Used when conCliente is True and numFacturaAnterior is zero or less. It adds a receiver
    ''' block, writes Condicion Completa and omits TipoImpresion and RegimenSimplificado; no
    ''' previous-document block is written.
    ''' </summary>
    Private Sub crearFacturaSinIdentificacionCliente(ByVal writer As XmlTextWriter)
        Try
            writer.WriteStartDocument()
            writer.WriteStartElement("NotaCreditoElectronica")
            writer.WriteAttributeString("xmlns", "https://tribunet.hacienda.go.cr/facturaElectronica/notaCreditoElectronica")
            writer.WriteStartElement("Cabecera")
            writer.WriteElementString("Version", "1.0")
            writer.WriteEndElement()

            ' Sujetos stays open after Emisor so that Destinatarios nests beside it; the third
            ' close after the receiver ends Sujetos.
            writer.WriteStartElement("Sujetos")
            writer.WriteStartElement("Emisor")
            writer.WriteElementString("NumeroIdentificacion", Emisor.Identificacion_Numero)
            writer.WriteElementString("Nombre", Emisor.Nombre)
            writer.WriteEndElement()

            writer.WriteStartElement("Destinatarios")
            writer.WriteStartElement("Receptor")
            ' Receptor must be set in this branch. Its four properties are read directly, so a
            ' Nothing receiver raises NullReferenceException before anything is flushed.
            writer.WriteElementString("NumeroIdentificacion", Receptor.Identificacion_Numero)
            writer.WriteElementString("Nombre", Receptor.Nombre)
            writer.WriteElementString("CodigoPostal", Receptor.CP)
            writer.WriteElementString("Direccion", Receptor.Direccion)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement("DatosGenerales")
            writer.WriteStartElement("IdentificacionFactura")
            writer.WriteElementString("SerieDocumento", serie)
            writer.WriteElementString("NumeroConsecutivo", numeroConsecutivo)
            writer.WriteElementString("FechaHoraEmision", Date.Now.ToString("yyyy-MM-ddTHH:mm:ss"))
            writer.WriteElementString("FechaFacturacion", Now.ToString("yyyy-MM-ddTHH:mm:ss"))
            writer.WriteStartElement("CondicionVenta")
            ' Condicion is Completa whenever a receiver block is present and Simplificada
            ' otherwise; PlazoCredito stays 01 in every variant.
            writer.WriteElementString("Condicion", "Completa")
            writer.WriteElementString("PlazoCredito", "01")
            writer.WriteStartElement("ImporteRectificacion")
            writer.WriteElementString("BaseRectificada", baseRetificado.ToString().Replace(vbLf, vbCr))
            writer.WriteElementString("CuotaRectificada", cuotaretificada.ToString().Replace(vbLf, vbCr))
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteStartElement("FacturasRectificadas")
            writer.WriteStartElement("IDFacturaRectificada")
            writer.WriteElementString("SerieDocumento", serieRetificada)
            writer.WriteElementString("NumeroConsecutivo", numeroRetificado)
            writer.WriteElementString("FechaHoraEmision", fechaRetificado)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteStartElement("DetalleMercancia")
            writer.WriteElementString("TipoOperacion", "Abono")
            writer.WriteStartElement("DetalleServicio")

            ' Apart from the receiver block and the condition, everything from here down matches
            ' the issuer-only builder element for element.
            For Each drDetalle As DataRow In dsDetalle.Tables("Detalle").Rows

                writer.WriteStartElement("LineaDetalle")
                writer.WriteElementString("Correlativo", drDetalle.Item("Numero").ToString())
                writer.WriteElementString("Descripcion", drDetalle.Item("Detalle").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("ValorUnitario", drDetalle.Item("PrecioUnitario").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("ValorTotal", drDetalle.Item("Total").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("Codigo", drDetalle.Item("CodigoCABYS").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteEndElement()

            Next


            writer.WriteEndElement()
            ' TotalVenta again; the receiver branch does not change which total is written.
            writer.WriteElementString("TotalMercancia", TotalVenta.ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
            writer.WriteStartElement("LineadeArticulos")

            writer.WriteStartElement("LineaArticulo")
            writer.WriteElementString("RegimenIvaEmpresa", regimenIVA)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteStartElement("ResumenFactura")

            writer.WriteStartElement("ServiciosGravados")
            writer.WriteStartElement("Desglose")
            writer.WriteStartElement("DetalleDesglose")
            writer.WriteStartElement("DesgloseIVA")
            writer.WriteElementString("TipoDesglose", "S")
            writer.WriteStartElement("DetalleIVA")

            For Each drDesglose As DataRow In dsDesglose.Tables("TotalesDesglose").Rows
                writer.WriteStartElement("TotalesGravados")


                writer.WriteElementString("tipoMoneda", drDesglose.Item("Moneda").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("codigoMoneda", drDesglose.Item("codigoMoneda").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("tipoCambio", drDesglose.Item("tipoCambio").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("RegimenSimEq", regimenSimEq)

                writer.WriteEndElement()

            Next

            ' Seven closes end at DatosGenerales, as in the issuer-only variants.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            ' No SignatureAnterior here, because numFacturaAnterior is zero or less on this path.
            writer.WriteStartElement("DetalleSignatureAnterior")
            writer.WriteStartElement("InformacionNotaCredito")
            writer.WriteElementString("Licencia", licencia)
            writer.WriteStartElement("Empresa")
            writer.WriteElementString("NumeroIdentificacion", cifEmpresa)
            writer.WriteEndElement()
            writer.WriteElementString("NombrePrograma", nombreProg)
            writer.WriteElementString("VersionFac", versionProg)
            writer.WriteEndElement()
            writer.WriteEndElement()

            ' The caller rewinds ms after this flush and loads it.
            writer.WriteEndDocument()
            writer.Flush()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Used when conCliente is True and numFacturaAnterior is above zero. It combines the receiver
    ''' block of crearFacturaSinIdentificacionCliente with the SignatureAnterior block of
    ''' CrearFacturaElectronicaRV, making its output the fullest of the four.
    ''' </summary>
    Private Sub crearFacturaSinIdentificacionClienteRV(ByVal writer As XmlTextWriter)
        Try
            writer.WriteStartDocument()
            writer.WriteStartElement("NotaCreditoElectronica")
            writer.WriteAttributeString("xmlns", "https://tribunet.hacienda.go.cr/facturaElectronica/notaCreditoElectronica")
            writer.WriteStartElement("Cabecera")
            writer.WriteElementString("Version", "1.0")
            writer.WriteEndElement()

            writer.WriteStartElement("Sujetos")
            writer.WriteStartElement("Emisor")
            writer.WriteElementString("NumeroIdentificacion", Emisor.Identificacion_Numero)
            writer.WriteElementString("Nombre", Emisor.Nombre)
            writer.WriteEndElement()

            ' Destinatarios holds a single Receptor, written from the one receiver object passed
            ' to the constructor.
            writer.WriteStartElement("Destinatarios")
            writer.WriteStartElement("Receptor")
            writer.WriteElementString("NumeroIdentificacion", Receptor.Identificacion_Numero)
            writer.WriteElementString("Nombre", Receptor.Nombre)
            writer.WriteElementString("CodigoPostal", Receptor.CP)
            writer.WriteElementString("Direccion", Receptor.Direccion)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement("DatosGenerales")
            writer.WriteStartElement("IdentificacionFactura")
            writer.WriteElementString("SerieDocumento", serie)
            writer.WriteElementString("NumeroConsecutivo", numeroConsecutivo)
            writer.WriteElementString("FechaHoraEmision", Date.Now.ToString("yyyy-MM-ddTHH:mm:ss"))
            writer.WriteElementString("FechaFacturacion", Now.ToString("yyyy-MM-ddTHH:mm:ss"))
            writer.WriteStartElement("CondicionVenta")
            ' Completa, as in the other receiver builder.
            writer.WriteElementString("Condicion", "Completa")
            writer.WriteElementString("PlazoCredito", "01")
            writer.WriteStartElement("ImporteRectificacion")
            writer.WriteElementString("BaseRectificada", baseRetificado.ToString().Replace(vbLf, vbCr))
            writer.WriteElementString("CuotaRectificada", cuotaretificada.ToString().Replace(vbLf, vbCr))
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteStartElement("FacturasRectificadas")
            writer.WriteStartElement("IDFacturaRectificada")
            writer.WriteElementString("SerieDocumento", serieRetificada)
            writer.WriteElementString("NumeroConsecutivo", numeroRetificado)
            writer.WriteElementString("FechaHoraEmision", fechaRetificado)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteStartElement("DetalleMercancia")
            writer.WriteElementString("TipoOperacion", "Abono")
            writer.WriteStartElement("DetalleServicio")

            ' Uses the same detail loop and line-break handling as the other three builders; an
            ' empty Detalle table yields an empty DetalleServicio.
            For Each drDetalle As DataRow In dsDetalle.Tables("Detalle").Rows

                writer.WriteStartElement("LineaDetalle")
                writer.WriteElementString("Correlativo", drDetalle.Item("Numero").ToString())
                writer.WriteElementString("Descripcion", drDetalle.Item("Detalle").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("ValorUnitario", drDetalle.Item("PrecioUnitario").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("ValorTotal", drDetalle.Item("Total").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("Codigo", drDetalle.Item("CodigoCABYS").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteEndElement()

            Next


            writer.WriteEndElement()
            writer.WriteElementString("TotalMercancia", TotalVenta.ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
            writer.WriteStartElement("LineadeArticulos")

            writer.WriteStartElement("LineaArticulo")
            writer.WriteElementString("RegimenIvaEmpresa", regimenIVA)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteStartElement("ResumenFactura")

            writer.WriteStartElement("ServiciosGravados")
            writer.WriteStartElement("Desglose")
            writer.WriteStartElement("DetalleDesglose")
            writer.WriteStartElement("DesgloseIVA")
            writer.WriteElementString("TipoDesglose", "S")
            writer.WriteStartElement("DetalleIVA")

            ' Writes one TotalesGravados per currency row, each repeating the same regimenSimEq.
            For Each drDesglose As DataRow In dsDesglose.Tables("TotalesDesglose").Rows
                writer.WriteStartElement("TotalesGravados")


                writer.WriteElementString("tipoMoneda", drDesglose.Item("Moneda").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("codigoMoneda", drDesglose.Item("codigoMoneda").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("tipoCambio", drDesglose.Item("tipoCambio").ToString().Replace(vbCr, "").Replace(vbLf, vbCr))
                writer.WriteElementString("RegimenSimEq", regimenSimEq)

                writer.WriteEndElement()

            Next

            ' Unwinds the seven open elements down to the root before DetalleSignatureAnterior
            ' starts.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteStartElement("DetalleSignatureAnterior")
            ' The previous-document block comes first inside DetalleSignatureAnterior, followed by
            ' the program and licence data.
            writer.WriteStartElement("SignatureAnterior")
            writer.WriteElementString("SerieAnterior", serieAnterior)
            writer.WriteElementString("NumeroAnterior", CStr(numFacturaAnterior))
            writer.WriteElementString("FechaAnterior", FechaAnterior)
            writer.WriteElementString("HuellaAnterior", signatureAnterior)
            writer.WriteEndElement()
            writer.WriteStartElement("InformacionNotaCredito")
            writer.WriteElementString("Licencia", licencia)
            writer.WriteStartElement("Empresa")
            writer.WriteElementString("NumeroIdentificacion", cifEmpresa)
            writer.WriteEndElement()
            writer.WriteElementString("NombrePrograma", nombreProg)
            writer.WriteElementString("VersionFac", versionProg)
            writer.WriteEndElement()
            writer.WriteEndElement()

            ' Leaves the writer open and flushed so CreaXMLFacturaElectronica can rewind ms and
            ' parse it.
            writer.WriteEndDocument()
            writer.Flush()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
