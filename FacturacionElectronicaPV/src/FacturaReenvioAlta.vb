' Builds an invoice resend XML document in memory from the values given to the constructor and
' returns it as a loaded XmlDocument. The constructor only stores its inputs and rounds the
' monetary totals to two decimals. CreaXMLFacturaElectronica opens a UTF-8 XmlTextWriter over a
' fresh MemoryStream and picks one of three private builders, depending on whether there is a
' customer and whether that customer is foreign. Each builder writes the whole document from
' declaration to end and flushes it; the stream is then rewound and parsed. The three builders
' write elements in the same order. They differ only in the Sujetos block, in the nesting of the
' tax breakdown, and in one reference element that only the no-customer variant writes.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports FacturacionElectronicaPV.EnumeracionesFE
''' <summary>
''' Holds the data of one invoice for the life of the instance. Nothing is checked on construction,
''' so missing customer data, tables or columns only show up as exceptions when
''' CreaXMLFacturaElectronica runs.
''' </summary>
Public Class FacturaReenvioAlta

    Private MiXMLDoc As XmlDocument
    ''' <summary>
    ''' Target of the writer in CreaXMLFacturaElectronica. Each call replaces it with a new stream,
    ''' so every build starts from empty output.
    ''' </summary>
    Private MisDatos As MemoryStream
    ''' <summary>
    ''' Written as NumFE inside IDFactura by all three builders.
    ''' </summary>
    Private mNumeroConsecutivo As String = "" '00100001010000000001
    Private mNumeroClave As String = "" '50601012XXYYYZZZZZZZZZXNNNNMMMMMMMMMPR
    ''' <summary>
    ''' Its Identificacion_Numero and Nombre open the Sujetos block in every variant.
    ''' </summary>
    Private mEmisor As EmisorPV
    ''' <summary>
    ''' Read only when mConCliente is True. With no customer it may be Nothing, because
    ''' ConstruirSinReceptor never touches it.
    ''' </summary>
    Private mReceptor As ReceptorPV
    Private CondVenta As String = ""
    Private PlazoCred As String = ""
    Private MedPago As String = ""
    ''' <summary>
    ''' Each builder reads the table named by TablaDetalle from mDSDetalle and the one named by
    ''' TablaDesglose from mDSDesglose, and writes one element per row in row order.
    ''' </summary>
    Private mDSDetalle, mDSDesglose As DataSet
    Private Moneda As String = ""
    Private TipoCambio As Decimal
    Private TotalServGravados As Decimal
    Private TotalServExentos As Decimal
    Private TotalMercanciasGravadas As Decimal
    Private TotalMercanciasExentas As Decimal
    Private TotalGravado As Decimal
    Private TotalExento As Decimal
    ''' <summary>
    ''' Every builder writes this as the content of the TotalGravado element, after the same
    ''' separator rewrite used for all amounts.
    ''' </summary>
    Private TotalVenta As Decimal
    Private TotalDescuentos As Decimal
    Private TotalVentaNeta As Decimal
    Private TotalImpuesto As Decimal
    Private TotalComprobante As Decimal
    ''' <summary>
    ''' Licencia, NomProg and mVersionProg fill the InfoSistema block near the end of every variant.
    ''' </summary>
    Private Licencia As String
    Private NomProg As String
    ''' <summary>
    ''' Chooses between the no-customer builder and the two customer builders in
    ''' CreaXMLFacturaElectronica.
    ''' </summary>
    Private mConCliente As Boolean
    Private mVersionProg As String
    ''' <summary>
    ''' Sale date, written as Fecha using the FechaVentaValue format. The generation date next to it
    ''' comes from the clock at build time instead.
    ''' </summary>
    Private FechaVenta As DateTime
    ''' <summary>
    ''' Written as Serie, the first child of IDFactura.
    ''' </summary>
    Private mSerie As String
    Private mCIFEmpresa As String
    ''' <summary>
    ''' Signature text from the caller, written unchanged as the last child of the root. The writer
    ''' escapes any XML-special characters in it.
    ''' </summary>
    Private FirmaDigital As String
    ''' <summary>
    ''' Written as the Razon element inside InformacionReferencia in all three variants.
    ''' </summary>
    Private mAccion As String
    ''' <summary>
    ''' Written inside RegimenFE/RegimenFiscal at the end of the invoice data block.
    ''' </summary>
    Private mRegimenIva As String
    ''' <summary>
    ''' The constructor always overwrites this default with its regimenSimEq argument. The resulting
    ''' value is repeated in every breakdown row.
    ''' </summary>
    Private mRegimenSimEq As String = EnumeracionesFE.EtiquetasXML.RegimenSimEqDefecto

    ''' <summary>
    ''' Copies every argument into fields without any checks. Parameters with the same name as a
    ''' field hide that field, which is why those assignments go through Me.
    ''' </summary>
    Public Sub New(
                  ByVal numeroConsecutivo As String,
                  ByVal numeroClave As String, ByVal emisor As EmisorPV,
                  ByVal receptor As ReceptorPV, ByVal condicionVenta As String, ByVal plazoCredito As String,
                  ByVal medioPago As String, ByVal dsDetalle As DataSet, ByVal dsDesglose As DataSet, ByVal serie As String,
                  ByVal TotalServGravados As Decimal, ByVal TotalServExentos As Decimal, ByVal TotalMercanciasGravadas As Decimal,
                  ByVal TotalMercanciasExentas As Decimal, ByVal TotalGravado As Decimal, ByVal TotalExento As Decimal, ByVal TotalVenta As Decimal,
                  ByVal TotalDescuentos As Decimal, ByVal TotalVentaNeta As Decimal, ByVal TotalImpuesto As Decimal, ByVal TotalComprobante As Decimal,
                  ByVal Licencia As String, ByVal NomProg As String, ByVal conCliente As Boolean, ByVal versionProg As String, ByVal FechaVenta As DateTime,
                  ByVal cifEmpresa As String, ByVal firma As String, ByVal accion As String, ByVal regimenIva As String, ByVal regimenSimEq As String)

        mNumeroConsecutivo = numeroConsecutivo
        mNumeroClave = numeroClave
        mEmisor = emisor
        mReceptor = receptor
        CondVenta = condicionVenta
        PlazoCred = plazoCredito
        MedPago = medioPago
        mDSDetalle = dsDetalle
        mDSDesglose = dsDesglose
        mSerie = serie
        ' FormatNumber makes a two-decimal string, and the assignment converts it back to Decimal
        ' under the current culture. For example, 10.456 is stored as 10.46.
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
        Me.Licencia = Licencia
        Me.NomProg = NomProg
        mConCliente = conCliente
        mVersionProg = versionProg
        Me.FechaVenta = FechaVenta
        mCIFEmpresa = cifEmpresa
        Me.FirmaDigital = firma
        mAccion = accion
        mRegimenIva = regimenIva
        mRegimenSimEq = regimenSimEq
    End Sub

    ''' <summary>
    ''' Call after construction. Each call builds a new stream and writer, so calls can be repeated,
    ''' but FechaGeneracion is read from the clock each time, so two calls can return different
    ''' documents.
    ''' </summary>
    Public Function CreaXMLFacturaElectronica() As XmlDocument
        Try
            MisDatos = New MemoryStream()
            ' WriteStartDocument records this encoding in the XML declaration. The writer keeps
            ' its default formatting, so no whitespace is written between elements.
            Dim writer As XmlTextWriter = New XmlTextWriter(MisDatos, Encoding.UTF8)
            Dim doc As XmlDocument = New XmlDocument()
            ' mReceptor is only used inside the True branch. With mConCliente True, a Nothing
            ' receptor fails here with a NullReferenceException.
            If mConCliente Then
                If mReceptor.Esextranjero Then
                    ConstruirReceptorExtranjero(writer)
                Else
                    ConstruirReceptorCostaRica(writer)
                End If
            Else
                ConstruirSinReceptor(writer)
            End If
            ' After the builder flushes, the stream position sits at the end of the written bytes.
            ' Rewinding to the start is required, or Load would find nothing to read.
            MisDatos.Seek(0, SeekOrigin.Begin)
            ' Parses the bytes into a DOM. This must happen before writer.Close, which also closes
            ' the MemoryStream the writer wraps.
            doc.Load(MisDatos)
            writer.Close()
            Return doc

        Catch ex As Exception
            ' Any failure from a builder, a table lookup or the parse reaches the caller, and no
            ' partial document is returned.
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Writes the complete document for a sale with no customer. Sujetos holds only the issuer, and
    ''' this is the only variant that adds DocReferencia to IDFactura. It needs a writer that has
    ''' written nothing yet, because it begins with the XML declaration.
    ''' </summary>
    Private Sub ConstruirSinReceptor(writer As XmlTextWriter)
        Try
            '(1)Inicio XML   
            writer.WriteStartDocument()
            ' The root name is a literal in all three builders, while the inner names come from
            ' EtiquetasXML, so renaming the root means editing each builder.
            writer.WriteStartElement("FacturaReenvioAlta")
            writer.WriteAttributeString(EnumeracionesFE.EtiquetasXML.xmlns, EnumeracionesFE.EtiquetasXML.xmlnsvalue)
            '(2)Inicio Información de Referencia
            '(3)Inicio Elemento raíz de la Información de Referencia
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.InformacionReferencia)
            ' The document type is a fixed constant; only the reason changes between documents.
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.TipoDoc, EnumeracionesFE.EtiquetasXML.TipoDocValue)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Razon, mAccion)
            writer.WriteEndElement() '/(3)Fin Elemento raíz de la Información de Referencia
            '/(2)Fin Información de Referencia
            '(6)Inicio Emisor
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.Sujetos)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.Emisor)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Numero, mEmisor.Identificacion_Numero)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Nombre, mEmisor.Nombre)
            writer.WriteEndElement() '/(6)Fin Emisor
            ' Closes Sujetos, which in this variant contains only the issuer.
            writer.WriteEndElement()
            ''(8)Inicio Caja Referencia DocVentas
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.Factura)
            ' The Factura element opened just above stays open through DatosFactura and
            ' DetalleTransaccio. It is closed only after the tax breakdown.
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.IDFactura)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Serie, mSerie)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.NumFE, mNumeroConsecutivo)
            ' Both dates use format strings from EtiquetasXML. Fecha comes from the stored sale
            ' date, and FechaGeneracion from DateTime.Now at the moment of writing.
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Fecha, FechaVenta.ToString(EnumeracionesFE.EtiquetasXML.FechaVentaValue))
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.FechaGeneracion, DateTime.Now.ToString(EnumeracionesFE.EtiquetasXML.FechaGeneracionValue))
            ' Only the no-customer variant writes DocReferencia, and its value is fixed.
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.DocReferencia, EnumeracionesFE.EtiquetasXML.DocReferenciaValue)
            writer.WriteEndElement() '/(8)Fin Caja Referencia DocVentas
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.DatosFactura)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.TipoFactura, EnumeracionesFE.EtiquetasXML.TipoFacturaValue)
            ''Lista de las Líneas de Detalle (ItemData)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.LineasDetalle)
            ' Writes one ItemData per detail row. An empty table gives an empty LineasDetalle. A
            ' wrong table name makes Tables return Nothing, and the loop then throws.
            For Each dr As DataRow In mDSDetalle.Tables(EnumeracionesFE.EtiquetasXML.TablaDetalle).Rows
                writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.ItemData)
                ' The line number uses plain ToString and does not go through the separator
                ' rewrite applied to the amounts below.
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.LineaNum, dr(EnumeracionesFE.EtiquetasXML.DetLineaNum).ToString())
                ' Separator rewrite used for every amount: first every Coma is removed, then each
                ' ComaDecimal becomes Coma. The order matters, because swapping the two calls
                ' would delete the separator just inserted. A DBNull cell produces an element with
                ' no text.
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.MontoCargo,
                                          dr(EnumeracionesFE.EtiquetasXML.DetMontoCargo).ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.PrecioTotal,
                                          dr(EnumeracionesFE.EtiquetasXML.DetPrecioTotal).ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.MontoTotal,
                                          dr(EnumeracionesFE.EtiquetasXML.DetMontoTotal).ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.MontoTotalLinea,
                                          dr(EnumeracionesFE.EtiquetasXML.DetMontoTotalLinea).ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
                writer.WriteEndElement()
            Next
            writer.WriteEndElement() '/Fin Lista de las Líneas de Detalle

            ' TotalVenta is a Decimal, and its ToString uses the current culture, so the rewrite
            ' sees that culture's separators, the same as for the row values.
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.TotalGravado, Me.TotalVenta.ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.RegimenFE)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.RegimenFiscal)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.RegimenIva, mRegimenIva)
            ' These three calls close RegimenFiscal, RegimenFE and DatosFactura in turn, leaving
            ' Factura open for the transaction detail.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            ''(1)(2)Inicio Detalle de la Transacción
            ''(3)Inicio Lista de las Líneas de Detalle (ItemData) desglosadas por impuestos
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.DetalleTransaccio)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.Desglose)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.Sujeta)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.NoExenta)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.DetalleNoExenta)
            ' ValorTotal always carries the NadaCero constant rather than an amount computed from
            ' the rows.
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.ValorTotal, EnumeracionesFE.EtiquetasXML.NadaCero)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.LineasDetalleDesglose)
            ' Writes one ItemDataDesglose per breakdown row in row order. An empty table leaves
            ' LineasDetalleDesglose empty.
            For Each dr As DataRow In mDSDesglose.Tables(EnumeracionesFE.EtiquetasXML.TablaDesglose).Rows
                writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.ItemDataDesglose)
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.TarifaIVA, dr(EnumeracionesFE.EtiquetasXML.DesTarifaIVA).ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.SubTotalSinIVA, dr(EnumeracionesFE.EtiquetasXML.DesSubTotalSinIVA).ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.SubTotalIVA, dr(EnumeracionesFE.EtiquetasXML.DesSubTotalIVA).ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
                ' The same value for every row, taken from the constructor argument rather than
                ' from the row.
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.RegimenSimEq, mRegimenSimEq)
                writer.WriteEndElement()
            Next
            writer.WriteEndElement() '/Fin Lista de las Líneas de Detalle (ItemData) desglosadas por impuestos
            ' Closes DetalleNoExenta, NoExenta, Sujeta and Desglose, then DetalleTransaccio, then
            ' Factura. The count has to match the starts above, or later elements would nest under
            ' the wrong parent.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement() '/(3)Fin Detalle de la Transacción
            writer.WriteEndElement()

            ' A direct child of the root, written after Factura has been closed.
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.InfoMinistHacienda)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.InfoSistema)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.InfoLicencia, Licencia)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.InfoProgramator)
            ' This block reuses the Numero tag, filled here from cifEmpresa.
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Numero, mCIFEmpresa)
            writer.WriteEndElement()
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.InfoNombreProg, NomProg)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.InfoProgramatorVersion, mVersionProg)
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.FirmaDigital, FirmaDigital) 'Firma digital del XML
            ' WriteEndDocument closes the root and any element still open. Flush pushes buffered
            ' output into MisDatos so CreaXMLFacturaElectronica can rewind and parse it.
            writer.WriteEndDocument()
            writer.Flush()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Same document as ConstruirSinReceptor, but with a domestic customer added under Sujetos and
    ''' without DocReferencia. The customer's Identificacion_Numero, Nombre, CP and Direccion are
    ''' written as given.
    ''' </summary>
    Private Sub ConstruirReceptorCostaRica(writer As XmlTextWriter)
        Try
            '(1)Inicio XML   
            writer.WriteStartDocument()
            writer.WriteStartElement("FacturaReenvioAlta")
            writer.WriteAttributeString(EnumeracionesFE.EtiquetasXML.xmlns, EnumeracionesFE.EtiquetasXML.xmlnsvalue)
            '(2)Inicio Información de Referencia
            '(3)Inicio Elemento raíz de la Información de Referencia
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.InformacionReferencia)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.TipoDoc, EnumeracionesFE.EtiquetasXML.TipoDocValue)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Razon, mAccion)
            writer.WriteEndElement() '/(3)Fin Elemento raíz de la Información de Referencia
            '/(2)Fin Información de Referencia
            '(6)Inicio Emisor
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.Sujetos)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.Emisor)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Numero, mEmisor.Identificacion_Numero)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Nombre, mEmisor.Nombre)
            writer.WriteEndElement() '/(6)Fin Emisor
            '(7)Inicio Receptor
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.Receptor)
            ' DatosReceptor holds the customer fields directly. In the foreign variant, the id
            ' sits in a nested ReceptorExtranjero instead.
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.DatosReceptor)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Numero, mReceptor.Identificacion_Numero)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Nombre, mReceptor.Nombre)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.CP, mReceptor.CP)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Ubicacion, mReceptor.Direccion)
            writer.WriteEndElement()
            writer.WriteEndElement() '/(7)Fin Receptor
            ' The third close ends Sujetos, which now holds both issuer and customer.
            writer.WriteEndElement()
            '(8)Inicio Caja Referencia DocVentas
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.Factura)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.IDFactura)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Serie, mSerie)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.NumFE, mNumeroConsecutivo)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Fecha, FechaVenta.ToString(EnumeracionesFE.EtiquetasXML.FechaVentaValue))
            ' IDFactura ends after the generation date, with no DocReferencia in this variant.
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.FechaGeneracion, DateTime.Now.ToString(EnumeracionesFE.EtiquetasXML.FechaGeneracionValue))
            writer.WriteEndElement() '/(8)Fin Caja Referencia DocVentas
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.DatosFactura)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.TipoFactura, EnumeracionesFE.EtiquetasXML.TipoFacturaValue)
            'Lista de las Líneas de Detalle (ItemData)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.LineasDetalle)
            ' The detail and breakdown loops are the same in all three builders, so any change to
            ' line formatting has to be repeated in each one.
            For Each dr As DataRow In mDSDetalle.Tables(EnumeracionesFE.EtiquetasXML.TablaDetalle).Rows
                writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.ItemData)
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.LineaNum, dr(EnumeracionesFE.EtiquetasXML.DetLineaNum).ToString())
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.MontoCargo,
                                          dr(EnumeracionesFE.EtiquetasXML.DetMontoCargo).ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.PrecioTotal,
                                          dr(EnumeracionesFE.EtiquetasXML.DetPrecioTotal).ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.MontoTotal,
                                          dr(EnumeracionesFE.EtiquetasXML.DetMontoTotal).ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.MontoTotalLinea,
                                          dr(EnumeracionesFE.EtiquetasXML.DetMontoTotalLinea).ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
                writer.WriteEndElement()
            Next
            writer.WriteEndElement() '/Fin Lista de las Líneas de Detalle

            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.TotalGravado, Me.TotalVenta.ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.RegimenFE)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.RegimenFiscal)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.RegimenIva, mRegimenIva)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            '(1)(2)Inicio Detalle de la Transacción
            '(3)Inicio Lista de las Líneas de Detalle (ItemData) desglosadas por impuestos
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.DetalleTransaccio)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.Desglose)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.Sujeta)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.NoExenta)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.DetalleNoExenta)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.ValorTotal, EnumeracionesFE.EtiquetasXML.NadaCero)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.LineasDetalleDesglose)
            For Each dr As DataRow In mDSDesglose.Tables(EnumeracionesFE.EtiquetasXML.TablaDesglose).Rows
                writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.ItemDataDesglose)
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.TarifaIVA, dr(EnumeracionesFE.EtiquetasXML.DesTarifaIVA).ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.SubTotalSinIVA, dr(EnumeracionesFE.EtiquetasXML.DesSubTotalSinIVA).ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.SubTotalIVA, dr(EnumeracionesFE.EtiquetasXML.DesSubTotalIVA).ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.RegimenSimEq, mRegimenSimEq)
                writer.WriteEndElement()
            Next
            writer.WriteEndElement() '/Fin Lista de las Líneas de Detalle (ItemData) desglosadas por impuestos
            ' Same closing order as the no-customer builder: the breakdown containers, then
            ' DetalleTransaccio, then Factura.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement() '/(3)Fin Detalle de la Transacción
            writer.WriteEndElement()

            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.InfoMinistHacienda)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.InfoSistema)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.InfoLicencia, Licencia)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.InfoProgramator)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Numero, mCIFEmpresa)
            writer.WriteEndElement()
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.InfoNombreProg, NomProg)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.InfoProgramatorVersion, mVersionProg)
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.FirmaDigital, FirmaDigital) 'Firma digital del XML
            writer.WriteEndDocument()
            writer.Flush()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Variant for a foreign customer. The customer id moves into a ReceptorExtranjero element,
    ''' together with a country code and a fixed id type. The tax breakdown gets DesgloseOperacion
    ''' and DesgloseEntrega in place of the single Desglose.
    ''' </summary>
    Private Sub ConstruirReceptorExtranjero(writer As XmlTextWriter)
        Try
            '(1)Inicio XML   
            writer.WriteStartDocument()
            writer.WriteStartElement("FacturaReenvioAlta")
            writer.WriteAttributeString(EnumeracionesFE.EtiquetasXML.xmlns, EnumeracionesFE.EtiquetasXML.xmlnsvalue)
            '(2)Inicio Información de Referencia
            '(3)Inicio Elemento raíz de la Información de Referencia
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.InformacionReferencia)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.TipoDoc, EnumeracionesFE.EtiquetasXML.TipoDocValue)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Razon, mAccion)
            writer.WriteEndElement() '/(3)Fin Elemento raíz de la Información de Referencia
            '/(2)Fin Información de Referencia
            '(6)Inicio Emisor
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.Sujetos)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.Emisor)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Numero, mEmisor.Identificacion_Numero)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Nombre, mEmisor.Nombre)
            writer.WriteEndElement() '/(6)Fin Emisor
            ''(7)Inicio Receptor Extranjero
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.Receptor)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.DatosReceptor)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.ReceptorExtranjero)
            ' Taken straight from the receptor, with no check that it is filled.
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.CodigoPais, mReceptor.CodigoPais)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.NumReceptorExtranjero_Tipo, "02") 'Obligatorio: Tipo de codigo de identificacion del receptor
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.NumReceptorExtranjero, mReceptor.Identificacion_Numero)
            ' Closes only ReceptorExtranjero. Nombre, CP and Ubicacion stay direct children of
            ' DatosReceptor, as in the domestic variant.
            writer.WriteEndElement()
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Nombre, mReceptor.Nombre)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.CP, mReceptor.CP)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Ubicacion, mReceptor.Direccion)
            writer.WriteEndElement()
            writer.WriteEndElement() ''/(7)Fin Receptor Extranjero
            writer.WriteEndElement()
            '(8)Inicio Caja Referencia DocVentas
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.Factura)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.IDFactura)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Serie, mSerie)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.NumFE, mNumeroConsecutivo)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Fecha, FechaVenta.ToString(EnumeracionesFE.EtiquetasXML.FechaVentaValue))
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.FechaGeneracion, DateTime.Now.ToString(EnumeracionesFE.EtiquetasXML.FechaGeneracionValue))
            writer.WriteEndElement() '/(8)Fin Caja Referencia DocVentas
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.DatosFactura)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.TipoFactura, EnumeracionesFE.EtiquetasXML.TipoFacturaValue)
            'Lista de las Líneas de Detalle (ItemData)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.LineasDetalle)
            For Each dr As DataRow In mDSDetalle.Tables(EnumeracionesFE.EtiquetasXML.TablaDetalle).Rows
                writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.ItemData)
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.LineaNum, dr(EnumeracionesFE.EtiquetasXML.DetLineaNum).ToString())
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.MontoCargo,
                                          dr(EnumeracionesFE.EtiquetasXML.DetMontoCargo).ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.PrecioTotal,
                                          dr(EnumeracionesFE.EtiquetasXML.DetPrecioTotal).ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.MontoTotal,
                                          dr(EnumeracionesFE.EtiquetasXML.DetMontoTotal).ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.MontoTotalLinea,
                                          dr(EnumeracionesFE.EtiquetasXML.DetMontoTotalLinea).ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
                writer.WriteEndElement()
            Next
            writer.WriteEndElement() '/Fin Lista de las Líneas de Detalle

            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.TotalGravado, Me.TotalVenta.ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.RegimenFE)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.RegimenFiscal)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.RegimenIva, mRegimenIva)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            '(1)(2)Inicio Detalle de la Transacción
            '(3)Inicio Lista de las Líneas de Detalle (ItemData) desglosadas por impuestos
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.DetalleTransaccio)
            ' These two wrapper levels replace Desglose, so this builder needs one extra
            ' WriteEndElement in the closing sequence below.
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.DesgloseOperacion)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.DesgloseEntrega)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.Sujeta)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.NoExenta)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.DetalleNoExenta)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.ValorTotal, EnumeracionesFE.EtiquetasXML.NadaCero)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.LineasDetalleDesglose)
            ' The row content matches the other builders; only the containers around it differ.
            For Each dr As DataRow In mDSDesglose.Tables(EnumeracionesFE.EtiquetasXML.TablaDesglose).Rows
                writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.ItemDataDesglose)
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.TarifaIVA, dr(EnumeracionesFE.EtiquetasXML.DesTarifaIVA).ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.SubTotalSinIVA, dr(EnumeracionesFE.EtiquetasXML.DesSubTotalSinIVA).ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.SubTotalIVA, dr(EnumeracionesFE.EtiquetasXML.DesSubTotalIVA).ToString().Replace(EnumeracionesFE.EtiquetasXML.Coma, "").Replace(EnumeracionesFE.EtiquetasXML.ComaDecimal, EnumeracionesFE.EtiquetasXML.Coma))
                writer.WriteElementString(EnumeracionesFE.EtiquetasXML.RegimenSimEq, mRegimenSimEq)
                writer.WriteEndElement()
            Next
            writer.WriteEndElement() '/Fin Lista de las Líneas de Detalle (ItemData) desglosadas por impuestos
            ' Six closes: DetalleNoExenta, NoExenta, Sujeta, DesgloseEntrega, DesgloseOperacion
            ' and DetalleTransaccio, followed by Factura.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement() '/(3)Fin Detalle de la Transacción
            writer.WriteEndElement()

            ' From here to the end, the output is the same as in the other two builders.
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.InfoMinistHacienda)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.InfoSistema)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.InfoLicencia, Licencia)
            writer.WriteStartElement(EnumeracionesFE.EtiquetasXML.InfoProgramator)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.Numero, mCIFEmpresa)
            writer.WriteEndElement()
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.InfoNombreProg, NomProg)
            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.InfoProgramatorVersion, mVersionProg)
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteElementString(EnumeracionesFE.EtiquetasXML.FirmaDigital, FirmaDigital) 'Firma digital del XML
            writer.WriteEndDocument()
            ' The flush must come before the rewind in CreaXMLFacturaElectronica, or buffered
            ' bytes would be missing from the parsed document.
            writer.Flush()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
