' Builds the XML for an electronic invoice by streaming elements through a caller-supplied
' XmlTextWriter, reading only the private fields of this partial class. Those fields (issuer,
' receiver, dates, item DataSet, totals, stamp and reference data) must be filled before
' ArmaXMLFacturaV2 runs. The method writes the root with its namespace declarations. It then
' writes a nested header holding the issuer, document identification, receivers, item lines,
' totals, an optional stamp block and one reference block. Finally it closes every open element
' and flushes the writer, but does not close it.
Imports System.Xml
Imports System.Data.SqlClient

Imports ThoughtWorks.QRCode
Imports System.Drawing.Imaging
Imports System.Web

Partial Public Class FacturaElectronicaVF
    Private DocConsecutivoCaja As String
    Private DocEstado As String
    ''' <summary>
    ''' Its name and number are written three times: in Emisor, in IdDoc and inside the stamp block.
    ''' </summary>
    Private Emisor As EmisorPV
    Private Receptor As ReceptorPV
    Private ReferenciaDe_CodigoTipoDoc As String
    ''' <summary>
    ''' Must contain a table named DETALLE_V with columns Cantidad, PrecioUnitario and Precio.
    ''' Otherwise the loop fails and the error surfaces through the catch at the end of the method.
    ''' </summary>
    Private m_detalle As DataSet
    Private MontoExento As Decimal
    Private MontoNeto As Decimal
    Private TipoFirmaTED As String
    Private FirmaTED As String
    Private ConsecutivoTED As String
    Private Referencia_Razon As String
    Private Referencia_Numero As String
    Private DocSerie As String
    ''' <summary>
    ''' The stamp block is written only when this is above zero and TipoFirmaTED is non-empty.
    ''' </summary>
    Private FolioTED As Long
    Private Referencia_Codigo As String
    Private DocFechaEmision As DateTime
    Private Referencia_TipoDoc As String
    Private DocNombreItem As String
    ''' <summary>
    ''' Compared with DocFechaEmision, time of day included, to decide whether FchVenc is written.
    ''' </summary>
    Private Referencia_FechaEmision As DateTime

    Private Sub ArmaXMLFacturaV2(ByVal writer As XmlTextWriter)

        Try

            writer.WriteStartDocument()

            writer.WriteStartElement("ns", "FacturaElectronica", "http://facturacion.example/cl/mensajes/facturaelectronica/serviciosWS")
            ' Later elements pass Nothing as their namespace, so the writer resolves the ns, xsi
            ' and dte prefixes from these declarations on the root; without them those calls would
            ' fail.
            writer.WriteAttributeString("xmlns", "ns", Nothing, "http://facturacion.example/cl/mensajes/facturaelectronica/serviciosWS")
            writer.WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema-instance")
            writer.WriteAttributeString("xmlns", "dte", Nothing, "http://www.sii.cl/SiiDte")
            writer.WriteAttributeString("xmlns", "xsd", Nothing, "http://www.w3.org/2001/XMLSchema")

            writer.WriteStartElement("ns", "Documento", Nothing)
            ' Documento is closed at once, so it stays empty and Encabezado becomes its sibling.
            writer.WriteEndElement()

            '************************DATOS DOCUMENTO *********************************
            writer.WriteStartElement("ns", "Encabezado", Nothing)
            writer.WriteStartElement("xsi", "Solicitud", Nothing)
            writer.WriteStartElement("xsi", "Datos", Nothing)
            'DATOS RELATIVOS AL EMISOR
            writer.WriteStartElement("dte", "Emisor", Nothing)
            writer.WriteElementString("dte", "RznSoc", Nothing, Emisor.Nombre)
            writer.WriteElementString("dte", "RUTEmisor", Nothing, Emisor.Identificacion_Numero)
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement("xsi", "DatosDocumento", Nothing)
            writer.WriteStartElement("dte", "IdDoc", Nothing)
            writer.WriteElementString("dte", "TipoDTE", Nothing, "33")
            writer.WriteStartElement("dte", "Identificacion", Nothing)
            writer.WriteElementString("dte", "RutEmisor", Nothing, Emisor.Identificacion_Numero)
            ' Serie and cash-register consecutive are joined with no separator, e.g. "A" and
            ' "0001" give "A0001".
            writer.WriteElementString("dte", "RUTRecep", Nothing, DocSerie & DocConsecutivoCaja)
            writer.WriteElementString("dte", "FchEmis", Nothing, DocFechaEmision.ToString("yyyy-MM-dd"))
            writer.WriteEndElement()

            writer.WriteElementString("dte", "RznSocEmisor", Nothing, Emisor.Nombre)
            writer.WriteElementString("dte", "TipoMoneda", Nothing, "CLP")
            ' When both dates are equal this element is omitted entirely rather than written
            ' empty.
            If DocFechaEmision <> Referencia_FechaEmision Then writer.WriteElementString("dte", "FchVenc", Nothing, Referencia_FechaEmision.ToString("yyyy-MM-dd"))
            writer.WriteElementString("dte", "FmaPago", Nothing, "1")

            writer.WriteStartElement("dte", "Receptores", Nothing)
            writer.WriteStartElement("dte", "Receptor", Nothing)
            If Not String.IsNullOrEmpty(Receptor.Nombre) Then writer.WriteElementString("dte", "RznSoc", Nothing, Receptor.Nombre)
            ' A foreign receiver gets an Extranjero block in place of the plain number. Each
            ' optional value is skipped when null or empty.
            If Not Receptor.Esextranjero Then
                If Not String.IsNullOrEmpty(Receptor.Identificacion_Numero) Then writer.WriteElementString("dte", "RUTEmisor", Nothing, Receptor.Identificacion_Numero)
            Else
                writer.WriteStartElement("dte", "Extranjero", Nothing)
                If Not String.IsNullOrEmpty(Receptor.CodigoPais) Then writer.WriteElementString("dte", "Nacionalidad", Nothing, Receptor.CodigoPais)
                If Not String.IsNullOrEmpty(Receptor.Identificacion_Tipo) Then writer.WriteElementString("dte", "TipoDocID", Nothing, Receptor.Identificacion_Tipo)
                If Not String.IsNullOrEmpty(Receptor.Identificacion_Numero) Then writer.WriteElementString("dte", "NumId", Nothing, Receptor.Identificacion_Numero)
                writer.WriteEndElement()
            End If
            writer.WriteEndElement()
            writer.WriteEndElement()

            'ENCABEZADOS DE CADA ITEM
            writer.WriteStartElement("dte", "Detalle", Nothing)

            For Each dr As DataRow In m_detalle.Tables("DETALLE_V").Rows

                writer.WriteStartElement("dte", "Item", Nothing)
                writer.WriteElementString("dte", "NmbItem", Nothing, DocNombreItem)
                writer.WriteElementString("dte", "DscItem", Nothing, "Servicio")
                ' Invariant formatting gives a dot decimal, which is then turned into a comma,
                ' e.g. 12.5 becomes "12,5".
                writer.WriteElementString("dte", "QtyItem", Nothing, Convert.ToString(dr("Cantidad"), System.Globalization.CultureInfo.InvariantCulture).Replace(",", "").Replace(".", ","))
                ' Unlike QtyItem, this value and Precio are formatted with the current thread
                ' culture before dots become commas.
                writer.WriteElementString("dte", "PrcItem", Nothing, dr("PrecioUnitario").ToString.Replace(".", ","))
                writer.WriteElementString("dte", "VlrCodigo", Nothing, dr("Precio").ToString.Replace(".", ","))

                writer.WriteEndElement()
            Next
            writer.WriteEndElement()
            'VALORES TOTALES DE LA FACTURA
            writer.WriteElementString("dte", "MntNeto", Nothing, MontoNeto.ToString(System.Globalization.CultureInfo.InvariantCulture).Replace(",", "").Replace(".", ","))
            writer.WriteElementString("dte", "MntExe", Nothing, MontoExento.ToString(System.Globalization.CultureInfo.InvariantCulture).Replace(",", "").Replace(".", ","))
            ' Ted is always written; it stays empty when the stamp data is incomplete.
            writer.WriteStartElement("dte", "Ted", Nothing)
            'TIMBRE ELECTRONICO
            If Not String.IsNullOrEmpty(TipoFirmaTED) AndAlso FolioTED > 0 Then
                writer.WriteStartElement("dte", "TmstFirmaTED", Nothing)

                writer.WriteElementString("dte", "RutEmisor", Nothing, Emisor.Identificacion_Numero)
                ' Joins type and folio with a hyphen, e.g. "B" and 15 give "B-15".
                writer.WriteElementString("dte", "RUTRecep", Nothing, TipoFirmaTED & "-" & FolioTED.ToString)
                writer.WriteElementString("dte", "FchEmis", Nothing, FirmaTED)
                If Not String.IsNullOrEmpty(ConsecutivoTED) Then
                    writer.WriteElementString("dte", "IDKTR", Nothing, ConsecutivoTED)
                End If

                writer.WriteEndElement()

            End If
            writer.WriteEndElement()

            ' Exactly one Referencia is written, filled from the Referencia fields plus fixed
            ' values.
            writer.WriteStartElement("dte", "Referencia", Nothing)
            writer.WriteElementString("dte", "RznSoc", Nothing, ReferenciaDe_CodigoTipoDoc)
            writer.WriteElementString("dte", "RUTEmisor", Nothing, Referencia_TipoDoc)
            writer.WriteElementString("dte", "FolioRef", Nothing, Referencia_Numero)
            writer.WriteElementString("dte", "IndGlobal", Nothing, "1")
            writer.WriteElementString("dte", "CodRef", Nothing, Referencia_Codigo)
            writer.WriteElementString("dte", "RazonRef", Nothing, Referencia_Razon)
            writer.WriteElementString("dte", "TpoDocRef", Nothing, "SET")
            writer.WriteElementString("dte", "MntRef", Nothing, "0")
            writer.WriteElementString("dte", "MntImpRef", Nothing, "0")
            writer.WriteEndElement()

            ' Taken from the local clock at writing time, so two runs on the same data differ
            ' here.
            writer.WriteElementString("dte", "TmstFirma", Nothing, DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss"))
            writer.WriteElementString("dte", "Version", Nothing, "1")
            writer.WriteElementString("dte", "IDKTR", Nothing, DocEstado)

            ' These five calls close IdDoc, DatosDocumento, Solicitud, Encabezado and the root, in
            ' that order. Dropping or reordering one would leave the nesting unbalanced before
            ' WriteEndDocument.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndDocument()

            writer.Flush()

        Catch ex As Exception
            ' Any failure, such as a missing DETALLE_V table or an unset Emisor or Receptor,
            ' reaches the caller as a new Exception. Its message is the original message with a
            ' prefix.
            Throw New Exception("Error al armar XML de la factura electrónica: " & ex.Message)
        End Try

    End Sub

End Class
