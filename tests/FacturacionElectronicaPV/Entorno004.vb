Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports System.Xml

''' <summary>What the electronic-invoicing tests share: the program's folder, a test certificate, a signature check.</summary>
Friend Module Entorno004

    ' Mono's own call that sets the process's arguments: Application.StartupPath is the folder of the first one.
    <DllImport("__Internal")>
    Private Function mono_runtime_set_main_args(argc As Integer, argv As String()) As Integer
    End Function

    ''' <summary>Runs the work with the program started from a fresh folder (it keeps its XML and certificates there).</summary>
    Public Sub EnCarpetaDelPrograma(trabajo As Action(Of String))
        Dim argumentos As String() = Environment.GetCommandLineArgs()
        Dim carpeta As String = Path.Combine(Path.GetTempPath(), "fe004_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(carpeta, "tmp"))
        mono_runtime_set_main_args(1, {Path.Combine(carpeta, "Inicio.exe")})
        Try
            trabajo(carpeta)
        Finally
            mono_runtime_set_main_args(argumentos.Length, argumentos)
            Directory.Delete(carpeta, True)
        End Try
    End Sub

    ''' <summary>A self-signed certificate with its key, saved as a PFX (made by the test, never shipped).</summary>
    Public Sub CrearCertificado(ruta As String, clave As String)
        ' Mono now and then loads a saved key without its private part; such a key is made again.
        Do
            CrearCertificadoConClaveNueva(ruta, clave)
        Loop While New X509Certificate2(ruta, clave).GetRSAPrivateKey() Is Nothing
    End Sub

    Private Sub CrearCertificadoConClaveNueva(ruta As String, clave As String)
        Dim rsa As New RSACryptoServiceProvider(2048)
        Dim constructor As New Mono.Security.X509.X509CertificateBuilder(3) With {
            .SerialNumber = New Byte() {1, 2, 3, 4},
            .IssuerName = "CN=Emisor de pruebas",
            .SubjectName = "CN=Emisor de pruebas",
            .SubjectPublicKey = rsa,
            .NotBefore = Date.Now.AddDays(-1),
            .NotAfter = Date.Now.AddDays(30),
            .Hash = "SHA256"}
        Dim pfx As New Mono.Security.X509.PKCS12() With {.Password = clave}
        pfx.AddCertificate(New Mono.Security.X509.X509Certificate(constructor.Sign(rsa)))
        pfx.AddPkcs8ShroudedKeyBag(rsa)
        pfx.SaveToFile(ruta)
    End Sub

    ''' <summary>Whether the document's XML signature verifies with the certificate it carries.</summary>
    Public Function FirmaValida(documento As XmlDocument) As Boolean
        Dim firma As New SignedXml(documento)
        firma.LoadXml(CType(documento.GetElementsByTagName("Signature", SignedXml.XmlDsigNamespaceUrl)(0), XmlElement))
        Return firma.CheckSignature()
    End Function

    Public Function Cargar(ruta As String) As XmlDocument
        Dim documento As New XmlDocument With {.PreserveWhitespace = True}
        documento.Load(ruta)
        Return documento
    End Function

End Module
