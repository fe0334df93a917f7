' Builds an XML request that cancels the records listed in a DataSet, and returns it as an
' XmlDocument. CreaXMLFacturaElectronica picks one of two generators by _esEmpresa, writes into a
' fresh MemoryStream, rewinds it and loads it. The two generators differ only in the root element
' name and its namespace. Both write the same header from the constructor values and the emitter,
' and one DatosIdentificativosTBAI entry per row of table tmpTicketBaiPV.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Text
Imports System.Web
Imports System.Xml
Public Class EsquemaAnulacionLROE
    Private _xmlTicket As XmlDocument
    Private ms As MemoryStream
    Private _emisor As EmisorPV
    ''' <summary>
    ''' Must contain a table named tmpTicketBaiPV with a Claves column; if the table is absent,
    ''' Tables returns Nothing and the loop throws.
    ''' </summary>
    Private dsTicketbai As DataSet
    Private _modelo As String
    Private _capitulo As String
    Private _subcapitulo As String
    Private _operacion As String
    Private _version As String
    Private _ejercicio As String
    ''' <summary>
    ''' True selects the root element and namespace ending in Comun; False selects the plain
    ''' variant.
    ''' </summary>
    Private _esEmpresa As Boolean

    Public Sub New(emisor As EmisorPV, dsTicketbai As DataSet, modelo As String, capitulo As String,
                   subcapitulo As String, operacion As String, version As String, ejercicio As String, esEmpresa As Boolean)
        _emisor = emisor
        Me.dsTicketbai = dsTicketbai
        _modelo = modelo
        _capitulo = capitulo
        _subcapitulo = subcapitulo
        _operacion = operacion
        _version = version
        _ejercicio = ejercicio
        _esEmpresa = esEmpresa
    End Sub

    Public Function CreaXMLFacturaElectronica() As XmlDocument
        Try
            ms = New MemoryStream
            Dim textWriter As New XmlTextWriter(ms, System.Text.Encoding.UTF8)
            Dim xmlDoc As New XmlDocument

            ' Both branches write a complete document, so the rewind and load below are shared.
            If _esEmpresa Then
                GeneraXMLLROEAnulacionEmpresas(textWriter)
            Else
                GeneraXMLLROEAnulacion(textWriter)
            End If

            ' Rewinds to the start, or Load would read from the end of the stream and fail.
            ms.Seek(0, SeekOrigin.Begin)
            xmlDoc.Load(ms)
            ' Closing the writer also closes ms, so this comes only after Load has read it.
            textWriter.Close()
            Return xmlDoc
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub GeneraXMLLROEAnulacion(ByVal writer As XmlTextWriter)
        Dim drLineaDetalle As DataRow
        Try
            writer.WriteStartDocument()
            ' This root is never closed explicitly; WriteEndDocument closes it along with any
            ' other open element.
            writer.WriteStartElement("tbai:LROEAnulacionOperacionesFacturasEmitidas")
            ' Declares the tbai prefix used by every element name, which lets Load resolve them.
            writer.WriteAttributeString("xmlns:tbai", "http://www.ticketbai.net/aldundia/schema/LROE/AnulacionOperacionesFacturasEmitidas/v1")
            writer.WriteStartElement("tbai:Cabecera")
            writer.WriteElementString("tbai:Modelo", _modelo)
            writer.WriteElementString("tbai:Capitulo", _capitulo)
            writer.WriteElementString("tbai:SubCapitulo", _subcapitulo)
            writer.WriteElementString("tbai:Operacion", _operacion)
            writer.WriteElementString("tbai:Version", _version)
            writer.WriteElementString("tbai:Ejercicio", _ejercicio)
            ' NIF and name come from the emitter, so _emisor must be set.
            writer.WriteStartElement("tbai:Obligado")
            writer.WriteElementString("tbai:NIF", _emisor.Identificacion_Numero)
            writer.WriteElementString("tbai:ApellidosNombre", _emisor.Nombre)
            writer.WriteEndElement() 'Obligado
            writer.WriteEndElement() 'Cabecera
            writer.WriteStartElement("tbai:AnulacionOperacionesFacturasEmitidas")
            ' Each row yields one entry; an empty table produces an empty
            ' AnulacionOperacionesFacturasEmitidas element.
            For Each drLineaDetalle In dsTicketbai.Tables("tmpTicketBaiPV").Rows
                writer.WriteStartElement("tbai:DatosIdentificativosTBAI")
                ' CStr on a DBNull value throws InvalidCastException, so every row needs a
                ' non-null Claves.
                writer.WriteElementString("tbai:Claves", CStr(drLineaDetalle("Claves")))
                writer.WriteEndElement() 'DatosIdentificativosTBAI
            Next
            writer.WriteEndElement() 'AnulacionOperacionesFacturasEmitidas
            ' Closes the still-open root element and ends the document.
            writer.WriteEndDocument()
            ' Pushes buffered output into ms before the caller rewinds it.
            writer.Flush()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub GeneraXMLLROEAnulacionEmpresas(ByVal writer As XmlTextWriter)
        Dim drLineaDetalle As DataRow
        Try
            writer.WriteStartDocument()
            ' Only this root name and its namespace differ from GeneraXMLLROEAnulacion; everything
            ' after it is written identically.
            writer.WriteStartElement("tbai:LROEAnulacionOperacionesFacturasEmitidasComun")
            writer.WriteAttributeString("xmlns:tbai", "http://www.ticketbai.net/aldundia/schema/LROE/AnulacionOperacionesFacturasEmitidasComun/v1")
            writer.WriteStartElement("tbai:Cabecera")
            writer.WriteElementString("tbai:Modelo", _modelo)
            writer.WriteElementString("tbai:Capitulo", _capitulo)
            writer.WriteElementString("tbai:SubCapitulo", _subcapitulo)
            writer.WriteElementString("tbai:Operacion", _operacion)
            writer.WriteElementString("tbai:Version", _version)
            writer.WriteElementString("tbai:Ejercicio", _ejercicio)
            writer.WriteStartElement("tbai:Obligado")
            writer.WriteElementString("tbai:NIF", _emisor.Identificacion_Numero)
            writer.WriteElementString("tbai:ApellidosNombre", _emisor.Nombre)
            writer.WriteEndElement() 'Obligado
            writer.WriteEndElement() 'Cabecera
            ' Uses the same body element name as the other variant, but resolves under this root's
            ' Comun namespace.
            writer.WriteStartElement("tbai:AnulacionOperacionesFacturasEmitidas")
            For Each drLineaDetalle In dsTicketbai.Tables("tmpTicketBaiPV").Rows
                writer.WriteStartElement("tbai:DatosIdentificativosTBAI")
                writer.WriteElementString("tbai:Claves", CStr(drLineaDetalle("Claves")))
                writer.WriteEndElement() 'DatosIdentificativosTBAI
            Next
            writer.WriteEndElement() 'AnulacionOperacionesFacturasEmitidas
            ' As in the other variant, this closes the root that was left open.
            writer.WriteEndDocument()
            writer.Flush()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
