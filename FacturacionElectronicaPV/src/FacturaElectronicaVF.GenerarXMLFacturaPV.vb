' Serializes one invoice into XML through a caller-supplied XmlTextWriter, reading issuer data
' from _Emisor, line items from a table in _dtsFactura and header values from the fields declared
' below. Those fields are read but not assigned here, so they must be filled before
' GenerarXMLFacturaPV runs. The document is built strictly in order: the root with its attributes,
' an empty element, the issuer block, then a nested block holding dates, one element per data row,
' totals and terminal data. A failure anywhere is rethrown as a new Exception whose message starts
' with etiqueta2210.
Imports System.Xml
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports ComunicacionProsegur.ConexionSNS
Imports ThoughtWorks.QRCode.Codec
Imports FirmaXadesNet
Imports FirmaXadesNet.Crypto
Imports FirmaXadesNet.Signature.Parameters
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml.Serialization
Imports FirmaXadesNet.Upgraders
Imports System.Security.Cryptography
Imports System.ServiceModel
Imports System.Security.Cryptography.Xml
Imports System.Security

Partial Public Class FacturaElectronicaVF
    ''' <summary>
    ''' Shared state read by GenerarXMLFacturaPV; xmlFechaEmisionN and xmlFechaVencN are also
    ''' compared to decide whether a due date is written.
    ''' </summary>
    Dim xmlConsecutivoN As String
    Dim xmlUnidadesD As String
    Dim xmlSucursalN As String
    Dim _dtsFactura As DataSet
    Dim _totalFactura As Decimal
    Dim _totalImpuestos As Decimal
    Dim xmlReceptorPV As String
    Dim xmlTipoDocumentoN As String
    Dim xmlCodigoSeguroN As String
    Dim xmlClaveN As String
    Dim xmlFechaEmisionN As DateTime
    Dim xmlTerminalN As String
    Dim xmlUnidadesN As String
    Dim xmlFechaVencN As DateTime
    ''' <summary>
    ''' The writer is flushed but never closed here, so the caller keeps ownership of it and of its
    ''' stream.
    ''' </summary>
    Private Sub GenerarXMLFacturaPV(ByVal writer As XmlTextWriter)
        Try
            ' A fixed culture keeps the amounts independent of the machine's settings; with it a
            ' Decimal 1234.50 becomes "1234,50" before the replacements below.
            Dim formatoEspanol As Globalization.CultureInfo = Globalization.CultureInfo.GetCultureInfo("es-ES")

            writer.WriteStartDocument()
            writer.WriteStartElement(prefijo667, codigo1258, enlace767)
            'NameSpace 1'
            writer.WriteAttributeString(estandar305, prefijo667, Nothing, enlace767)
            writer.WriteAttributeString(estandar305, prefijo792, Nothing, codigo1262)
            writer.WriteAttributeString(estandar305, prefijo763, Nothing, codigo1264)
            writer.WriteAttributeString(estandar305, estandar314, Nothing, estandar315)
            '' cierre de writre atribut '
            writer.WriteStartElement(prefijo667, codigo1265, Nothing)
            writer.WriteEndElement()
            writer.WriteStartElement(prefijo667, codigo1267, Nothing)
            writer.WriteStartElement(prefijo792, codigo1268, Nothing)
            writer.WriteStartElement(prefijo792, codigo1269, Nothing)
            writer.WriteStartElement(prefijo763, codigo1270, Nothing)
            writer.WriteElementString(prefijo763, codigo1271, Nothing, _Emisor.Nombre)
            writer.WriteElementString(prefijo763, prefijo1272, Nothing, _Emisor.Identificacion_Numero)
            writer.WriteEndElement()
            writer.WriteEndElement()
            'CIERRE DE Emisor
            writer.WriteStartElement(prefijo792, codigo1276, Nothing)
            writer.WriteStartElement(prefijo763, prefijo1278, Nothing)
            writer.WriteElementString(prefijo763, prefijo1280, Nothing, estandar307)
            writer.WriteStartElement(prefijo763, prefijo1282, Nothing)
            writer.WriteElementString(prefijo763, codigo1287, Nothing, _Emisor.Identificacion_Numero)
            ' The value is the two fields joined with no separator, with xmlCodigoSeguroN first.
            writer.WriteElementString(prefijo763, codigo1288, Nothing, xmlCodigoSeguroN + xmlConsecutivoN)
            writer.WriteElementString(prefijo763, prefijo1291, Nothing, xmlFechaEmisionN.ToString(formato642))
            writer.WriteEndElement()
            writer.WriteElementString(prefijo763, prefijo1316, Nothing, _Emisor.Nombre)
            writer.WriteElementString(prefijo763, codigo1353, Nothing, estandar32)
            ' The due-date element is written only when the two dates differ, so equal dates leave
            ' it out entirely.
            If xmlFechaEmisionN <> xmlFechaVencN Then
                writer.WriteElementString(prefijo763, codigo1277, Nothing, xmlFechaVencN.ToString(formato642))
            End If
            writer.WriteElementString(prefijo763, prefijo1359, Nothing, estandar1631)
            writer.WriteStartElement(prefijo763, prefijo1360, Nothing)
            ' One child element is written per row of tabla636, in row order; with no rows the
            ' container is still written, but empty.
            For Each fila As DataRow In _dtsFactura.Tables(tabla636).Rows
                writer.WriteStartElement(prefijo763, prefijo1361, Nothing)
                writer.WriteElementString(prefijo763, prefijo1362, Nothing, xmlUnidadesN)
                writer.WriteElementString(prefijo763, prefijo1366, Nothing, estandar287)
                ' Every estandar402 is removed first and only then is etiqueta2209 turned into
                ' estandar402; in the reverse order the second step would erase the characters the
                ' first had just inserted.
                writer.WriteElementString(prefijo763, prefijo1364, Nothing, Convert.ToString(fila(etiqueta2207), formatoEspanol).Replace(estandar402, "").Replace(etiqueta2209, estandar402))
                ' These two columns are turned to text with the current culture's ToString, not
                ' formatoEspanol, before the same etiqueta2209 replacement.
                writer.WriteElementString(prefijo763, prefijo1368, Nothing, fila(columna1247).ToString.Replace(etiqueta2209, estandar402))
                writer.WriteElementString(prefijo763, prefijo1370, Nothing, fila(columna1204).ToString.Replace(etiqueta2209, estandar402))
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()
            ' The totals are formatted as in Spain whatever the machine's regional settings, as the
            ' line amount above is, so the replacements below always work on the same text. The
            ' value's scale is kept.
            writer.WriteElementString(prefijo763, prefijo1379, Nothing, _totalImpuestos.ToString(formatoEspanol).Replace(estandar402, "").Replace(etiqueta2209, estandar402))
            writer.WriteElementString(prefijo763, prefijo1171, Nothing, _totalFactura.ToString(formatoEspanol).Replace(estandar402, "").Replace(etiqueta2209, estandar402))
            writer.WriteStartElement(prefijo763, prefijo1382, Nothing)
            writer.WriteElementString(prefijo763, prefijo1274, Nothing, estandar291)
            writer.WriteEndElement()
            writer.WriteStartElement(prefijo763, prefijo1315, Nothing)
            writer.WriteElementString(prefijo763, codigo1271, Nothing, xmlSucursalN)
            writer.WriteElementString(prefijo763, prefijo1272, Nothing, xmlTerminalN)
            writer.WriteElementString(prefijo763, prefijo860, Nothing, xmlTipoDocumentoN)
            writer.WriteElementString(prefijo763, prefijo1388, Nothing, estandar1634)
            writer.WriteElementString(prefijo763, prefijo1149, Nothing, xmlClaveN)
            writer.WriteElementString(prefijo763, prefijo1390, Nothing, xmlReceptorPV)
            writer.WriteElementString(prefijo763, prefijo1391, Nothing, estandar291)
            writer.WriteElementString(prefijo763, prefijo1392, Nothing, estandar1635)
            writer.WriteElementString(prefijo763, prefijo721, Nothing, estandar1635)
            writer.WriteEndElement()
            ' This is stamped with the clock at generation time, not with xmlFechaEmisionN, and is
            ' formatted with formato643.
            writer.WriteElementString(prefijo763, prefijo1394, Nothing, DateTime.Now.ToString(formato643))
            writer.WriteElementString(prefijo763, prefijo1395, Nothing, estandar1634)
            writer.WriteElementString(prefijo763, prefijo1396, Nothing, xmlUnidadesD)
            ' These closes match, innermost first, the elements opened with prefijo1278,
            ' codigo1276, codigo1268 and codigo1267, and then the root; adding or removing an open
            ' above needs a matching change here.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteEndDocument()
            ' Pushes buffered output to the underlying stream so the caller sees the complete
            ' document.
            writer.Flush()
        Catch ex As Exception
            ' Only the message text of the original exception survives, with etiqueta2210 placed
            ' in front of it.
            Throw New Exception(etiqueta2210 & ex.Message)
        End Try
    End Sub

End Class
