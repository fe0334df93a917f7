' Serializes one invoice to XML through a caller-supplied XmlTextWriter: the declaration first,
' then an NFe root under the nfe prefix, followed by issuer, recipient, detail lines, amounts,
' contact data and trailing values, always in the same order. Every value is read from instance
' state: the private fields below, plus the emisor and receptor objects and fechaVencimiento. That
' state must be filled before AltaDatosExportacion runs. The writer is flushed but left open, so
' the caller owns it. Any failure is rethrown as a plain Exception.
Partial Public Class FacturaElectronicaVF

    Private numero_Comprobante As String
    Private codigo_unidad_negocio As String
    Private nombreContacto As String
    ''' <summary>
    ''' Must hold the table that the detail loop looks up by name. If it is Nothing, or the table is
    ''' missing, the loop throws, and the Catch block rewraps that error.
    ''' </summary>
    Private dsDetalle As DataSet
    ''' <summary>
    ''' Formatted with Decimal.ToString(), so the decimal separator follows the current thread
    ''' culture before the Replace calls run.
    ''' </summary>
    Private montoTotal As Decimal
    Private montoImpuesto As Decimal
    Private codigoTerminal As String
    Private referencia As String
    Private serie_Comprobante As String
    Private codigoSucursal As String
    ''' <summary>
    ''' Printed with the K specifier. A Local date gets an offset such as -03:00, a Utc date gets Z,
    ''' and an Unspecified date gets nothing.
    ''' </summary>
    Private fechaEmision As Date
    Private identificacionContacto As String
    Private descripcionDetalle As String

    Private Sub AltaDatosExportacion(writer As System.Xml.XmlTextWriter)

        Try
            ' Must be the first call, because WriteStartDocument throws InvalidOperationException
            ' if the writer has already written anything.
            writer.WriteStartDocument()

            'NFE
            writer.WriteStartElement("nfe", "NFe", "") 'INICIO NFE
            writer.WriteAttributeString("xmlns", "nfe", Nothing, "")
            writer.WriteAttributeString("xmlns", "", Nothing, "")
            writer.WriteAttributeString("xmlns", "", Nothing, "")
            writer.WriteAttributeString("xmlns", "", Nothing, "")

            'INFNFE
            writer.WriteStartElement("nfe", "infNFe", Nothing) 'INICIO INFNFE
            writer.WriteEndElement()
            writer.WriteStartElement("nfe", "emit", Nothing) 'INICIO EMIT
            writer.WriteStartElement("", "enderEmit", Nothing) 'INICIO ENDEREMIT
            writer.WriteStartElement("", "", Nothing)
            writer.WriteStartElement("", "", Nothing)
            writer.WriteElementString("", "nome", Nothing, Me.emisor.Nombre) 'NOMBRE EMISOR
            writer.WriteElementString("", "CNPJ", Nothing, Me.emisor.Identificacion_Numero) 'IDENTIFICACION NUMERO
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement("", "dest", Nothing) 'INICIO DEST
            writer.WriteStartElement("", "", Nothing)
            writer.WriteElementString("", "", Nothing, "")
            writer.WriteStartElement("", "", Nothing)
            writer.WriteElementString("", "iDest", Nothing, Me.emisor.Identificacion_Numero)
            ' Series and number are joined with no separator, so series "A" and number "123" give
            ' "A123". A field that is Nothing adds nothing, because VB's & operator treats it as
            ' an empty string.
            writer.WriteElementString("", "nNF", Nothing, Me.serie_Comprobante & Me.numero_Comprobante)
            writer.WriteElementString("", "dhEmi", Nothing, Me.fechaEmision.ToString("yyyy-MM-ddTHH:mm:ssK"))
            writer.WriteEndElement()

            writer.WriteElementString("", "natOp", Nothing, Me.emisor.Nombre)
            writer.WriteElementString("", "NCM", Nothing, "")
            ' Compares the full DateTime, including the time. The due date is written only when it
            ' differs from the issue date, so an equal due date leaves the element out.
            If Me.fechaEmision <> Me.fechaVencimiento Then
                writer.WriteElementString("", "", Nothing, Me.fechaVencimiento.ToString("yyyy-MM-ddTHH:mm:ssK"))
            End If
            writer.WriteElementString("", "", Nothing, "")
            writer.WriteStartElement("", "", Nothing)
            writer.WriteStartElement("", "", Nothing)
            ' The recipient name is omitted when it is null or empty.
            If Not String.IsNullOrEmpty(Me.receptor.Nombre) Then
                writer.WriteElementString("", "nome", Nothing, Me.receptor.Nombre)
            End If
            ' Exactly one of the two branches runs. Domestic recipients get a CNPJ element,
            ' written only when present. Foreign recipients get a nested group holding the
            ' country, ID type and ID number, each written only when non-empty.
            If Not Me.receptor.Esextranjero Then
                If Not String.IsNullOrEmpty(Me.receptor.Identificacion_Numero) Then
                    writer.WriteElementString("", "CNPJ", Nothing, Me.receptor.Identificacion_Numero) 'IDENTIFICACION NUMERO
                End If
            End If
            If Me.receptor.Esextranjero Then
                writer.WriteStartElement("", "", Nothing)
                If Not String.IsNullOrEmpty(Me.receptor.CodigoPais) Then
                    writer.WriteElementString("", "", Nothing, Me.receptor.CodigoPais)
                End If
                If Not String.IsNullOrEmpty(Me.receptor.Identificacion_Tipo) Then
                    writer.WriteElementString("", "", Nothing, Me.receptor.Identificacion_Tipo)
                End If
                If Not String.IsNullOrEmpty(Me.receptor.Identificacion_Numero) Then
                    writer.WriteElementString("", "", Nothing, Me.receptor.Identificacion_Numero)
                End If
                writer.WriteEndElement()
            End If
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement("", "", Nothing)
            ' Writes one child element per row. Every row repeats the same descripcionDetalle;
            ' only the later values come from the row itself.
            For Each fila As DataRow In Me.dsDetalle.Tables("").Rows
                writer.WriteStartElement("", "", Nothing)
                writer.WriteElementString("", "", Nothing, Me.descripcionDetalle)
                writer.WriteElementString("", "", Nothing, "")
                writer.WriteElementString("", "", Nothing, fila("").ToString().Replace("", "").Replace("", ""))
                writer.WriteElementString("", "", Nothing, fila("").ToString().Replace("", ""))
                writer.WriteElementString("", "", Nothing, fila("").ToString().Replace("", ""))
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()

            writer.WriteElementString("", "", Nothing, Me.montoImpuesto.ToString().Replace("", "").Replace("", ""))
            writer.WriteElementString("", "", Nothing, Me.montoTotal.ToString().Replace("", "").Replace("", ""))
            writer.WriteStartElement("", "", Nothing)
            writer.WriteElementString("", "", Nothing, "")
            writer.WriteEndElement()

            writer.WriteStartElement("", "", Nothing)
            writer.WriteElementString("", "nome", Nothing, Me.nombreContacto)
            writer.WriteElementString("", "CNPJ", Nothing, Me.identificacionContacto)
            writer.WriteElementString("", "", Nothing, Me.referencia)
            writer.WriteElementString("", "", Nothing, "")
            writer.WriteElementString("", "", Nothing, Me.codigoSucursal)
            writer.WriteElementString("", "", Nothing, Me.codigoTerminal)
            writer.WriteElementString("", "", Nothing, "")
            writer.WriteElementString("", "", Nothing, "")
            writer.WriteElementString("", "", Nothing, "")
            writer.WriteEndElement()

            ' Uses the moment of generation, not fechaEmision, so two runs for the same invoice
            ' produce different values here.
            writer.WriteElementString("", "", Nothing, DateTime.Now.ToString(""))
            writer.WriteElementString("", "", Nothing, "")
            writer.WriteElementString("", "", Nothing, Me.codigo_unidad_negocio)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement() 'FIN NFE

            writer.WriteEndDocument()
            ' Pushes buffered output to the underlying stream without closing it, so the caller
            ' can still use or dispose the stream.
            writer.Flush()
        Catch ex As Exception
            ' Callers receive a plain Exception whose message is this prefix plus the original
            ' message. The original exception is not attached as InnerException, so its type and
            ' stack trace are lost.
            Throw New Exception("Se generó el siguiente error: " & ex.Message)
        End Try

    End Sub

End Class
