' Builds an invoice verification URL. The verifiability and environment flags choose one of four
' fixed addresses, and the query carries the URL-encoded issuer, series number and date plus the
' amount formatted with the invariant culture.
Imports System.Web

Public Class GenerarQr

    Public Function GenerarURL(ByVal nif As String, ByVal numserie As String, ByVal fecha As String, ByVal importe As Decimal, ByVal esVerificable As Boolean, ByVal esProduccion As Boolean) As String
        Dim sitio As String
        If esVerificable Then
            sitio = If(esProduccion, "https://www2.agenciatributaria.gob.es/wlpl/TIKE-CONT/ValidarQR", "https://prewww2.aeat.es/wlpl/TIKE-CONT/ValidarQR")
        Else
            sitio = If(esProduccion, "https://www2.agenciatributaria.gob.es/wlpl/TIKE-CONT/verifactu/qr", "https://prewww2.aeat.es/wlpl/TIKE-CONT/verifactu/qr")
        End If

        ' The text fields are URL-encoded (a space becomes '+'), but the amount keeps its own
        ' Decimal scale: 12.5 gives importe=12.5 and 12.50 gives importe=12.50.
        Dim cadenaURL As String = String.Format("nif={0}&numserie={1}&fecha={2}&importe={3}", _
                                                New String() {HttpUtility.UrlEncode(nif), _
                                                              HttpUtility.UrlEncode(numserie), _
                                                              HttpUtility.UrlEncode(fecha), _
                                                              importe.ToString(System.Globalization.CultureInfo.InvariantCulture)})

        Return String.Format("{0}?{1}", sitio, cadenaURL)
    End Function

End Class
