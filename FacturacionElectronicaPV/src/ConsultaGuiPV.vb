' Builds an XML query request whose filters come from the string values given to the constructor,
' and returns it as an XmlDocument. CreaXMLFacturaElectronica creates a fresh MemoryStream, has
' GeneraXMLTicketCreditoAnterior write a header and a filter block into it through an
' XmlTextWriter, then rewinds the stream and loads it. Each optional filter is written only when
' its string is non-empty. Each date range is written only when both of its ends are non-empty.
' Every string field must be non-null, because each one is tested through .Length.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Text
Imports System.Web
Imports System.Xml
Public Class ConsultaGuiPV
    Private _xmlTicket As XmlDocument
    ''' <summary>
    ''' Replaced on each CreaXMLFacturaElectronica call, so the stream only ever holds the document
    ''' from the latest call.
    ''' </summary>
    Private ms As MemoryStream
    Private _idTicket As String
    Private _emisor As EmisorPV
    Private _serie As String
    Private _numPagina As String
    Private _ejercicio As String
    Private _periodo As String
    Private _estadoEnvio As String
    Private _estadoRegistro As String
    Private _mostrarErrores As String
    Private _fechaHoraDesdeExpedicion As String
    Private _fechaHoraHastaExpedicion As String
    Private _fechaDesdeOperacion As String
    Private _fechaHastaOperacion As String
    Private _fechaHoraDesdePresentacion As String
    Private _fechaHoraHastaPresentacion As String

    Public Sub New(numeroConsecutivo As String, emisor As EmisorPV, serie As String, numPagina As String,
                   ejercicio As String, periodo As String, estadoEnvio As String, estadoRegistro As String,
                   mostrarErrores As String, fechaHoraDesdeExpedicion As String, fechaHoraHastaExpedicion As String,
                   fechaDesdeOperacion As String, fechaHastaOperacion As String, fechaHoraDesdePresentacion As String, fechaHoraHastaPresentacion As String)
        _idTicket = ""
        ' The consecutive number becomes the lower bound NumeroLiteralDesde in the filter.
        _idTicket = numeroConsecutivo
        _emisor = emisor
        _serie = serie
        _numPagina = numPagina
        _ejercicio = ejercicio
        _periodo = periodo
        _estadoEnvio = estadoEnvio
        _estadoRegistro = estadoRegistro
        _mostrarErrores = mostrarErrores
        _fechaHoraDesdeExpedicion = fechaHoraDesdeExpedicion
        _fechaHoraHastaExpedicion = fechaHoraHastaExpedicion
        _fechaDesdeOperacion = fechaDesdeOperacion
        _fechaHastaOperacion = fechaHastaOperacion
        _fechaHoraDesdePresentacion = fechaHoraDesdePresentacion
        _fechaHoraHastaPresentacion = fechaHoraHastaPresentacion
    End Sub

    Public Function CreaXMLFacturaElectronica() As XmlDocument
        Try
            ms = New MemoryStream
            Dim textWriter As New XmlTextWriter(ms, System.Text.Encoding.UTF8)
            Dim xmlDoc As New XmlDocument

            ' The writer flushes at its end, so the stream holds the whole document before it is
            ' rewound.
            GeneraXMLTicketCreditoAnterior(textWriter)

            ' The writer leaves the position at the end of the stream, so without this seek Load
            ' would find no content and fail.
            ms.Seek(0, SeekOrigin.Begin)
            xmlDoc.Load(ms)
            ' Closing the XmlTextWriter also closes the stream, so this must come after Load.
            textWriter.Close()
            Return xmlDoc
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub GeneraXMLTicketCreditoAnterior(ByVal writer As XmlTextWriter)
        Try
            writer.WriteStartDocument()
            ' The prefixed names are plain strings; they resolve on Load only because the matching
            ' xmlns declarations are written as attributes on this root, so a new prefix needs its
            ' own declaration here.
            writer.WriteStartElement("con:ConsultaLROE")
            writer.WriteAttributeString("xmlns:con", "https://www.gipuzkoa.eus/TicketBAI/schemas/2018/ticket")
            writer.WriteAttributeString("xmlns:ds", "http://www.w3.org/2000/09/xmldsig#")
            writer.WriteAttributeString("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
            writer.WriteAttributeString("xmlns:tbai", "http://www.ticketbai.net/aldundia/schema/LROE/ConsultaLROE/v1")
            writer.WriteAttributeString("xsi:schemaLocation", "https://www.gipuzkoa.eus/TicketBAI/schemas/2018/ticket LibrosRegistroOperacionesEconomicas.xsd")

            writer.WriteStartElement("tbai:Cabecera")
            writer.WriteElementString("tbai:IDVersionTBAI", "1.1")
            writer.WriteElementString("tbai:Ejercicio", _ejercicio)
            writer.WriteElementString("tbai:Periodo", _periodo)
            ' Reads from the emitter, so _emisor must not be Nothing.
            writer.WriteElementString("tbai:ObligadoRemision", _emisor.Identificacion_Numero)
            writer.WriteEndElement()

            writer.WriteStartElement("tbai:FiltroConsulta")
            writer.WriteStartElement("tbai:ConsultaLROE")

            ' An empty series leaves the element out, while Nothing throws at .Length.
            If _serie.Length > 0 Then
                writer.WriteElementString("tbai:Serie", _serie)
            End If

            ' Only a lower number bound is sent, and no upper bound is ever written.
            If _idTicket.Length > 0 Then
                writer.WriteElementString("tbai:NumeroLiteralDesde", _idTicket)
            End If

            ' Both ends are required: with Desde set and Hasta empty, the whole
            ' FechaHoraExpedicion element is dropped rather than sent as a half-open range.
            If _fechaHoraDesdeExpedicion.Length > 0 And _fechaHoraHastaExpedicion.Length > 0 Then
                writer.WriteStartElement("tbai:FechaHoraExpedicion")
                writer.WriteElementString("tbai:Desde", _fechaHoraDesdeExpedicion)
                writer.WriteElementString("tbai:Hasta", _fechaHoraHastaExpedicion)
                writer.WriteEndElement()
            End If

            If _fechaDesdeOperacion.Length > 0 And _fechaHastaOperacion.Length > 0 Then
                writer.WriteStartElement("tbai:FechaOperacion")
                writer.WriteElementString("tbai:Desde", _fechaDesdeOperacion)
                writer.WriteElementString("tbai:Hasta", _fechaHastaOperacion)
                writer.WriteEndElement()
            End If

            If _fechaHoraDesdePresentacion.Length > 0 And _fechaHoraHastaPresentacion.Length > 0 Then
                writer.WriteStartElement("tbai:FechaHoraPresentacion")
                writer.WriteElementString("tbai:Desde", _fechaHoraDesdePresentacion)
                writer.WriteElementString("tbai:Hasta", _fechaHoraHastaPresentacion)
                writer.WriteEndElement()
            End If

            ' Closes the inner ConsultaLROE, so the status, error and page elements below become
            ' its siblings inside FiltroConsulta.
            writer.WriteEndElement()

            If _estadoEnvio.Length > 0 Then
                writer.WriteElementString("tbai:EstadoEnvio", _estadoEnvio)
            End If

            If _estadoRegistro.Length > 0 Then
                writer.WriteElementString("tbai:EstadoRegistro", _estadoRegistro)
            End If

            If _mostrarErrores.Length > 0 Then
                writer.WriteElementString("tbai:MostrarErrores", _mostrarErrores)
            End If

            If _numPagina.Length > 0 Then
                writer.WriteElementString("tbai:NumPagina", _numPagina)
            End If

            ' These two calls close FiltroConsulta and then the root, which leaves nothing open
            ' for WriteEndDocument.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndDocument()
            ' Pushes buffered output into ms before the caller rewinds and reads it.
            writer.Flush()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
