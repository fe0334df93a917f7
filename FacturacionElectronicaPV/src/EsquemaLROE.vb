' Builds one of two XML documents from an issuer, six header strings and the rows of a "Facturas"
' table, and returns it as a parsed XmlDocument. CreaXMLFacturaElectronica creates a fresh
' in-memory stream and writer on each call. The esEmpresa flag from the constructor picks which
' builder streams elements into that writer, and the bytes are then rewound and parsed. Both
' builders write the same Cabecera block and loop over the same rows, differing only in the root
' element and in what each row contributes.
Imports System.Xml
Imports System.IO
Imports System.Text
Imports System.Xml.XPath
Imports System.Windows.Forms
Imports System.Security.Cryptography

Public Class EsquemaLROE
    Private xmlDoc As XmlDocument
    ''' <summary>
    ''' Replaced on every CreaXMLFacturaElectronica call; holds the UTF-8 bytes the builders write
    ''' until they are parsed.
    ''' </summary>
    Private m_mstrm As MemoryStream
    Private emisor As EmisorPV
    Private dsTicketbai As DataSet
    Private _Modelo As String
    Private _Capitulo As String
    Private _Subcapitulo As String
    Private _Operacion As String
    Private _Version As String
    Private _Ejercicio As String
    ''' <summary>
    ''' True selects the BajaLROE layout, False the EmisorFacturaEmitida layout.
    ''' </summary>
    Private _esEmpresa As Boolean

    ''' <summary>
    ''' Only stores its arguments; the DataSet is read at build time, so rows changed before
    ''' CreaXMLFacturaElectronica runs appear in the output.
    ''' </summary>
    Public Sub New(ByVal emisor As EmisorPV, ByVal dsTicketbai As DataSet, ByVal modelo As String, ByVal capitulo As String, ByVal subcapitulo As String, ByVal operacion As String, ByVal version As String, ByVal ejercicio As String, ByVal esEmpresa As Boolean)
        Me.emisor = emisor
        Me.dsTicketbai = dsTicketbai
        Me._Modelo = modelo
        Me._Capitulo = capitulo
        Me._Subcapitulo = subcapitulo
        Me._Operacion = operacion
        Me._Version = version
        Me._Ejercicio = ejercicio
        Me._esEmpresa = esEmpresa
    End Sub

    Public Function CreaXMLFacturaElectronica() As XmlDocument
        Try
            m_mstrm = New MemoryStream
            Dim writer As XmlTextWriter = New XmlTextWriter(Me.m_mstrm, System.Text.Encoding.UTF8)
            Dim _docXML As New XmlDocument
            If _esEmpresa = True Then
                CreaTicketBAIEmpresa(writer)
            Else
                CreaTicketBAI(writer)
            End If
            ' After Flush the stream sits at its end; without rewinding, Load would find no
            ' content and fail.
            Me.m_mstrm.Seek(0, System.IO.SeekOrigin.Begin)
            _docXML.Load(Me.m_mstrm)
            ' Closing an XmlTextWriter also closes its underlying stream, so this must stay after
            ' Load.
            writer.Close()
            Return _docXML
        Catch ex As Exception
            ' Any failure while building or parsing reaches the caller, and no partial document is
            ' returned.
            Throw ex
        End Try
    End Function

    Private Sub CreaTicketBAI(ByVal oXmlOut As XmlTextWriter)
        Try
            oXmlOut.WriteStartDocument()
            '<EmisorFacturaEmitida>
            oXmlOut.WriteStartElement("EmisorFacturaEmitida")
            ' Declares a default namespace on the root, so once parsed every unprefixed descendant
            ' belongs to it.
            oXmlOut.WriteAttributeString("xmlns", "http://www.batuz.eus/fitxategiak/batuz/ticketbai/emitir")

            oXmlOut.WriteStartElement("Cabecera")
            oXmlOut.WriteElementString("Modelo", Me._Modelo)
            oXmlOut.WriteElementString("Capitulo", Me._Capitulo)
            oXmlOut.WriteElementString("Subcapitulo", Me._Subcapitulo)
            oXmlOut.WriteElementString("Operacion", Me._Operacion)
            oXmlOut.WriteElementString("Version", Me._Version)
            oXmlOut.WriteElementString("Ejercicio", Me._Ejercicio)
            oXmlOut.WriteStartElement("Sujeto")
            oXmlOut.WriteElementString("NIFCliente", Me.emisor.Identificacion_Numero)
            oXmlOut.WriteElementString("ApellidosNombreRazonSocial", Me.emisor.Nombre)
            ' The first end closes Sujeto and the second closes Cabecera; a wrong count would nest
            ' the invoice list inside the header.
            oXmlOut.WriteEndElement()
            oXmlOut.WriteEndElement()

            oXmlOut.WriteStartElement("FacturasEmitidas")
            ' If there is no "Facturas" table, this lookup returns Nothing and the loop fails. An
            ' empty table gives an empty FacturasEmitidas element. Rows with Serie A and B give
            ' two FacturaEmitida elements, in row order.
            For Each drI As DataRow In dsTicketbai.Tables("Facturas").Rows
                oXmlOut.WriteStartElement("FacturaEmitida")
                ' The column value is converted implicitly to String, and a DBNull value fails
                ' that conversion.
                oXmlOut.WriteElementString("Serie", drI("Serie"))
                oXmlOut.WriteStartElement("Busquedas")
                oXmlOut.WriteStartElement("BusquedaFechaExpedicionFacturas")
                ' The date is written in the column's string form; no date formatting happens
                ' here.
                oXmlOut.WriteElementString("DesdeFechaExpedicion", drI("BusquedaFechaExpedicionFacturas"))
                oXmlOut.WriteEndElement() ' BusquedaFechaExpedicionFacturas
                oXmlOut.WriteEndElement() ' Busquedas
                oXmlOut.WriteEndElement() ' FacturaEmitida
            Next
            oXmlOut.WriteEndElement() ' FacturasEmitidas

            ' Also closes the root element, which is still open.
            oXmlOut.WriteEndDocument()
            ' Pushes buffered output into the memory stream so CreaXMLFacturaElectronica can parse
            ' it.
            oXmlOut.Flush()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Writes the same Cabecera as CreaTicketBAI, but under a BajaLROE root and followed by a
    ''' DatosGenerales block.
    ''' </summary>
    Private Sub CreaTicketBAIEmpresa(ByVal oXmlOut As XmlTextWriter)
        Try
            oXmlOut.WriteStartDocument()
            ' <BajaLROE>
            oXmlOut.WriteStartElement("BajaLROE")
            oXmlOut.WriteAttributeString("xmlns", "https://www.batuz.eus/es/fitxategiak/batuz/loe/wsdl/bajaLROE")

            ' <Cabecera>
            oXmlOut.WriteStartElement("Cabecera")
            oXmlOut.WriteElementString("Modelo", Me._Modelo)
            oXmlOut.WriteElementString("Capitulo", Me._Capitulo)
            oXmlOut.WriteElementString("Subcapitulo", Me._Subcapitulo)
            oXmlOut.WriteElementString("Operacion", Me._Operacion)
            oXmlOut.WriteElementString("Version", Me._Version)
            oXmlOut.WriteElementString("Ejercicio", Me._Ejercicio)
            oXmlOut.WriteStartElement("Sujeto")
            oXmlOut.WriteElementString("NIFCliente", Me.emisor.Identificacion_Numero)
            oXmlOut.WriteElementString("ApellidosNombreRazonSocial", Me.emisor.Nombre)
            ' </Cabecera>
            oXmlOut.WriteEndElement()
            oXmlOut.WriteEndElement()

            ' <DatosGenerales> 
            oXmlOut.WriteStartElement("DatosGenerales")
            ' Each row opens its own FacturasEmitidas element holding only the series, and the
            ' date column is never read. Rows A and B give two sibling FacturasEmitidas elements.
            For Each drI As DataRow In dsTicketbai.Tables("Facturas").Rows
                ' <FacturasEmitidas> 
                oXmlOut.WriteStartElement("FacturasEmitidas")
                oXmlOut.WriteElementString("Serie", drI("Serie"))
                oXmlOut.WriteEndElement()
            Next
            ' </DatosGenerales>
            oXmlOut.WriteEndElement()

            ' </BajaLROE>
            oXmlOut.WriteEndDocument()
            ' Without this flush the rewound stream could be incomplete when it is loaded.
            oXmlOut.Flush()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
