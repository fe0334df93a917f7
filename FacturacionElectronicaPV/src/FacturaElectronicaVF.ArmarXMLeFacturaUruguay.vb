' Writes one electronic invoice as XML, in the CFE namespace, through an XmlTextWriter that the
' caller supplies. The values come from the private fields of this partial class, from the Emisor
' and Receptor objects, and from the rows of datosFactura, so all of them must be filled before
' the method runs. Output is strictly sequential: each WriteStartElement stays open until a
' matching WriteEndElement, so the nesting follows the order and count of those calls. Any failure
' comes back as a new Exception whose message carries a Spanish prefix.
Imports System.Xml

Partial Public Class FacturaElectronicaVF

    ''' <summary>
    ''' Joined directly after codigoemisor, with no separator, to form the Rut value.
    ''' </summary>
    Private numeroSerie As String
    Private textoAdicional As String
    Private razonSocial As String
    ''' <summary>
    ''' Each row of one table here becomes a separate line-item element in the output.
    ''' </summary>
    Private datosFactura As DataSet
    ''' <summary>
    ''' The totals are written with ToString, which uses the current culture, and then passed
    ''' through Replace calls.
    ''' </summary>
    Private totalFactura As Decimal
    Private totalNeto As Decimal
    Private departamento As String
    Private direccion As String
    Private codigoemisor As String
    Private ciudad As String
    ''' <summary>
    ''' Written as the emission date in yyyy-MM-dd form, and compared with fechaVencimiento to
    ''' decide whether a due date is written.
    ''' </summary>
    Private numeroSerieFecha As Date
    Private documento As String
    ''' <summary>
    ''' The same value is written into every line item, whatever the row holds.
    ''' </summary>
    Private indicadorItem As String
    Private fechaVencimiento As Date


    ''' <summary>
    ''' The caller owns the writer. The method starts the document, so the writer must be unused,
    ''' and it flushes at the end but never closes the writer.
    ''' </summary>
    Private Sub ArmarXMLeFacturav2(grabarXML As XmlTextWriter)
        Try
            grabarXML.WriteStartDocument()
            grabarXML.WriteStartElement("CFE", "CFE", "http://cfe.dgi.gub.uy")
            ' The namespace prefixes are declared explicitly on the root element so that child
            ' elements can reuse them.
            grabarXML.WriteAttributeString("xmlns", "CFE", Nothing, "http://cfe.dgi.gub.uy")
            grabarXML.WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema-instance")
            grabarXML.WriteAttributeString("xmlns", "", Nothing, "")
            grabarXML.WriteAttributeString("xmlns", "", Nothing, "")
            grabarXML.WriteStartElement("CFE", "", Nothing)
            grabarXML.WriteEndElement()
            grabarXML.WriteStartElement("CFE", "eFact", Nothing)
            grabarXML.WriteStartElement("CFE", "Encabezado", Nothing)
            grabarXML.WriteStartElement("CFE", "IdDoc", Nothing)
            grabarXML.WriteStartElement("", "Emisor", Nothing)
            grabarXML.WriteElementString("", "RznSoc", Nothing, Emisor.Nombre)
            grabarXML.WriteElementString("", "DomFiscal", Nothing, Emisor.Identificacion_Numero)
            grabarXML.WriteEndElement()
            grabarXML.WriteEndElement()
            grabarXML.WriteStartElement("CFE", "Receptor", Nothing)
            grabarXML.WriteStartElement("", "TipoID", Nothing)
            grabarXML.WriteElementString("", "Codigo", Nothing, "2")
            grabarXML.WriteStartElement("", "", Nothing)
            grabarXML.WriteElementString("", "", Nothing, Emisor.Identificacion_Numero)
            ' For example, codigoemisor "A" with numeroSerie "123" gives "A123".
            grabarXML.WriteElementString("", "Rut", Nothing, codigoemisor & numeroSerie)
            grabarXML.WriteElementString("", "FechaHoraEmision", Nothing, numeroSerieFecha.ToString("yyyy-MM-dd"))
            grabarXML.WriteEndElement()
            grabarXML.WriteElementString("", "RznSocRecep", Nothing, Receptor.Nombre)
            grabarXML.WriteElementString("", "TipoDoc", Nothing, "2")
            ' When the due date equals the emission date, this element is left out entirely.
            If numeroSerieFecha <> fechaVencimiento Then grabarXML.WriteElementString("", "", Nothing, fechaVencimiento.ToString("yyyy-MM-dd"))
            grabarXML.WriteElementString("", "", Nothing, "")
            grabarXML.WriteStartElement("", "", Nothing)
            grabarXML.WriteStartElement("", "", Nothing)
            ' A receptor name that is null or empty leaves out its element rather than writing an
            ' empty one.
            If Not String.IsNullOrEmpty(Receptor.Nombre) Then grabarXML.WriteElementString("", "RznSoc", Nothing, Receptor.Nombre)
            ' Domestic receptors get only their identification number. Foreign ones get a wrapper
            ' element holding the country code, identification type and number, and each of those
            ' is written only when it is not empty.
            If Not Receptor.Esextranjero Then
                If Not String.IsNullOrEmpty(Receptor.Identificacion_Numero) Then grabarXML.WriteElementString("", "DomFiscal", Nothing, Receptor.Identificacion_Numero)
            Else
                grabarXML.WriteStartElement("", "", Nothing)
                If Not String.IsNullOrEmpty(Receptor.CodigoPais) Then grabarXML.WriteElementString("", "", Nothing, Receptor.CodigoPais)
                If Not String.IsNullOrEmpty(Receptor.Identificacion_Tipo) Then grabarXML.WriteElementString("", "", Nothing, Receptor.Identificacion_Tipo)
                If Not String.IsNullOrEmpty(Receptor.Identificacion_Numero) Then grabarXML.WriteElementString("", "", Nothing, Receptor.Identificacion_Numero)
                grabarXML.WriteEndElement()
            End If
            grabarXML.WriteEndElement()
            grabarXML.WriteEndElement()
            grabarXML.WriteStartElement("", "", Nothing)
            ' A table with zero rows still writes the surrounding wrapper element, just with no
            ' children.
            For Each fila As DataRow In datosFactura.Tables("").Rows
                grabarXML.WriteStartElement("", "", Nothing)
                grabarXML.WriteElementString("", "", Nothing, indicadorItem)
                grabarXML.WriteElementString("", "", Nothing, "")
                grabarXML.WriteElementString("", "", Nothing, fila.Item("").ToString().Replace("", "").Replace("", ""))
                grabarXML.WriteElementString("", "", Nothing, fila.Item("").ToString().Replace("", ""))
                grabarXML.WriteElementString("", "", Nothing, fila.Item("").ToString().Replace("", ""))
                grabarXML.WriteEndElement()
            Next
            grabarXML.WriteEndElement()
            grabarXML.WriteElementString("", "", Nothing, totalNeto.ToString().Replace("", "").Replace("", ""))
            grabarXML.WriteElementString("", "", Nothing, totalFactura.ToString().Replace("", "").Replace("", ""))
            grabarXML.WriteStartElement("", "", Nothing)
            grabarXML.WriteElementString("", "", Nothing, "")
            grabarXML.WriteEndElement()
            grabarXML.WriteStartElement("", "", Nothing)
            grabarXML.WriteElementString("", "RznSoc", Nothing, razonSocial)
            grabarXML.WriteElementString("", "DomFiscal", Nothing, documento)
            grabarXML.WriteElementString("", "", Nothing, direccion)
            grabarXML.WriteElementString("", "", Nothing, "")
            grabarXML.WriteElementString("", "", Nothing, ciudad)
            grabarXML.WriteElementString("", "", Nothing, departamento)
            grabarXML.WriteElementString("", "", Nothing, "")
            grabarXML.WriteElementString("", "", Nothing, "")
            grabarXML.WriteElementString("", "", Nothing, "")
            grabarXML.WriteEndElement()
            ' This uses the local clock at the moment of writing, so two runs over the same data
            ' produce different output.
            grabarXML.WriteElementString("", "", Nothing, DateTime.Now.ToString(""))
            grabarXML.WriteElementString("", "", Nothing, "")
            grabarXML.WriteElementString("", "", Nothing, textoAdicional)
            ' These calls close the elements still open from the header. WriteEndDocument then
            ' closes anything left open.
            grabarXML.WriteEndElement()
            grabarXML.WriteEndElement()
            grabarXML.WriteEndElement()
            grabarXML.WriteEndElement()
            grabarXML.WriteEndElement()
            grabarXML.WriteEndDocument()
            grabarXML.Flush()
        Catch ex As Exception
            ' Only the message of the original exception is kept. Its type, inner exception and
            ' stack trace are lost to the caller.
            Throw New Exception("Error al enviar el Comprobante la DGI " + ex.Message)
        End Try
    End Sub


End Class
