' Builds '&'-joined name=value strings for three record kinds (invoice registration, cancellation
' and event) and hashes such a string into a lowercase hexadecimal SHA-256 fingerprint. A caller
' first builds the base string with the matching GenerarCadenaBase method, passing the previous
' fingerprint as huellaAnterior. It then hands that string to GenerarHuellaSHA256, whose output
' can feed the next record's huellaAnterior. The class keeps no state between calls.
Imports System.Security.Cryptography
Imports System.Text

Public Class GenerarHuella

    ''' <summary>
    ''' UTF-8 encoding followed by SHA-256 gives 32 bytes, each written as two lowercase hex digits,
    ''' so the result is always 64 characters; any change to the input, even a trailing space, gives
    ''' a different fingerprint.
    ''' </summary>
    Public Function GenerarHuellaSHA256(ByVal cadenaBase As String) As String
        Try
            Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(cadenaBase)

            Using sha256 As SHA256 = SHA256.Create()
                Dim hashBytes As Byte() = sha256.ComputeHash(bytes)
                Dim sb As New StringBuilder()
                For Each b As Byte In hashBytes
                    sb.Append(b.ToString("x2"))
                Next
                Return sb.ToString()
            End Using
        Catch ex As Exception
            ' A Nothing cadenaBase makes GetBytes throw, and it surfaces here as a plain Exception
            ' that keeps only the message text.
            Throw New Exception("Error al generar la huella VERIFACTU: " & ex.Message)
        End Try
    End Function

    Public Function GenerarCadenaBaseAlta(ByVal idEmisorFactura As String, ByVal numSerieFactura As String, ByVal fechaExpedicionFactura As String, ByVal tipoFactura As String, ByVal cuotaTotal As Decimal, ByVal importeTotal As Decimal, ByVal huellaAnterior As String, ByVal fechaHoraGenRegistro As String) As String

        ' FormatNumber returns text in the current culture, which is implicitly converted back to
        ' Decimal; this round trip limits the value to two decimals before it is printed
        ' invariantly below.
        importeTotal = FormatNumber(importeTotal, 2) 'Garantizar dos decimales
        cuotaTotal = FormatNumber(cuotaTotal, 2) 'Garantizar dos decimales

        ' The fingerprint is taken over this exact text, so field order, names, '&' separators and
        ' value formatting must not change. huellaAnterior chains it to the previous record. The
        ' amounts are written with a decimal point whatever the culture: 1234.5 gives "1234.50".
        Dim cadenaBase As String = String.Format("IDEmisorFactura={0}&", idEmisorFactura) & _
                               String.Format("NumSerieFactura={0}&", numSerieFactura) & _
                               String.Format("FechaExpedicionFactura={0}&", fechaExpedicionFactura) & _
                               String.Format("TipoFactura={0}&", tipoFactura) & _
                               String.Format("CuotaTotal={0}&", cuotaTotal.ToString(Globalization.CultureInfo.InvariantCulture)) & _
                               String.Format("ImporteTotal={0}&", importeTotal.ToString(Globalization.CultureInfo.InvariantCulture)) & _
                               String.Format("Huella={0}&", huellaAnterior) & _
                               String.Format("FechaHoraHusoGenRegistro={0}", fechaHoraGenRegistro)

        Return cadenaBase


    End Function

    Public Function GenerarCadenaBaseAnulacion(ByVal idEmisorFacturaAnulada As String, ByVal numSerieFacturaAnulada As String, ByVal fechaExpedicionFacturaAnulada As String, ByVal huellaAnterior As String, ByVal fechaHoraGenRegistro As String) As String

        ' Cancellation uses its own field names and has no type or amount fields; the same rules
        ' on order and separators apply, and the result is hashed by GenerarHuellaSHA256 like the
        ' registration string.
        Dim cadenaBase As String = String.Format("IDEmisorFacturaAnulada={0}&", idEmisorFacturaAnulada) &
                               String.Format("NumSerieFacturaAnulada={0}&", numSerieFacturaAnulada) &
                               String.Format("FechaExpedicionFacturaAnulada={0}&", fechaExpedicionFacturaAnulada) &
                               String.Format("Huella={0}&", huellaAnterior) &
                               String.Format("FechaHoraHusoGenRegistro={0}", fechaHoraGenRegistro)

        Return cadenaBase
    End Function

    Public Function GenerarCadenaBaseEvento(ByVal nif As String, ByVal idOtro As String, ByVal idSistemaInformatico As String, ByVal version As String, ByVal numeroInstalacion As String, ByVal tipoEvento As String, ByVal huellaAnterior As String, ByVal fechaHoraGenRegistro As String) As String

        ' The nif argument is written under the label NombreRazonEmisor. Every label is hashed
        ' literally, so renaming one changes every event fingerprint. Values are inserted
        ' unescaped, so a value containing '&' or '=' is hashed exactly as given.
        Dim cadenaBase As String = String.Format("NombreRazonEmisor={0}&", nif) &
                               String.Format("IDOtro={0}&", idOtro) &
                               String.Format("IDSistemaInformatico={0}&", idSistemaInformatico) &
                               String.Format("Version={0}&", version) &
                               String.Format("NumeroInstalacion={0}&", numeroInstalacion) &
                               String.Format("TipoEvento={0}&", tipoEvento) &
                               String.Format("Huella={0}&", huellaAnterior) &
                               String.Format("FechaHoraHusoGenRegistro={0}", fechaHoraGenRegistro)

        Return cadenaBase
    End Function
End Class
