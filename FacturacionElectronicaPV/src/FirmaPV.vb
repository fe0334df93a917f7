Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports FirmaXadesNet
Imports FirmaXadesNet.Signature.Parameters

''' <summary>
''' Signs a TicketBAI XML file with an enveloped XAdES signature, using a certificate from the
''' Windows store (esThumbprint) or from a PFX file opened with clave: pathXML is the file's path
''' without extension, pathXML &amp; ".xml" is signed into pathXML &amp; "_firmado.xml", which the
''' senders read back.
''' </summary>
Public Class FirmaPV

    Public Sub FirmaXML_Xades(ByVal pathXML As String, ByVal certificado As String, ByVal esThumbprint As Boolean, ByVal clave As String, ByVal licencia As String)
        Dim cert As X509Certificate2
        If esThumbprint Then
            cert = New FirmaVF().GetCertificateByThumbprint(certificado)
        Else
            cert = New X509Certificate2(certificado, clave)
        End If
        Dim parametros As New SignatureParameters With {
            .SignaturePackaging = FirmaXadesNet.Signature.Parameters.SignaturePackaging.ENVELOPED,
            .DataFormat = New DataFormat(),
            .Signer = New FirmaXadesNet.Crypto.Signer(cert)
        }
        Dim doc As FirmaXadesNet.Signature.SignatureDocument
        Using entrada As New FileStream(pathXML & ".xml", FileMode.Open, FileAccess.Read)
            doc = New XadesService().Sign(entrada, parametros)
        End Using
        Using salida As New FileStream(pathXML & "_firmado.xml", FileMode.Create, FileAccess.Write)
            doc.Save(salida)
        End Using
    End Sub

End Class
