' Serializes the invoice state held in this class's fields into an XML document rooted at
' fe:AttachedDocument, writing in one forward pass through a caller-supplied XmlTextWriter. The
' fields below must be filled before ConstruirXML is called, along with the issuer, receiver, due
' date and total members it reads. The method only reads this state and never changes it. Output
' order is header, sender, document reference, receiver, one element per data row, totals,
' resolution data and closing identifiers.
Imports System.Data.SqlClient
Imports WSDIAN
Imports System.Data.OleDb
Imports System.Xml.Serialization
Imports System.Xml
Imports FirmaXadesNet
Imports System.Security.Cryptography.Xml
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports ThoughtWorks.QRCode.Codec
Imports System.Data
Imports System.Drawing


Public Partial Class FacturaElectronicaVF
    Dim Prefijo As String
    Dim Consecutivo As String
    ''' <summary>
    ''' Written under RegistrationName in the closing identifier block, separately from
    ''' cufe_cude_descarga.
    ''' </summary>
    Dim CUFE As String
    ''' <summary>
    ''' Must hold the table read by the row loop; if it is Nothing, the loop throws and the error
    ''' comes back wrapped.
    ''' </summary>
    Dim ds As System.Data.DataSet
    Dim TotalIva As Decimal
    Dim ResolucionFacturacion As String
    Dim Qr As String
    Dim NumPedido As String
    Dim MediosdePago As String
    Dim Moneda As String
    Dim cufe_cude_descarga As String
    ''' <summary>
    ''' Must be greater than zero, together with a non-empty ResolucionFacturacion, for the
    ''' resolution values to be written.
    ''' </summary>
    Dim TipoOperacion As Long
    Dim TrackId As String
    ''' <summary>
    ''' Supplies both IssueDate values and is compared with the due date to decide whether that date
    ''' is written.
    ''' </summary>
    Dim FechaFactura As DateTime
    Dim Numerofactura As String
    Dim CodigoQR As String
#Region "Generar XML"


