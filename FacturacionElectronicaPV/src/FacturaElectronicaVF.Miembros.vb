Partial Class FacturaElectronicaVF

    Private Const XMLNS_SUM As String = "https://www2.agenciatributaria.gob.es/static_files/common/internet/dep/aplicaciones/es/aeat/tike/cont/ws/SuministroInformacion.xsd"

    ''' <summary>
    ''' Writes the invoice's VERI*FACTU record: its id (issuer, series and number, date), the type,
    ''' the recipient when there is one, the tax breakdown, the totals, the chaining to the previous
    ''' record (its fingerprint) and this record's own fingerprint, with the fields and values
    ''' GenerarHuella hashed in the sender. Amounts are written with a decimal point.
    ''' </summary>
    Private Sub CrearXmlFacturaElectronica(ByVal writer As Xml.XmlTextWriter)
        ' The series and the number are joined with no separator, so a series ending in a digit
        ' cannot be told apart from the number in the result.
        Dim numSerie As String = m_serie & m_numeroConsecutivo
        writer.WriteStartDocument()
        ' Every element below uses the same sum1 prefix and XMLNS_SUM namespace, so the writer
        ' declares the namespace once, on this root element.
        writer.WriteStartElement("sum1", "RegistroAlta", XMLNS_SUM)
        writer.WriteElementString("sum1", "IDVersion", XMLNS_SUM, "1.0")
        writer.WriteStartElement("sum1", "IDFactura", XMLNS_SUM)
        writer.WriteElementString("sum1", "IDEmisorFactura", XMLNS_SUM, m_emisor.Identificacion_Numero)
        writer.WriteElementString("sum1", "NumSerieFactura", XMLNS_SUM, numSerie)
        writer.WriteElementString("sum1", "FechaExpedicionFactura", XMLNS_SUM, m_FechaVenta.ToString("dd-MM-yyyy"))
        writer.WriteEndElement()
        writer.WriteElementString("sum1", "NombreRazonEmisor", XMLNS_SUM, m_emisor.Nombre)
        ' m_conCliente decides two things together: the type code (F2 with a recipient, F1
        ' without) and whether the Destinatarios block below is written.
        writer.WriteElementString("sum1", "TipoFactura", XMLNS_SUM, If(m_conCliente, "F2", "F1"))
        If m_conCliente Then
            writer.WriteStartElement("sum1", "Destinatarios", XMLNS_SUM)
            writer.WriteStartElement("sum1", "IDDestinatario", XMLNS_SUM)
            writer.WriteElementString("sum1", "NombreRazon", XMLNS_SUM, m_receptor.Nombre)
            writer.WriteElementString("sum1", "NIF", XMLNS_SUM, m_receptor.Identificacion_Numero)
            writer.WriteEndElement()
            writer.WriteEndElement()
        End If
        writer.WriteStartElement("sum1", "Desglose", XMLNS_SUM)
        ' A missing dataset, or one without a "desglose" table, still writes Desglose, but it
        ' closes empty.
        If m_dsDesglose IsNot Nothing AndAlso m_dsDesglose.Tables.Contains("desglose") Then
            For Each fila As DataRow In m_dsDesglose.Tables("desglose").Rows
                writer.WriteStartElement("sum1", "DetalleDesglose", XMLNS_SUM)
                ' Every row gets the same regime key, which comes from the instance and not from
                ' the row; "01" is used when m_regimenIva is Nothing or empty.
                writer.WriteElementString("sum1", "ClaveRegimen", XMLNS_SUM, If(String.IsNullOrEmpty(m_regimenIva), "01", m_regimenIva))
                ' Only TipoImpositivo may be DBNull, and then it is simply left out. The other two
                ' columns go straight to Importe, where CDec throws InvalidCastException on
                ' DBNull, and nothing here catches it.
                If Not IsDBNull(fila("TipoImpositivo")) Then writer.WriteElementString("sum1", "TipoImpositivo", XMLNS_SUM, Importe(fila("TipoImpositivo")))
                writer.WriteElementString("sum1", "BaseImponibleOimporteNoSujeto", XMLNS_SUM, Importe(fila("Base_Imponible")))
                writer.WriteElementString("sum1", "CuotaRepercutida", XMLNS_SUM, Importe(fila("Cuota_Recargo_Equivalencia")))
                writer.WriteEndElement()
            Next
        End If
        writer.WriteEndElement()
        writer.WriteElementString("sum1", "CuotaTotal", XMLNS_SUM, Importe(m_TotalImpuesto))
        writer.WriteElementString("sum1", "ImporteTotal", XMLNS_SUM, Importe(m_TotalVenta))
        writer.WriteStartElement("sum1", "Encadenamiento", XMLNS_SUM)
        ' An empty previous fingerprint marks the record as the first of its chain. Any other
        ' value writes the link to the previous record instead.
        If String.IsNullOrEmpty(m_signatureAnterior) Then
            writer.WriteElementString("sum1", "PrimerRegistro", XMLNS_SUM, "S")
        Else
            writer.WriteStartElement("sum1", "RegistroAnterior", XMLNS_SUM)
            writer.WriteElementString("sum1", "IDEmisorFactura", XMLNS_SUM, m_emisor.Identificacion_Numero)
            writer.WriteElementString("sum1", "NumSerieFactura", XMLNS_SUM, m_FechaAnterior)
            writer.WriteElementString("sum1", "Huella", XMLNS_SUM, m_signatureAnterior)
            writer.WriteEndElement()
        End If
        writer.WriteEndElement()
        writer.WriteStartElement("sum1", "SistemaInformatico", XMLNS_SUM)
        writer.WriteElementString("sum1", "NombreSistemaInformatico", XMLNS_SUM, m_NomProg)
        writer.WriteElementString("sum1", "Version", XMLNS_SUM, m_versionProg)
        writer.WriteElementString("sum1", "NumeroInstalacion", XMLNS_SUM, m_LicenciaLocal)
        writer.WriteEndElement()
        ' The time comes from the local clock when the record is written, with its UTC offset (zzz
        ' gives, for example, +01:00), not from m_FechaVenta.
        writer.WriteElementString("sum1", "FechaHoraHusoGenRegistro", XMLNS_SUM, DateTime.Now.ToString("yyyy-MM-ddTHH:mm:sszzz"))
        writer.WriteElementString("sum1", "TipoHuella", XMLNS_SUM, "01")
        ' m_huella is written exactly as stored, because this method does not compute it. It must
        ' therefore be set before the call.
        writer.WriteElementString("sum1", "Huella", XMLNS_SUM, m_huella)
        writer.WriteEndElement()
        writer.WriteEndDocument()
        ' This only flushes. The writer and its stream stay open, and they belong to the caller.
        writer.Flush()
    End Sub

    ''' <summary>
    ''' A string argument is parsed by CDec using the current culture. The output always uses the
    ''' invariant culture, with two decimals, a point and no thousands separator: 1234.5 gives
    ''' "1234.50" and 12.345 gives "12.35".
    ''' </summary>
    Private Shared Function Importe(ByVal valor As Object) As String
        Return CDec(valor).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
