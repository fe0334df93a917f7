' Shared helpers for an electronic-invoicing point of sale: tax-rate validation per location, XML
' file saving and loading that retries briefly while the file is busy, sorting response codes into
' pending or rejected, reading SOAP faults, and checking the first letter of a sale's client tax
' ID. The helpers keep no state of their own. The string overload of TryGetSoapFault parses the
' text and then hands the document to the XmlDocument overload. That overload pulls out an integer
' code of the kind DebeMarcarPendienteEnvio classifies.
Imports System.ServiceModel
Imports System.Xml
Imports System.Security.Cryptography.X509Certificates
Imports Microsoft.Win32
Imports System.Management
Imports System.Security.Cryptography
Imports System.Text
Imports System.Math
Imports System.Data.SqlClient
Imports System.IO.Path
Imports System.IO
Imports System.Drawing.Printing
Imports ComprobacionQR
Partial Public Module FuncionesComunes

    ''' <summary>
    ''' Comprobación del Tipo de impuesto. Se separan los impuestos entre la Península y Canarias
    ''' </summary>
    ''' <param name="ubicacion">Indica el sitio donde se realiza la llamada</param>
    Public Function ComprobarListaDeImpuestos(impTmp As Double, ubicacion As String) As Boolean
        ' The rate is valid unless the matching Select falls to Case Else. ubicacion must not be
        ' Nothing, and it is compared in upper case. Any location other than the two named ones is
        ' checked against the last set, so a rate of 21 is accepted for
        ' "FraVentaRectificativaEditar" but rejected for an unknown location.
        Dim esValido As Boolean = True
        If ubicacion.ToUpper = "FRAVENTARECTIFICATIVAEDITAR" Then
            Select Case impTmp
                Case 0
                Case 4
                Case 10
                Case 21
                Case Else
                    esValido = False
            End Select
        ElseIf ubicacion.ToUpper = "FRAVENTARECTIFICATIVACANARIAS" Then
            Select Case impTmp
                ' Comparisons are exact on Double, so 0.5 passes while a computed 0.4999 does not.
                Case 0.5
                Case 1
                Case 2
                Case 4
                Case 8
                Case 10
                Case Else
                    esValido = False
            End Select
        Else
            Select Case impTmp
                Case 0
                Case 3
                Case 3
                Case 7
                Case 9.5
                Case 15
                Case 20
                Case Else
                    esValido = False
            End Select
        End If
        Return esValido
    End Function

    Public Sub SaveXmlWithRetry(doc As XmlDocument, ruta As String,
                                Optional retries As Integer = 5,
                                Optional delayMs As Integer = 200)

        ' The directory is created first so that a new path under a missing folder does not fail
        ' every attempt for the same reason.
        Dim carpeta = IO.Path.GetDirectoryName(ruta)
        If Not String.IsNullOrEmpty(carpeta) AndAlso Not IO.Directory.Exists(carpeta) Then
            IO.Directory.CreateDirectory(carpeta)
        End If

        ' Files are written as UTF-8 without a byte-order mark and with indentation.
        Dim settings As New System.Xml.XmlWriterSettings() With {
        .Encoding = New Text.UTF8Encoding(False),
        .Indent = True
    }

        For i = 1 To retries
            Try
                ' FileMode.Create truncates an existing file, and FileShare.None keeps other
                ' readers out until the write has finished.
                Using fs As New IO.FileStream(ruta, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                    Using writer = System.Xml.XmlWriter.Create(fs, settings)
                        doc.Save(writer)
                    End Using
                End Using
                Exit Sub
            Catch ex As IO.IOException When i < retries
                ' El archivo está locked, esperamos y reintentamos
                Threading.Thread.Sleep(delayMs)
            Catch ex As UnauthorizedAccessException When i < retries
                Threading.Thread.Sleep(delayMs)
            End Try
        Next

        ' This is reached only when retries is zero or negative, because the loop otherwise either
        ' returns or rethrows.
        Using fs As New IO.FileStream(ruta, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
            Using writer = System.Xml.XmlWriter.Create(fs, settings)
                doc.Save(writer)
            End Using
        End Using
    End Sub

    Public Function LoadXmlWithRetry(path As String,
                                     Optional retries As Integer = 5,
                                     Optional delayMs As Integer = 200) As System.Xml.XmlDocument

        For i = 1 To retries
            Try
                Dim doc As New System.Xml.XmlDocument()
                ' FileShare.Read lets other readers open the file but blocks any writer while it
                ' is being loaded.
                Using fs As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                    doc.Load(fs)
                End Using
                Return doc
            Catch ex As IO.IOException When i < retries
                Threading.Thread.Sleep(delayMs)
            Catch ex As IO.FileNotFoundException When i < retries
                Threading.Thread.Sleep(delayMs)
            End Try
        Next

        ' As in SaveXmlWithRetry, this runs only when retries is less than one, so the file is
        ' loaded once with no retry.
        Dim lastDoc As New System.Xml.XmlDocument()
        Using fs As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            lastDoc.Load(fs)
        End Using
        Return lastDoc
    End Function


    ''' <summary>
    ''' Devuelve el estado de pendiente de envío o de alta errone de la factura en base al códido de la respuesta.
    ''' False = alta errónea
    ''' True = pendiente de envío
    ''' </summary>
    Public Function DebeMarcarPendienteEnvio(codigo As Integer, ByRef motivo As String) As Boolean

        ' AndAlso binds tighter than OrElse, so each range is tested as a pair and the bounds are
        ' inclusive. For example, 4102 and 3503 match here, while 4142 falls through.
        If codigo >= 4102 AndAlso codigo <= 4141 OrElse (codigo >= 3500 AndAlso codigo <= 3503) Then
            motivo = "Error de conexión con Hacienda"
            Return True
        End If

        If codigo >= 1100 AndAlso codigo <= 1290 OrElse (codigo >= 3000 AndAlso codigo <= 3004) Then
            motivo = "Error de conexión con la Diputación"
            Return True
        End If

        ' A code from 2000 to 2008 is the only case that returns False, so 2005 is rejected and
        ' 5000 ends as "Otros errores" marked pending.
        If codigo >= 2000 AndAlso codigo <= 2008 Then

            motivo = "La cadena formada por NIF+SerieFactura+NumeroFactura ya ha sido registrada anteriormente, " &
                        "sin estar anulada. El SIF no permite registrar una segunda factura con los mismos datos"

            Return False
        End If

        motivo = "Otros errores"
        Return True

    End Function

    ''' <summary>
    ''' This checks free text for the same 2000–2008 range that DebeMarcarPendienteEnvio treats as a
    ''' rejected registration.
    ''' </summary>
    Public Function ContieneCodigo2000a2008(mensaje As String) As Boolean
        If String.IsNullOrWhiteSpace(mensaje) Then Return False
        ' Matches any standalone number from 2000 to 2008; "2005" matches, but the same digits
        ' inside "12005" do not.
        Return System.Text.RegularExpressions.Regex.IsMatch(mensaje, "\b200[0-8]\b")
    End Function

    Public Function TryGetSoapFault(respuestaXml As String,
                                    ByRef faultMessage As String,
                                    ByRef numericCode As Integer?) As Boolean
        faultMessage = Nothing
        numericCode = Nothing

        ' Empty input or text that is not well-formed XML returns False with both outputs left at
        ' Nothing.
        If String.IsNullOrWhiteSpace(respuestaXml) Then Return False

        Dim xml As New System.Xml.XmlDocument()
        xml.PreserveWhitespace = False
        Try
            xml.LoadXml(respuestaXml)
        Catch
            Return False
        End Try

        Return TryGetSoapFault(xml, faultMessage, numericCode)
    End Function

    Public Function TryGetSoapFault(doc As System.Xml.XmlDocument,
                                    ByRef faultMessage As String,
                                    ByRef numericCode As Integer?) As Boolean
        faultMessage = Nothing
        numericCode = Nothing

        If doc Is Nothing OrElse doc.DocumentElement Is Nothing Then Return False

        Dim ns As New System.Xml.XmlNamespaceManager(doc.NameTable)
        ' Both SOAP 1.1 and SOAP 1.2 envelope namespaces are registered, and the 1.1 Fault is
        ' tried first.
        ns.AddNamespace("soapenv", "http://schemas.xmlsoap.org/soap/envelope/")
        ns.AddNamespace("soap", "http://www.w3.org/2003/05/soap-envelope")

        Dim fault As System.Xml.XmlNode = doc.SelectSingleNode("//soapenv:Fault", ns)
        If fault Is Nothing Then fault = doc.SelectSingleNode("//soap:Fault", ns)
        If fault Is Nothing Then Return False

        ' faultstring and detail/errorVerifactu are looked up without a namespace prefix, so they
        ' match only child elements that have no namespace.
        Dim msg As String = fault.SelectSingleNode("faultstring")?.InnerText
        If String.IsNullOrWhiteSpace(msg) Then
            Dim detailText As System.Xml.XmlNode = fault.SelectSingleNode("detail/errorVerifactu", ns)
            If detailText IsNot Nothing Then msg = detailText.InnerText
        End If
        If msg Is Nothing Then msg = ""

        ' Angle brackets and non-breaking spaces (ChrW(160)) become ordinary spaces, so the code
        ' pattern below can still match around them.
        msg = msg.Replace("<", " ").Replace(">", " ").Replace(ChrW(160), " ")
        msg = msg.Trim()

        faultMessage = msg

        ' Accepts "código" or "codigo", any case, then a colon and 3 to 6 digits. "Codigo : 4102
        ' ..." gives 4102. A message with no such text still returns True with numericCode left
        ' Nothing.
        Dim m As System.Text.RegularExpressions.Match =
            System.Text.RegularExpressions.Regex.Match(msg,
                                                       "(?:código|codigo)\s*:\s*(\d{3,6})",
                                                       System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        If m.Success Then
            Dim num As Integer
            If Integer.TryParse(m.Groups(1).Value, num) Then numericCode = num
        End If

        ' True means a Fault element exists, even when its message ends up empty.
        Return True
    End Function

    Public Function ComprobarLetraNifTicketBaiTPV(bd As ConexionNet, NumVentaParametro As Long) As Boolean
        Dim NombreBD As String
        NombreBD = obtenerNombreBD(bd._conexion)
        NombreBD = NombreBD.ToLower

        Dim Id_cliente As Long
        Dim NIF As String
        Dim letraNif As String

        Id_cliente = -1
        ' The result stays False when the sale is not found, has no client, the client ID is not
        ' positive, or the NIF is empty.
        ComprobarLetraNifTicketBaiTPV = False

        NIF = ""

        Dim consulta As String
        consulta = "SELECT id_cliente FROM ventas WHERE NumVenta=" & NumVentaParametro
        Dim reader As DataTableReader
        reader = bd.ConsultaBD_DataTableReader(consulta)

        If reader.Read Then
            If Not IsDBNull(reader("id_cliente")) Then
                Id_cliente = reader("id_cliente")
            End If
        End If
        reader.Close()

        If Id_cliente > 0 Then
            consulta = "SELECT nif FROM clientes WHERE id_cliente=" & Id_cliente
            ' Databases whose lowercase name contains certain substrings read the NIF from
            ' clientes_familia.nifCliente instead of clientes.nif. Both branches build the same
            ' query.
            If NombreBD.Contains("garsaria") Or NombreBD.Contains("vallenor") Or NombreBD.Contains("torsanix") Then
                consulta = "SELECT nifCliente as nif FROM clientes_familia WHERE id_cliente=" & Id_cliente
            ElseIf NombreBD.Contains("profesional") Or NombreBD.Contains("dorrozo") Then
                consulta = "SELECT nifCliente as nif FROM clientes_familia WHERE id_cliente=" & Id_cliente
            End If
            reader = bd.ConsultaBD_DataTableReader(consulta)
            If reader.Read Then
                If Not IsDBNull(reader("nif")) Then
                    NIF = reader("nif").ToString.Trim
                End If
            End If
            reader.Close()

            If NIF.Length > 0 Then
                ' Only the first character is checked, ignoring case, so "X1234567L" passes and
                ' "B12345678" returns False.
                letraNif = Microsoft.VisualBasic.Left(NIF, 1).ToLower

                Select Case letraNif
                    Case "x"
                    Case "y"
                    Case "z"
                    Case "l"
                    Case "m"
                    Case Else
                        ComprobarLetraNifTicketBaiTPV = False
                        Exit Function
                End Select
                ComprobarLetraNifTicketBaiTPV = True
            End If
        End If
    End Function

    Public Function ComprobarImpuestoTB(impTmp As Double) As Boolean
        Dim esValido As Boolean = True

        ' This rate set differs from the ones in ComprobarListaDeImpuestos, with 5 accepted here.
        ' The match is exact on Double, so 21 passes but 20.99 does not.
        Select Case impTmp
            Case 0
            Case 4
            Case 5
            Case 10
            Case 21
            Case Else
                esValido = False
        End Select
        Return esValido
    End Function

End Module
