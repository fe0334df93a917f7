' Builds an XML invoice that corrects an earlier invoice, using the totals, detail rows and
' tax-breakdown rows given to the constructor; the earlier invoice is identified in the
' Rectificaciones block. The constructor only stores and rounds its arguments.
' CreaXMLFacturaElectronica is the single public entry: it picks one of four private writers, each
' of which streams into a shared MemoryStream through one XmlTextWriter, and it then parses that
' stream back into an XmlDocument. The four writers produce the same element tree and differ only
' in two optional blocks: the Receptor block is written when conCliente is True, and the Firma
' block holding the previous invoice's data is written when NumeroFacturaAn is above zero. Amounts
' pass through ImporteXml, so they are written with a comma as the decimal separator.
Imports System.Xml
Imports System.Web
Imports System.IO

Public Class FacturaModificadaPV
    Dim docXMLFacturaElectronica As XmlDocument
    ''' <summary>
    ''' Created fresh on each CreaXMLFacturaElectronica call. The selected writer fills it, and it
    ''' is then rewound and read by XmlDocument.Load.
    ''' </summary>
    Dim sXMLFacturaElectronica As MemoryStream
    Dim numeroConsecutivo As String = ""
    Dim numeroClave As String = ""
    ''' <summary>
    ''' Only Identificacion_Numero and Nombre are read from the emisor. The receptor is read only by
    ''' the two writers that add a Receptores block, which also use its CP and Direccion, so it is
    ''' not touched when conCliente is False.
    ''' </summary>
    Dim emisor As EmisorPV
    Dim receptor As ReceptorPV
    Dim condicionVenta As String = ""
    Dim plazoCredito As String = ""
    Dim medioPago As String = ""
    ''' <summary>
    ''' dsDetalle must hold a table "DATOS" with columns PORCDES2, MONTODES2, VALOR3, VALOR4 and
    ''' VALOR5. dsDesglose must hold a table "DESGLOSE" with columns IMPORTE1 to IMPORTE3.
    ''' </summary>
    Dim dsDetalle As DataSet
    Dim dsDesglose As DataSet
    Dim tipoDocumento As String = ""
    Dim TotalServicios As Decimal
    Dim TotalServGravados As Decimal
    Dim TotalServExentos As Decimal
    Dim TotalMercanciasGravadas As Decimal
    Dim TotalMercanciasExentas As Decimal
    Dim TotalGravado As Decimal
    Dim TotalExento As Decimal
    Dim TotalVenta As Decimal
    Dim TotalDescuentos As Decimal
    Dim TotalVentaNeta As Decimal
    Dim TotalImpuesto As Decimal
    Dim TotalComprobante As Decimal
    Dim TotalNetoComprobante As Decimal
    Dim serieFacturaAn As String
    Dim FechaFacturaAn As String
    Dim signatureFacturaAn As String
    Dim Licencia As String
    Dim NombreProg As String
    Dim serie As String
    ''' <summary>
    ''' When True, the chosen writer adds the Receptores block after the Emisor inside
    ''' Intervinientes.
    ''' </summary>
    Dim conCliente As Boolean
    ''' <summary>
    ''' A value above zero adds the Firma block with the previous invoice's series, number, date and
    ''' signature. Zero or a negative value leaves that block out.
    ''' </summary>
    Dim NumeroFacturaAn As Long
    Dim numeroRetificado As String
    Dim BaseRetifi As Decimal
    Dim cuotaRetifi As Decimal
    Dim serieRet As String
    Dim fechatRet As String
    Dim codigoret As String
    Dim versionProg As String
    Dim cifEmpresa As String
    Dim regimenIva As String
    ''' <summary>
    ''' Written as Regimen in every LineaImpuesto. The constructor always assigns it, so the initial
    ''' value is replaced.
    ''' </summary>
    Dim regimenSimEq As String = "1"
    ''' <summary>
    ''' A value of zero leaves the TotalIRPF element out of the XML, which is what happens when the
    ''' optional argument is omitted.
    ''' </summary>
    Dim totalIRPF As Decimal

    ''' <summary>
    ''' Stores every argument without checking it. FormatNumber returns a string formatted in the
    ''' current culture, and assigning that string to a Decimal field parses it back in the same
    ''' culture, so each amount is rounded to two decimals: 10.456 becomes "10.46" and then 10.46.
    ''' </summary>
    Public Sub New(ByVal numeroConsecutivo As String, ByVal numeroClave As String, ByVal emisor As EmisorPV,
                   ByVal receptor As ReceptorPV, ByVal condicionVenta As String, ByVal plazoCredito As String, ByVal medioPago As String,
                   ByVal dsDetalle As DataSet, ByVal dsDesglose As DataSet, ByVal serie As String,
                   ByVal TotalServGravados As Decimal, ByVal TotalServExentos As Decimal, ByVal TotalMercanciasGravadas As Decimal,
                   ByVal TotalMercanciasExentas As Decimal, ByVal TotalGravado As Decimal, ByVal TotalExento As Decimal,
                   ByVal TotalVenta As Decimal, ByVal TotalDescuentos As Decimal, ByVal TotalVentaNeta As Decimal,
                   ByVal TotalImpuesto As Decimal, ByVal TotalComprobante As Decimal, ByVal Licencia As String, ByVal NomProg As String,
                   ByVal conCliete As Boolean, ByVal NumeroFacturaAnterior As Long, ByVal FechaAnterior As String, ByVal serieAnterior As String, ByVal signatureAnterior As String,
                   ByVal numeroRetificado As String, ByVal baseRetificado As Decimal, ByVal cuotaretificada As Decimal,
                   ByVal serieRetificada As String, ByVal fechaRetificado As String, ByVal CodRetificacion As String, ByVal VersionProg As String,
                   ByVal cifEmpresa As String, ByVal regimenIva As String, ByVal regimenSimEq As String, Optional ByVal totalIRPF As Decimal = 0)
        Me.numeroConsecutivo = numeroConsecutivo
        Me.numeroClave = numeroClave
        Me.emisor = emisor
        Me.receptor = receptor
        Me.condicionVenta = condicionVenta
        Me.plazoCredito = plazoCredito
        Me.medioPago = medioPago
        Me.dsDetalle = dsDetalle
        Me.dsDesglose = dsDesglose
        Me.serie = serie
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
        ' The unqualified names here are the parameters, which shadow the fields, so the
        ' difference is taken before rounding. With 121.004 and 20.996 this gives 100.008, stored
        ' as 100.01, whereas the rounded fields 121.00 and 21.00 would give 100.00.
        Me.TotalNetoComprobante = FormatNumber(TotalComprobante - TotalImpuesto, 2)
        Me.NumeroFacturaAn = NumeroFacturaAnterior
        Me.serieFacturaAn = serieAnterior
        Me.FechaFacturaAn = FechaAnterior
        Me.signatureFacturaAn = signatureAnterior
        Me.Licencia = Licencia
        Me.NombreProg = NomProg
        Me.conCliente = conCliete
        Me.numeroRetificado = numeroRetificado
        Me.BaseRetifi = FormatNumber(baseRetificado, 2)
        Me.cuotaRetifi = FormatNumber(cuotaretificada, 2)
        Me.serieRet = serieRetificada
        Me.fechatRet = fechaRetificado
        Me.codigoret = CodRetificacion
        Me.versionProg = VersionProg
        Me.cifEmpresa = cifEmpresa
        Me.regimenIva = regimenIva
        Me.regimenSimEq = regimenSimEq
        ' A digit count of -1 makes FormatNumber use the number of decimals from the regional
        ' settings rather than a fixed two.
        Me.totalIRPF = FormatNumber(totalIRPF, -1)
    End Sub

    ''' <summary>
    ''' Chooses the writer from two flags. With a client and a previous invoice it calls
    ''' GeneraConCliente; with a client only, DespCliete; with a previous invoice only, SinCliente;
    ''' with neither, Modificagen. A new stream and a new document are built on every call, so
    ''' repeated calls do not share output.
    ''' </summary>
    Public Function CreaXMLFacturaElectronica() As XmlDocument
        Try
            sXMLFacturaElectronica = New MemoryStream
            ' WriteStartDocument in each writer emits an XML declaration that names this UTF-8
            ' encoding, and Load reads the bytes back according to it.
            Dim xmlW As New XmlTextWriter(sXMLFacturaElectronica, System.Text.Encoding.UTF8)
            Dim docXML As New XmlDocument
            If conCliente Then
                If NumeroFacturaAn > 0 Then
                    GeneraConCliente(xmlW)
                Else
                    DespCliete(xmlW)
                End If
            Else
                If NumeroFacturaAn > 0 Then
                    SinCliente(xmlW)
                Else
                    Modificagen(xmlW)
                End If
            End If
            ' The writer leaves the stream position at the end. Loading from there would find no
            ' root element and throw.
            sXMLFacturaElectronica.Seek(0, SeekOrigin.Begin)
            docXML.Load(sXMLFacturaElectronica)
            ' Closing the XmlTextWriter also closes the underlying MemoryStream, so it has to come
            ' after Load has read the bytes.
            xmlW.Close()
            Return docXML
        Catch ex As Exception
            ' Any failure in a writer or in Load reaches the caller, for example a missing "DATOS"
            ' table.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Used when there is neither a client nor a previous invoice: Intervinientes holds only the
    ''' Emisor, and Firma2 holds only Programa. It expects a writer that has not written anything
    ''' yet, because it starts the document itself.
    ''' </summary>
    Private Sub Modificagen(xmlW As XmlTextWriter)
        Try
            xmlW.WriteStartDocument()

            xmlW.WriteStartElement("FacturaElectronica")
            ' Because this declares a default namespace on the root, the loaded document places
            ' every unprefixed element in that namespace. Lookups on the result need a namespace
            ' manager.
            xmlW.WriteAttributeString("xmlns", "https://cdn.comprobanteselectronicos.go.cr/xml-schemas/v4.3/facturaElectronica")

            'clave
            xmlW.WriteStartElement("Clave")
            xmlW.WriteElementString("CodigoPais", "506")
            xmlW.WriteEndElement() 'clave

            'emisor
            xmlW.WriteStartElement("Intervinientes")
            xmlW.WriteStartElement("Emisor")
            xmlW.WriteElementString("Nombre", emisor.Identificacion_Numero)
            xmlW.WriteElementString("Identificacion", emisor.Nombre)
            xmlW.WriteEndElement() 'emisor
            xmlW.WriteEndElement()

            'datos del comprobante
            xmlW.WriteStartElement("Comprobante")
            xmlW.WriteStartElement("Encabezado")
            xmlW.WriteElementString("CondicionVenta", serie)
            xmlW.WriteElementString("NumeroConsecutivo", numeroConsecutivo)
            ' Both dates read the local clock at the moment of writing. The rectified invoice's
            ' date from the constructor goes only into Rectificada.
            xmlW.WriteElementString("FechaFactura", DateTime.Now.ToString("yyyy-MM-dd"))
            xmlW.WriteElementString("FechaEmision", DateTime.Now.ToString("yyyy-MM-dd"))
            ' ClaveEnvio and Actividades2 are written only by the two writers without a Receptor,
            ' that is, this one and SinCliente.
            xmlW.WriteElementString("ClaveEnvio", "1")
            xmlW.WriteElementString("Actividades2", "1")
            ' TipoDoc carries the rectification code given to the constructor. Numero is always
            ' the literal "1".
            xmlW.WriteStartElement("InformacionReferencia")
            xmlW.WriteElementString("TipoDoc", codigoret)
            xmlW.WriteElementString("Numero", "1")
            xmlW.WriteEndElement()

            'informacion de las retificaciones
            xmlW.WriteStartElement("Rectificaciones")
            xmlW.WriteStartElement("Rectificada")
            xmlW.WriteElementString("CondicionVenta", serieRet)
            xmlW.WriteElementString("NumeroConsecutivo", numeroRetificado)
            xmlW.WriteElementString("FechaFactura", fechatRet)
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            ' Rectificada and Rectificaciones were closed just above, so this close ends
            ' Encabezado. Each start needs its own close, or the following blocks land at the
            ' wrong depth.
            xmlW.WriteEndElement() 'encabezado

            'elementos de la factura----
            xmlW.WriteStartElement("Detalle")
            xmlW.WriteElementString("Descripcion", "Venta")
            xmlW.WriteStartElement("Lineas")
            ' Writes one Linea per row, in table order, and an empty table gives an empty Lineas
            ' element. If the table is missing, Tables("DATOS") returns Nothing and reading Rows
            ' throws; a missing column throws when the row is indexed.
            For Each fila As DataRow In dsDetalle.Tables("DATOS").Rows
                xmlW.WriteStartElement("Linea")
                ' Unlike the amounts, this value goes through ToString under the current culture,
                ' so its decimal separator follows the machine's settings.
                xmlW.WriteElementString("PorcDes2", fila("PORCDES2").ToString)
                ' Commas are dropped first, then the point becomes a comma: "1,234.50" becomes
                ' "1234.50" and then "1234,50". Doing the two replacements in the other order
                ' would also remove the decimal separator, giving "123450". ImporteXml writes a
                ' number with a point whatever the machine's culture.
                xmlW.WriteElementString("MontoDes2", ImporteXml(fila("MONTODES2")))
                xmlW.WriteElementString("Valor3", ImporteXml(fila("VALOR3")))
                xmlW.WriteElementString("Valor4", ImporteXml(fila("VALOR4")))
                xmlW.WriteElementString("Valor5", ImporteXml(fila("VALOR5")))
                xmlW.WriteEndElement()
            Next

            ' This close ends Lineas, not Detalle, so TotalVenta, TotalIRPF and Regimenes are
            ' still written inside Detalle.
            xmlW.WriteEndElement() 'detalle factura

            xmlW.WriteElementString("TotalVenta", ImporteXml(TotalVenta))
            ' TotalVenta is always written, while TotalIRPF is written only when the stored amount
            ' is non-zero.
            If totalIRPF <> 0 Then
                xmlW.WriteElementString("TotalIRPF", ImporteXml(totalIRPF))
            End If

            xmlW.WriteStartElement("Regimenes")
            xmlW.WriteStartElement("DatosEnvio")
            xmlW.WriteElementString("Arribo2", regimenIva)
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            ' Ends Detalle, which stays a child of Comprobante, so the Desglose block that follows
            ' is its sibling.
            xmlW.WriteEndElement() 'detalle

            'desglose de impuestos
            xmlW.WriteStartElement("Desglose")
            xmlW.WriteStartElement("DatosDesglose")
            xmlW.WriteStartElement("Operaciones")
            xmlW.WriteStartElement("Operacion")
            xmlW.WriteStartElement("Impuestos")
            xmlW.WriteElementString("TipoOperacion", "01")
            xmlW.WriteStartElement("LineasImpuesto")
            ' Writes one LineaImpuesto per "DESGLOSE" row, each repeating the same regimenSimEq,
            ' under a single Operacion whose TipoOperacion is always "01".
            For Each filaDesglose As DataRow In dsDesglose.Tables("DESGLOSE").Rows
                xmlW.WriteStartElement("LineaImpuesto")
                xmlW.WriteElementString("Importe1", ImporteXml(filaDesglose("IMPORTE1")))
                xmlW.WriteElementString("Importe2", ImporteXml(filaDesglose("IMPORTE2")))
                xmlW.WriteElementString("Importe3", ImporteXml(filaDesglose("IMPORTE3")))
                xmlW.WriteElementString("Regimen", regimenSimEq)
                xmlW.WriteEndElement()
            Next
            ' The seven closes unwind, in order, LineasImpuesto, Impuestos, Operacion,
            ' Operaciones, DatosDesglose, Desglose and Comprobante. Adding or removing a start
            ' element above means changing this count.
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement() 'comprobante

            'programa de facturacion
            xmlW.WriteStartElement("Firma2")
            xmlW.WriteStartElement("Programa")
            xmlW.WriteElementString("LicenciaPrograma", Licencia)
            xmlW.WriteStartElement("RUCEmisor")
            xmlW.WriteElementString("Nombre", cifEmpresa) 'rif de la empresa
            xmlW.WriteEndElement()
            xmlW.WriteElementString("NombreProgramaFacturacion", NombreProg) 'NOMBRE PROGRAMA
            xmlW.WriteElementString("VersionProgramaFacturacion", versionProg) 'VERSION PROGRAMA
            xmlW.WriteEndElement()
            xmlW.WriteEndElement() 'firma

            ' WriteEndDocument closes the root FacturaElectronica. Flush pushes any buffered
            ' output into the MemoryStream before CreaXMLFacturaElectronica rewinds it and loads
            ' it.
            xmlW.WriteEndDocument()
            xmlW.Flush()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Used when there is no client but NumeroFacturaAn is above zero. The tree is the same as
    ''' Modificagen's, plus a Firma block inside Firma2, ahead of Programa, that carries the
    ''' previous invoice's data.
    ''' </summary>
    Private Sub SinCliente(xmlW As XmlTextWriter)
        Try
            xmlW.WriteStartDocument()

            xmlW.WriteStartElement("FacturaElectronica")
            xmlW.WriteAttributeString("xmlns", "https://cdn.comprobanteselectronicos.go.cr/xml-schemas/v4.3/facturaElectronica")

            'clave
            xmlW.WriteStartElement("Clave")
            xmlW.WriteElementString("CodigoPais", "506")
            xmlW.WriteEndElement() 'clave

            'emisor
            xmlW.WriteStartElement("Intervinientes")
            xmlW.WriteStartElement("Emisor")
            xmlW.WriteElementString("Nombre", emisor.Identificacion_Numero)
            xmlW.WriteElementString("Identificacion", emisor.Nombre)
            xmlW.WriteEndElement() 'emisor
            ' Only the Emisor goes into Intervinientes here, because no Receptor is written on
            ' this path.
            xmlW.WriteEndElement()

            'datos del comprobante
            xmlW.WriteStartElement("Comprobante")
            xmlW.WriteStartElement("Encabezado")
            xmlW.WriteElementString("CondicionVenta", serie)
            xmlW.WriteElementString("NumeroConsecutivo", numeroConsecutivo)
            xmlW.WriteElementString("FechaFactura", DateTime.Now.ToString("yyyy-MM-dd"))
            xmlW.WriteElementString("FechaEmision", DateTime.Now.ToString("yyyy-MM-dd"))
            xmlW.WriteElementString("ClaveEnvio", "1")
            xmlW.WriteElementString("Actividades2", "1")
            xmlW.WriteStartElement("InformacionReferencia")
            xmlW.WriteElementString("TipoDoc", codigoret)
            xmlW.WriteElementString("Numero", "1")
            xmlW.WriteEndElement()

            'informacion de las retificaciones
            xmlW.WriteStartElement("Rectificaciones")
            xmlW.WriteStartElement("Rectificada")
            xmlW.WriteElementString("CondicionVenta", serieRet)
            xmlW.WriteElementString("NumeroConsecutivo", numeroRetificado)
            xmlW.WriteElementString("FechaFactura", fechatRet)
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement() 'encabezado

            'elementos de la factura----
            xmlW.WriteStartElement("Detalle")
            xmlW.WriteElementString("Descripcion", "Venta")
            xmlW.WriteStartElement("Lineas")
            For Each fila As DataRow In dsDetalle.Tables("DATOS").Rows
                xmlW.WriteStartElement("Linea")
                xmlW.WriteElementString("PorcDes2", fila("PORCDES2").ToString)
                xmlW.WriteElementString("MontoDes2", ImporteXml(fila("MONTODES2")))
                xmlW.WriteElementString("Valor3", ImporteXml(fila("VALOR3")))
                xmlW.WriteElementString("Valor4", ImporteXml(fila("VALOR4")))
                xmlW.WriteElementString("Valor5", ImporteXml(fila("VALOR5")))
                xmlW.WriteEndElement()
            Next

            xmlW.WriteEndElement() 'detalle factura

            ' Amounts come out with a comma as the decimal separator: a TotalVenta of 1234.50 is
            ' written as "1234,50".
            xmlW.WriteElementString("TotalVenta", ImporteXml(TotalVenta))
            If totalIRPF <> 0 Then
                xmlW.WriteElementString("TotalIRPF", ImporteXml(totalIRPF))
            End If

            xmlW.WriteStartElement("Regimenes")
            xmlW.WriteStartElement("DatosEnvio")
            xmlW.WriteElementString("Arribo2", regimenIva)
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement() 'detalle

            'desglose de impuestos
            xmlW.WriteStartElement("Desglose")
            xmlW.WriteStartElement("DatosDesglose")
            xmlW.WriteStartElement("Operaciones")
            xmlW.WriteStartElement("Operacion")
            xmlW.WriteStartElement("Impuestos")
            xmlW.WriteElementString("TipoOperacion", "01")
            xmlW.WriteStartElement("LineasImpuesto")
            For Each filaDesglose As DataRow In dsDesglose.Tables("DESGLOSE").Rows
                xmlW.WriteStartElement("LineaImpuesto")
                xmlW.WriteElementString("Importe1", ImporteXml(filaDesglose("IMPORTE1")))
                xmlW.WriteElementString("Importe2", ImporteXml(filaDesglose("IMPORTE2")))
                xmlW.WriteElementString("Importe3", ImporteXml(filaDesglose("IMPORTE3")))
                xmlW.WriteElementString("Regimen", regimenSimEq)
                xmlW.WriteEndElement()
            Next
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement() 'comprobante

            'factura anterior y programa de facturacion
            xmlW.WriteStartElement("Firma2")
            ' Firma and Programa are siblings inside Firma2. Programa has to follow Firma, as in
            ' GeneraConCliente.
            xmlW.WriteStartElement("Firma")
            ' serieHamburgo carries the previous invoice's series. serieBremen, two lines below,
            ' carries FechaFacturaAn, the previous date as the caller supplied it.
            xmlW.WriteElementString("serieHamburgo", serieFacturaAn)
            ' The Long is turned into a string implicitly, with no group separators, so 1234 is
            ' written as "1234".
            xmlW.WriteElementString("NumeroLibre", NumeroFacturaAn)
            xmlW.WriteElementString("serieBremen", FechaFacturaAn)
            ' The previous signature is written as element text; WriteElementString escapes
            ' characters such as & and < in it.
            xmlW.WriteElementString("Certificado", signatureFacturaAn)
            xmlW.WriteEndElement()
            xmlW.WriteStartElement("Programa")
            xmlW.WriteElementString("LicenciaPrograma", Licencia)
            xmlW.WriteStartElement("RUCEmisor")
            xmlW.WriteElementString("Nombre", cifEmpresa) 'rif de la empresa
            xmlW.WriteEndElement()
            xmlW.WriteElementString("NombreProgramaFacturacion", NombreProg) 'NOMBRE PROGRAMA
            xmlW.WriteElementString("VersionProgramaFacturacion", versionProg) 'VERSION PROGRAMA
            xmlW.WriteEndElement()
            xmlW.WriteEndElement() 'firma

            xmlW.WriteEndDocument()
            xmlW.Flush()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Used when there is a client and NumeroFacturaAn is above zero. It writes both optional
    ''' blocks, Receptores and Firma. Its Encabezado has no ClaveEnvio or Actividades2 elements.
    ''' </summary>
    Private Sub GeneraConCliente(xmlW As XmlTextWriter)
        Try
            xmlW.WriteStartDocument()
            xmlW.WriteStartElement("FacturaElectronica")
            xmlW.WriteAttributeString("xmlns", "https://cdn.comprobanteselectronicos.go.cr/xml-schemas/v4.3/facturaElectronica")

            'clave
            xmlW.WriteStartElement("Clave")
            xmlW.WriteElementString("CodigoPais", "506")
            xmlW.WriteEndElement() 'clave

            'emisor
            xmlW.WriteStartElement("Intervinientes")
            xmlW.WriteStartElement("Emisor")
            xmlW.WriteElementString("Nombre", emisor.Identificacion_Numero)
            xmlW.WriteElementString("Identificacion", emisor.Nombre)
            ' Closes only Emisor. Intervinientes stays open so that Receptores nests inside it,
            ' and it is closed after the Receptor.
            xmlW.WriteEndElement() 'emisor

            'Receptor
            xmlW.WriteStartElement("Receptores")
            xmlW.WriteStartElement("Receptor")
            ' As with the emisor, Identificacion_Numero is written under Nombre and Nombre under
            ' Identificacion.
            xmlW.WriteElementString("Nombre", receptor.Identificacion_Numero)
            xmlW.WriteElementString("Identificacion", receptor.Nombre)
            xmlW.WriteElementString("CP", receptor.CP)
            xmlW.WriteElementString("Direccion", receptor.Direccion)
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            ' Three closes here end Receptor, Receptores and Intervinientes, in that order.
            xmlW.WriteEndElement()

            'datos del comprobante
            xmlW.WriteStartElement("Comprobante")
            xmlW.WriteStartElement("Encabezado")
            xmlW.WriteElementString("CondicionVenta", serie)
            xmlW.WriteElementString("NumeroConsecutivo", numeroConsecutivo)
            xmlW.WriteElementString("FechaFactura", DateTime.Now.ToString("yyyy-MM-dd"))
            xmlW.WriteElementString("FechaEmision", DateTime.Now.ToString("yyyy-MM-dd"))
            ' Follows FechaEmision directly, because the client variants do not write ClaveEnvio
            ' or Actividades2.
            xmlW.WriteStartElement("InformacionReferencia")
            xmlW.WriteElementString("TipoDoc", codigoret)
            xmlW.WriteElementString("Numero", "1")
            xmlW.WriteEndElement()

            'informacion de las retificaciones
            xmlW.WriteStartElement("Rectificaciones")
            xmlW.WriteStartElement("Rectificada")
            xmlW.WriteElementString("CondicionVenta", serieRet)
            xmlW.WriteElementString("NumeroConsecutivo", numeroRetificado)
            xmlW.WriteElementString("FechaFactura", fechatRet)
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement() 'encabezado

            'elementos de la factura----
            xmlW.WriteStartElement("Detalle")
            xmlW.WriteElementString("Descripcion", "Venta")
            xmlW.WriteStartElement("Lineas")
            ' These are the same detail lines and the same preconditions on "DATOS" as in
            ' Modificagen.
            For Each fila As DataRow In dsDetalle.Tables("DATOS").Rows
                xmlW.WriteStartElement("Linea")
                xmlW.WriteElementString("PorcDes2", fila("PORCDES2").ToString)
                xmlW.WriteElementString("MontoDes2", ImporteXml(fila("MONTODES2")))
                xmlW.WriteElementString("Valor3", ImporteXml(fila("VALOR3")))
                xmlW.WriteElementString("Valor4", ImporteXml(fila("VALOR4")))
                xmlW.WriteElementString("Valor5", ImporteXml(fila("VALOR5")))
                xmlW.WriteEndElement()
            Next

            xmlW.WriteEndElement() 'detalle factura

            xmlW.WriteElementString("TotalVenta", ImporteXml(TotalVenta))
            If totalIRPF <> 0 Then
                xmlW.WriteElementString("TotalIRPF", ImporteXml(totalIRPF))
            End If

            xmlW.WriteStartElement("Regimenes")
            xmlW.WriteStartElement("DatosEnvio")
            xmlW.WriteElementString("Arribo2", regimenIva)
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement() 'detalle

            'desglose de impuestos
            xmlW.WriteStartElement("Desglose")
            xmlW.WriteStartElement("DatosDesglose")
            xmlW.WriteStartElement("Operaciones")
            xmlW.WriteStartElement("Operacion")
            xmlW.WriteStartElement("Impuestos")
            xmlW.WriteElementString("TipoOperacion", "01")
            xmlW.WriteStartElement("LineasImpuesto")
            ' This is the same "DESGLOSE" breakdown as in the other writers; an empty table gives
            ' an empty LineasImpuesto.
            For Each filaDesglose As DataRow In dsDesglose.Tables("DESGLOSE").Rows
                xmlW.WriteStartElement("LineaImpuesto")
                xmlW.WriteElementString("Importe1", ImporteXml(filaDesglose("IMPORTE1")))
                xmlW.WriteElementString("Importe2", ImporteXml(filaDesglose("IMPORTE2")))
                xmlW.WriteElementString("Importe3", ImporteXml(filaDesglose("IMPORTE3")))
                xmlW.WriteElementString("Regimen", regimenSimEq)
                xmlW.WriteEndElement()
            Next
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement() 'comprobante

            'factura anterior y programa de facturacion
            xmlW.WriteStartElement("Firma2")
            xmlW.WriteStartElement("Firma")
            xmlW.WriteElementString("serieHamburgo", serieFacturaAn)
            ' NumeroFacturaAn is above zero on this path, because CreaXMLFacturaElectronica
            ' selects this writer only in that case.
            xmlW.WriteElementString("NumeroLibre", NumeroFacturaAn)
            xmlW.WriteElementString("serieBremen", FechaFacturaAn)
            xmlW.WriteElementString("Certificado", signatureFacturaAn)
            xmlW.WriteEndElement()
            xmlW.WriteStartElement("Programa")
            xmlW.WriteElementString("LicenciaPrograma", Licencia)
            xmlW.WriteStartElement("RUCEmisor")
            xmlW.WriteElementString("Nombre", cifEmpresa) 'rif de la empresa
            xmlW.WriteEndElement()
            xmlW.WriteElementString("NombreProgramaFacturacion", NombreProg) 'NOMBRE PROGRAMA
            xmlW.WriteElementString("VersionProgramaFacturacion", versionProg) 'VERSION PROGRAMA
            xmlW.WriteEndElement()
            xmlW.WriteEndElement() 'firma

            xmlW.WriteEndDocument()
            xmlW.Flush()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Used when there is a client but NumeroFacturaAn is zero or less. It writes the Receptores
    ''' block but no Firma block, and its Encabezado omits ClaveEnvio and Actividades2.
    ''' </summary>
    Private Sub DespCliete(xmlW As XmlTextWriter)
        Try
            xmlW.WriteStartDocument()
            xmlW.WriteStartElement("FacturaElectronica")
            xmlW.WriteAttributeString("xmlns", "https://cdn.comprobanteselectronicos.go.cr/xml-schemas/v4.3/facturaElectronica")

            'clave
            xmlW.WriteStartElement("Clave")
            xmlW.WriteElementString("CodigoPais", "506")
            xmlW.WriteEndElement() 'clave

            'emisor
            xmlW.WriteStartElement("Intervinientes")
            xmlW.WriteStartElement("Emisor")
            xmlW.WriteElementString("Nombre", emisor.Identificacion_Numero)
            xmlW.WriteElementString("Identificacion", emisor.Nombre)
            xmlW.WriteEndElement() 'emisor

            'Receptor
            xmlW.WriteStartElement("Receptores")
            xmlW.WriteStartElement("Receptor")
            xmlW.WriteElementString("Nombre", receptor.Identificacion_Numero)
            xmlW.WriteElementString("Identificacion", receptor.Nombre)
            xmlW.WriteElementString("CP", receptor.CP)
            xmlW.WriteElementString("Direccion", receptor.Direccion)
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()

            'datos del comprobante
            xmlW.WriteStartElement("Comprobante")
            xmlW.WriteStartElement("Encabezado")
            xmlW.WriteElementString("CondicionVenta", serie)
            xmlW.WriteElementString("NumeroConsecutivo", numeroConsecutivo)
            xmlW.WriteElementString("FechaFactura", DateTime.Now.ToString("yyyy-MM-dd"))
            ' Like the other writers, it stamps the current local date rather than a date passed
            ' in.
            xmlW.WriteElementString("FechaEmision", DateTime.Now.ToString("yyyy-MM-dd"))
            'Informacion referencia
            xmlW.WriteStartElement("InformacionReferencia")
            xmlW.WriteElementString("TipoDoc", codigoret)
            xmlW.WriteElementString("Numero", "1")
            xmlW.WriteEndElement()

            'informacion de las retificaciones
            xmlW.WriteStartElement("Rectificaciones")
            xmlW.WriteStartElement("Rectificada")
            xmlW.WriteElementString("CondicionVenta", serieRet)
            xmlW.WriteElementString("NumeroConsecutivo", numeroRetificado)
            xmlW.WriteElementString("FechaFactura", fechatRet)
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement() 'encabezado

            'elementos de la factura----
            xmlW.WriteStartElement("Detalle")
            xmlW.WriteElementString("Descripcion", "Venta")
            xmlW.WriteStartElement("Lineas")
            For Each fila As DataRow In dsDetalle.Tables("DATOS").Rows
                xmlW.WriteStartElement("Linea")
                xmlW.WriteElementString("PorcDes2", fila("PORCDES2").ToString)
                xmlW.WriteElementString("MontoDes2", ImporteXml(fila("MONTODES2")))
                xmlW.WriteElementString("Valor3", ImporteXml(fila("VALOR3")))
                xmlW.WriteElementString("Valor4", ImporteXml(fila("VALOR4")))
                xmlW.WriteElementString("Valor5", ImporteXml(fila("VALOR5")))
                xmlW.WriteEndElement()
            Next

            xmlW.WriteEndElement() 'detalle factura

            ' TotalVenta is the constructor value already rounded to two decimals, formatted by
            ' ImporteXml.
            xmlW.WriteElementString("TotalVenta", ImporteXml(TotalVenta))
            If totalIRPF <> 0 Then
                xmlW.WriteElementString("TotalIRPF", ImporteXml(totalIRPF))
            End If

            xmlW.WriteStartElement("Regimenes")
            xmlW.WriteStartElement("DatosEnvio")
            xmlW.WriteElementString("Arribo2", regimenIva)
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement() 'detalle

            'desglose de impuestos
            xmlW.WriteStartElement("Desglose")
            xmlW.WriteStartElement("DatosDesglose")
            xmlW.WriteStartElement("Operaciones")
            xmlW.WriteStartElement("Operacion")
            xmlW.WriteStartElement("Impuestos")
            xmlW.WriteElementString("TipoOperacion", "01")
            xmlW.WriteStartElement("LineasImpuesto")
            ' Each row needs IMPORTE1, IMPORTE2 and IMPORTE3; regimenSimEq is repeated in every
            ' row.
            For Each filaDesglose As DataRow In dsDesglose.Tables("DESGLOSE").Rows
                xmlW.WriteStartElement("LineaImpuesto")
                xmlW.WriteElementString("Importe1", ImporteXml(filaDesglose("IMPORTE1")))
                xmlW.WriteElementString("Importe2", ImporteXml(filaDesglose("IMPORTE2")))
                xmlW.WriteElementString("Importe3", ImporteXml(filaDesglose("IMPORTE3")))
                xmlW.WriteElementString("Regimen", regimenSimEq)
                xmlW.WriteEndElement()
            Next
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement()
            xmlW.WriteEndElement() 'comprobante

            'programa de facturacion
            xmlW.WriteStartElement("Firma2")
            xmlW.WriteStartElement("Programa")
            xmlW.WriteElementString("LicenciaPrograma", Licencia)
            xmlW.WriteStartElement("RUCEmisor")
            xmlW.WriteElementString("Nombre", cifEmpresa) 'rif de la empresa
            xmlW.WriteEndElement()
            xmlW.WriteElementString("NombreProgramaFacturacion", NombreProg) 'NOMBRE PROGRAMA
            xmlW.WriteElementString("VersionProgramaFacturacion", versionProg) 'VERSION PROGRAMA
            xmlW.WriteEndElement()
            xmlW.WriteEndElement() 'firma

            xmlW.WriteEndDocument()
            xmlW.Flush()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>An amount as the XML expects it; see the comment on MontoDes2.</summary>
    Private Shared Function ImporteXml(valor As Object) As String
        ' The invariant culture writes a Decimal such as 1234.50 as "1234.50": no commas are
        ' removed, and the point becomes a comma, giving "1234,50". A string value "1,234.50"
        ' passes through unchanged, loses its comma and ends as "1234,50". A string value must
        ' therefore use a point for decimals, because "12,5" would become "125". DBNull converts
        ' to an empty string, which gives an empty element.
        Return Convert.ToString(valor, System.Globalization.CultureInfo.InvariantCulture).Replace(",", "").Replace(".", ",")
    End Function
End Class
