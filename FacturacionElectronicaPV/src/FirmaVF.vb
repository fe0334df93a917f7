' Signs XML files with XAdES enveloping signatures through FirmaXadesNet, using a certificate
' loaded either from a file and password or from the Windows stores by thumbprint.
' FirmaXML_Verifactu signs pathXML.xml into a separate file and reports failures only with a
' message box. FirmaXML_Evento_Verifactu overwrites its input in place and throws on any failure.
' It then runs ValidarFirmaDigital, which moves Reference elements found outside Object to the end
' of the Signature element. GetCertificateByThumbprint serves both signing methods and searches
' the current user's personal store before the machine's.
Imports System.IO
Imports FirmaXadesNet
Imports FirmaXadesNet.Signature
Imports FirmaXadesNet.Signature.Parameters
Imports System.Xml
Imports System.Security.Cryptography.X509Certificates

Public Class FirmaVF

    ''' <summary>
    ''' pathXML is the file's path without extension: pathXML &amp; ".xml" is signed into pathXML &amp;
    ''' "_firmado.xml", the file the senders read back.
    ''' </summary>
    Public Sub FirmaXML_Verifactu(ByVal pathXML As String, ByVal certificado As String, ByVal esThumbprint As Boolean, ByVal clave As String)
        Try

            ' Cargar el certificado desde el Thumbprint de Windows
            Dim cert As X509Certificate2
            ' With esThumbprint the certificado text must match X509Certificate2.Thumbprint
            ' exactly; otherwise it is a file path opened with clave.
            If esThumbprint Then
                cert = GetCertificateByThumbprint(certificado)
            Else
                cert = New X509Certificate2(certificado, clave)
            End If

            ' Crear servicio Xades
            Dim xades = New XadesService()

            ' The policy block below puts the same hash in PolicyHash and in the fragment of both
            ' PolicyIdentifier and PolicyUri, so the three strings must change together;
            ' FirmaXML_Evento_Verifactu repeats the same block.
            Dim parámetros As SignatureParameters = New SignatureParameters()

            'Establecer la política de firma
            parámetros.SignaturePolicyInfo = New SignaturePolicyInfo With {
                .PolicyIdentifier = "https://www2.agenciatributaria.gob.es/static_files/common/internet/dep/aplicaciones/es/aeat/tike/cont/ws/politica_de_firma_AEAT.pdf#sha256=BgP1VvLoB5/cTRymN0GMMfdWPh/MDNgWeHACw0oFSEw=",
                .PolicyHash = "BgP1VvLoB5/cTRymN0GMMfdWPh/MDNgWeHACw0oFSEw=",
                .PolicyUri = "https://www2.agenciatributaria.gob.es/static_files/common/internet/dep/aplicaciones/es/aeat/tike/cont/ws/politica_de_firma_AEAT.pdf#sha256=BgP1VvLoB5/cTRymN0GMMfdWPh/MDNgWeHACw0oFSEw=",
                .PolicyDigestAlgorithm = FirmaXadesNet.Crypto.DigestMethod.SHA256
        }

            ' ENVELOPING places the input document inside the signature's Object element, so the
            ' saved root is the Signature rather than the input's root element.
            parámetros.SignaturePackaging = SignaturePackaging.ENVELOPING
            parámetros.DataFormat = New DataFormat()
            parámetros.Signer = New FirmaXadesNet.Crypto.Signer(cert)

            'Firmar el XML y guardar en la ruta
            Using document As FileStream = New FileStream($"{pathXML}.xml", FileMode.Open, FileAccess.Read)
                ' The input stream is signed while it is still open; FileMode.Create then writes
                ' or overwrites the separate _firmado.xml file, and the input file is left
                ' unchanged.
                Dim doc As Signature.SignatureDocument = xades.Sign(document, parámetros)
                Using fs = New FileStream($"{pathXML}_firmado.xml", FileMode.Create, FileAccess.Write)
                    doc.Save(fs)
                End Using

                doc = Nothing
            End Using
        Catch ex As Exception
            ' Every exception, from loading the certificate, opening the input or signing, ends
            ' here and is not rethrown; the method returns normally, and a _firmado.xml from an
            ' earlier run may remain.
            MsgBox("Error en el proceso de firma. Revise si el CERTIFICADO, el THUMBPRINT o la CLAVE del certificado es correcta.")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike FirmaXML_Verifactu, pathXML here is the complete file name, and the signed result
    ''' replaces that same file.
    ''' </summary>
    Public Sub FirmaXML_Evento_Verifactu(ByVal pathXML As String, ByVal certificado As String, ByVal esThumbprint As Boolean, ByVal clave As String)
        ' Validación de entrada
        If String.IsNullOrWhiteSpace(pathXML) OrElse
       Not File.Exists(pathXML) Then
            ' This check runs before the Try, so a blank or missing path surfaces as
            ' FileNotFoundException and is not wrapped in ApplicationException.
            Throw New FileNotFoundException("XML no encontrado", pathXML)
        End If


        ' Cargar el certificado desde el Thumbprint de Windows
        Dim cert As X509Certificate2 = Nothing
        Try

            ' Obtener certificado
            If esThumbprint Then
                cert = GetCertificateByThumbprint(certificado)
                If cert Is Nothing Then
                    Throw New ApplicationException("Certificado no encontrado por thumbprint")
                End If
            Else

                If Not File.Exists(certificado) Then
                    Throw New FileNotFoundException("Archivo de certificado no encontrado", certificado)
                End If

                ' These flags keep the private key in the machine key set and persist it, so the
                ' key stays in the machine store after the method ends; a Nothing clave is passed
                ' as an empty password.
                cert = New X509Certificate2(
        certificado,
        If(clave, ""),
        X509KeyStorageFlags.MachineKeySet Or
        X509KeyStorageFlags.Exportable Or
        X509KeyStorageFlags.PersistKeySet
        )

            End If

            ' Configuración de firma
            Dim xades = New XadesService()
            Dim params = New SignatureParameters With {
                .SignaturePackaging = SignaturePackaging.ENVELOPING,
                .Signer = New FirmaXadesNet.Crypto.Signer(cert)
            }
            params.DataFormat = New DataFormat

            'Establecer la política de firma
            params.SignaturePolicyInfo = New SignaturePolicyInfo With {
                .PolicyIdentifier = "https://www2.agenciatributaria.gob.es/static_files/common/internet/dep/aplicaciones/es/aeat/tike/cont/ws/politica_de_firma_AEAT.pdf#sha256=BgP1VvLoB5/cTRymN0GMMfdWPh/MDNgWeHACw0oFSEw=",
                .PolicyHash = "BgP1VvLoB5/cTRymN0GMMfdWPh/MDNgWeHACw0oFSEw=",
                .PolicyUri = "https://www2.agenciatributaria.gob.es/static_files/common/internet/dep/aplicaciones/es/aeat/tike/cont/ws/politica_de_firma_AEAT.pdf#sha256=BgP1VvLoB5/cTRymN0GMMfdWPh/MDNgWeHACw0oFSEw=",
                .PolicyDigestAlgorithm = FirmaXadesNet.Crypto.DigestMethod.SHA256
            }


            ' Firma y guardado
            Dim doc As Signature.SignatureDocument
            ' The input is read, signed and its stream closed before the same path is reopened
            ' with FileMode.Create; opening the output first would truncate the document being
            ' signed.
            Using input = New FileStream(pathXML, FileMode.Open, FileAccess.Read, FileShare.Read)
                doc = xades.Sign(input, params)
            End Using

            ' FileShare.None blocks other readers while the file is being written; the saved file
            ' is then reloaded and rewritten by ValidarFirmaDigital.
            Using output = New FileStream(pathXML, FileMode.Create, FileAccess.Write, FileShare.None)
                doc.Save(output)
            End Using

            ' Ajuste post-firma
            ValidarFirmaDigital(pathXML)

        Catch ex As Exception
            ' Every failure inside the Try, including a certificate that cannot be found, is
            ' rethrown as ApplicationException with the original as InnerException.
            Throw New ApplicationException($"Error firmando evento: {ex.Message}", ex)
        End Try
    End Sub

    ' Mueve las referencias de la firma que no están dentro de Object al final del nodo Signature
    Private Sub ValidarFirmaDigital(ByVal pathXML As String)
        Dim xmlDoc As New XmlDocument()
        ' Whitespace is preserved so that load and save leave the signed content's text unchanged,
        ' since altered whitespace would change its digests.
        xmlDoc.PreserveWhitespace = True
        xmlDoc.Load(pathXML)

        ' Ubicamos el subárbol XMLDsig
        Dim signatureNode As XmlNode = xmlDoc.SelectSingleNode("//*[local-name()='Signature' and namespace-uri()='http://www.w3.org/2000/09/xmldsig#']")
        ' Only a Signature in the XML-DSig namespace counts; if there is none, the file is neither
        ' changed nor saved.
        If signatureNode Is Nothing Then Return

        ' Seleccionamos referencias pendientes de mover (ambos XPath)
        Dim refsA = xmlDoc.SelectNodes("//*[local-name()='Reference'][@URI='#Registro']")
        ' The two queries can select the same node, so the second loop skips nodes already listed;
        ' references that have an Object ancestor are not collected and stay where they are.
        Dim refsB = xmlDoc.SelectNodes("//*[local-name()='Reference'][contains(@URI,'#Reference-')]")

        Dim refsEnFirma As New List(Of XmlNode)

        If refsA IsNot Nothing Then
            For Each r As XmlNode In refsA
                ' Solo las que NO están dentro de Object
                If Not EstaDentroDeObject(r) Then refsEnFirma.Add(r)
            Next
        End If

        If refsB IsNot Nothing Then
            For Each r As XmlNode In refsB
                If Not EstaDentroDeObject(r) AndAlso Not refsEnFirma.Contains(r) Then
                    refsEnFirma.Add(r)
                End If
            Next
        End If

        ' If no reference lies outside an Object, nothing is rewritten and the file is not saved.
        If refsEnFirma.Count = 0 Then Return

        ' Each collected Reference is detached from its parent, and a deep copy is appended as the
        ' last child of the first matching Signature. The copies keep the collection order:
        ' #Registro matches first, then #Reference- ones.
        For Each refNode In refsEnFirma
            ' Importamos y reemplazamos para mover
            Dim imported = xmlDoc.ImportNode(refNode, True)
            refNode.ParentNode.RemoveChild(refNode)
            signatureNode.AppendChild(imported)
        Next

        xmlDoc.Save(pathXML)
    End Sub

    ''' <summary>
    ''' Ancestors are checked by local name only, so an element named Object in any namespace
    ''' counts; the loop returns False once ParentNode runs out above the document.
    ''' </summary>
    Private Function EstaDentroDeObject(node As XmlNode) As Boolean
        Dim p As XmlNode = node.ParentNode
        While p IsNot Nothing
            If p.LocalName = "Object" Then
                Return True
            End If
            p = p.ParentNode
        End While
        Return False
    End Function

    ''' <summary>
    ''' Searches CurrentUser\My first and LocalMachine\My only when nothing matched there. The
    ''' comparison is an exact, case-sensitive string match against Thumbprint, which is uppercase
    ''' hex, so lowercase or spaced input never matches.
    ''' </summary>
    Public Function GetCertificateByThumbprint(thumbprintCertificado As String) As X509Certificate2
        Dim certificado As X509Certificate2 = Nothing

        'Buscar certificado por Thumbprint
        Dim store As New X509Store("My", StoreLocation.CurrentUser)
        Try
            ' OpenExistingOnly makes Open fail rather than create a missing store; the Finally
            ' still runs on that exception.
            store.Open(OpenFlags.OpenExistingOnly)

            ' Buscamos el certificado con el thumbprint especificado
            Dim certs As X509Certificate2Collection = store.Certificates
            For Each c As X509Certificate2 In certs
                ' El thumbprint (huella digital) es un identificador único del certificado
                If c.Thumbprint = thumbprintCertificado Then
                    certificado = c
                    Exit For
                End If
            Next

            If IsNothing(certificado) Then
                ' The first store is closed before the variable is reassigned, because the Finally
                ' closes only the store the variable holds at the end.
                store.Close()
                store = New X509Store("My", StoreLocation.LocalMachine)
                store.Open(OpenFlags.OpenExistingOnly)
                certs = store.Certificates
                For Each c As X509Certificate2 In certs
                    ' El thumbprint (huella digital) es un identificador único del certificado
                    If c.Thumbprint = thumbprintCertificado Then
                        certificado = c
                        Exit For
                    End If
                Next
            End If

            ' Verificamos si el certificado fue encontrado
            If IsNothing(certificado) Then
                ' Not finding the thumbprint in either store always throws, so this function never
                ' returns Nothing.
                Throw New System.Security.Cryptography.CryptographicException("No se encontró ningún certificado con el thumbprint especificado.")
            End If
        Finally
            store.Close()
        End Try

        Return certificado
    End Function

End Class