#Region "Generar XML"
    ''' <summary>
    ''' Aqui se construye el contenido del XMl
    ''' </summary>
    ''' <param name="xmlWriter"></param>
    Private Sub ConstruirXML(ByVal xmlWriter As XmlTextWriter)
        Try
            xmlWriter.WriteStartDocument()
            ' Root element; every later start call nests below it until the run of end calls after
            ' the footer unwinds the stack.
            xmlWriter.WriteStartElement("fe", "AttachedDocument", "urn:oasis:names:specification:ubl:schema:xsd:Invoice-2")
            xmlWriter.WriteAttributeString("xmlns", "fe", Nothing, "urn:oasis:names:specification:ubl:schema:xsd:Invoice-2")
            xmlWriter.WriteAttributeString("xmlns", "cac", Nothing, "urn:oasis:names:specification:ubl:schema:xsd:CommonAggregateComponents-2")
            xmlWriter.WriteAttributeString("xmlns", "cbc", Nothing, "urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-2")
            xmlWriter.WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema-instance")
            xmlWriter.WriteStartElement("fe", "UBLExtensions", Nothing)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteStartElement("fe", "Cabecera_Factura", Nothing)
            ' CustomizationID is left open here, so SenderParty, DocumentResponse and everything
            ' after them become its descendants until the final end calls close it.
            xmlWriter.WriteStartElement("cac", "CustomizationID", Nothing)

            xmlWriter.WriteStartElement("cac", "SenderParty", Nothing)
            xmlWriter.WriteStartElement("cbc", "PartyTaxScheme", Nothing)
            xmlWriter.WriteElementString("cbc", "RegistrationName", Nothing, Emisor.Nombre)
            xmlWriter.WriteElementString("cbc", "CompanyID", Nothing, Emisor.Identificacion_Numero)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            'DocumentResponse
            xmlWriter.WriteStartElement("cac", "DocumentResponse", Nothing)
            ' Response also stays open: ResponseTime, DocumentReference, ReceiverParty and all
            ' later blocks up to Consecutivo are written as its children.
            xmlWriter.WriteStartElement("cbc", "Response", Nothing)

            xmlWriter.WriteElementString("cbc", "ResponseTime", Nothing, "00:00:00")
            'DocumentReference
            xmlWriter.WriteStartElement("cbc", "DocumentReference", Nothing)
            xmlWriter.WriteElementString("cbc", "ID", Nothing, Emisor.Identificacion_Numero)

            ' UUID joins the download code with the prefix; for example, cufe_cude_descarga
            ' "abc123" and Prefijo "SETP" give "abc123SETP".
            xmlWriter.WriteElementString("cbc", "UUID", Nothing, cufe_cude_descarga & Prefijo)
            xmlWriter.WriteElementString("cbc", "IssueDate", Nothing, FechaFactura.ToString("yyyy-MM-dd"))
            xmlWriter.WriteEndElement()
            xmlWriter.WriteElementString("cbc", "", Nothing, Emisor.Nombre)
            xmlWriter.WriteElementString("cbc", "", Nothing, "")
            ' The due date is emitted only when it differs from the invoice date, so a sale due
            ' the same day omits it; the comparison uses the full DateTime, including the time.
            If FechaFactura <> FechaVencimiento Then xmlWriter.WriteElementString("cbc", "", Nothing, FechaVencimiento.ToString("yyyy-MM-dd"))
            xmlWriter.WriteElementString("cbc", "", Nothing, "")
            'Datos del adquisidor
            xmlWriter.WriteStartElement("cbc", "ReceiverParty", Nothing)
            xmlWriter.WriteStartElement("cbc", "PartyTaxScheme", Nothing)
            If Not String.IsNullOrEmpty(Receptor.Nombre) Then xmlWriter.WriteElementString("cbc", "RegistrationName", Nothing, Receptor.Nombre)
            ' Domestic receivers get a bare CompanyID; foreign ones get a wrapper holding country
            ' code, id type and number, each skipped when null or empty, so the wrapper can end up
            ' empty.
            If Not Receptor.Esextranjero Then
                If Not String.IsNullOrEmpty(Receptor.Identificacion_Numero) Then xmlWriter.WriteElementString("cbc", "CompanyID", Nothing, Receptor.Identificacion_Numero)
            Else
                xmlWriter.WriteStartElement("cbc", "", Nothing)
                If Not String.IsNullOrEmpty(Receptor.CodigoPais) Then xmlWriter.WriteElementString("cbc", "", Nothing, Receptor.CodigoPais)
                If Not String.IsNullOrEmpty(Receptor.Identificacion_Tipo) Then xmlWriter.WriteElementString("cbc", "", Nothing, Receptor.Identificacion_Tipo)
                If Not String.IsNullOrEmpty(Receptor.Identificacion_Numero) Then xmlWriter.WriteElementString("cbc", "", Nothing, Receptor.Identificacion_Numero)
                xmlWriter.WriteEndElement()
            End If
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteStartElement("cbc", "", Nothing)
            ' Writes one child per row of the dataset table, each repeating the same CodigoQR;
            ' zero rows leave the enclosing element empty.
            For Each fila As DataRow In ds.Tables("").Rows
                xmlWriter.WriteStartElement("cbc", "", Nothing)
                xmlWriter.WriteElementString("cbc", "", Nothing, CodigoQR)
                xmlWriter.WriteElementString("cbc", "", Nothing, "")
                xmlWriter.WriteElementString("cbc", "", Nothing, fila("").ToString().Replace("", "").Replace("", ""))
                xmlWriter.WriteElementString("cbc", "", Nothing, fila("").ToString().Replace("", ""))
                xmlWriter.WriteElementString("cbc", "", Nothing, fila("").ToString().Replace("", ""))
                xmlWriter.WriteEndElement()
            Next
            xmlWriter.WriteEndElement()
            xmlWriter.WriteElementString("cbc", "", Nothing, TotalFactura.ToString().Replace("", "").Replace("", ""))
            xmlWriter.WriteElementString("cbc", "", Nothing, TotalIva.ToString().Replace("", "").Replace("", ""))
            ' The ResolucionFacturacion wrapper is always written; its inner
            ' ResolucionFacturacionValor appears only when a resolution text exists and
            ' TipoOperacion is positive, and the wrapper stays empty otherwise.
            xmlWriter.WriteStartElement("cbc", "ResolucionFacturacion", Nothing)
            If Not String.IsNullOrEmpty(ResolucionFacturacion) AndAlso TipoOperacion > 0L Then
                xmlWriter.WriteStartElement("cbc", "ResolucionFacturacionValor", Nothing)
                xmlWriter.WriteElementString("cbc", "ID", Nothing, Emisor.Identificacion_Numero)
                ' UUID combines the resolution text with the operation type number rendered by
                ' ToString.
                xmlWriter.WriteElementString("cbc", "UUID", Nothing, ResolucionFacturacion & "" & TipoOperacion.ToString())
                xmlWriter.WriteElementString("cbc", "IssueDate", Nothing, FechaFactura.ToString("yyyy-MM-dd"))
                If Not String.IsNullOrEmpty(NumPedido) Then xmlWriter.WriteElementString("cbc", "", Nothing, NumPedido)
                xmlWriter.WriteEndElement()
            End If
            xmlWriter.WriteEndElement()
            xmlWriter.WriteStartElement("cbc", "", Nothing)
            xmlWriter.WriteElementString("cbc", "RegistrationName", Nothing, CUFE)
            xmlWriter.WriteElementString("cbc", "CompanyID", Nothing, Numerofactura)
            xmlWriter.WriteElementString("cbc", "", Nothing, Moneda)
            xmlWriter.WriteElementString("cbc", "", Nothing, "")
            xmlWriter.WriteElementString("cbc", "", Nothing, TrackId)
            xmlWriter.WriteElementString("cbc", "", Nothing, MediosdePago)
            xmlWriter.WriteElementString("cbc", "", Nothing, "")
            xmlWriter.WriteElementString("cbc", "", Nothing, "")
            xmlWriter.WriteElementString("cbc", "", Nothing, "")
            xmlWriter.WriteEndElement()
            ' Takes the timestamp from the clock at generation time rather than from FechaFactura,
            ' so regenerating the same invoice changes this value.
            xmlWriter.WriteElementString("cbc", "", Nothing, DateTime.Now.ToString(""))
            xmlWriter.WriteElementString("cbc", "", Nothing, "")
            xmlWriter.WriteElementString("cbc", "", Nothing, Consecutivo)
            ' These five end calls close, in order, Response, DocumentResponse, CustomizationID,
            ' Cabecera_Factura and the root; adding or removing an unclosed start element above
            ' means adjusting this count.
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndDocument()
            ' Flush pushes buffered output to the underlying stream; the writer is left open, so
            ' the caller remains responsible for closing it.
            xmlWriter.Flush()

        Catch ex As Exception
            ' The new exception keeps only the message text, without the original exception as
            ' inner exception or its stack trace.
            Throw New Exception("Error al generar el XML: " & ex.Message)
        End Try

    End Sub
#End Region

#End Region

End Class
