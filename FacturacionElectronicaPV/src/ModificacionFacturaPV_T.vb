' Builds, signs, records and optionally sends and prints a rectifying electronic document for a
' point-of-sale sale that was modified against an earlier credited sale. A constructor stores the
' sale numbers and printing options, then DatosFactura loads the modification header, the credited
' sale and the original and previously rectified invoice numbers into fields. CrearFactura
' (reached through Enviar) or CrearTicket then asks ObtenerEmisor, ObtenerReceptor and the line
' and tax builders for their data; the line loops also fill the shared amount fields that go into
' the FacturaModificadaPV constructor. The resulting XML goes to Procesa, which saves it, signs it
' with FirmaPV, writes QR text and signature to FACTURA_ModificacionFactura, prints if asked, and
' sends it through ComunicacionPV unless the licence is "_Pruebas_". ObtenerEmisor has to run
' before Procesa or getToken, because it fills the certificate, key and token fields they read.
Imports System.IO

Public Class ModificacionFacturaPV_T

    ''' <summary>
    ''' Id of the credited sale (VENTA_Factura.IdVenta), reduced to plain integer text by
    ''' IdentificadorNumerico; it is concatenated into the credit-sale queries and into the WHERE
    ''' clause of every update in Procesa.
    ''' </summary>
    Private num_abonero As String
    ''' <summary>
    ''' Sale number of the modification, concatenated into SQL; the first constructor normalises it
    ''' and the second builds it from a Long, so it always holds integer text.
    ''' </summary>
    Private Numero_Factura As String
    ''' <summary>
    ''' Number given to the generated document and prefix of every file name written by Procesa;
    ''' CrearFactura or CrearTicket sets it before Procesa runs.
    ''' </summary>
    Private numFacturaTBai As String = "0"
    Private Nfactura_serie As String
    ''' <summary>
    ''' Chr(34) wraps the letter in double-quote characters, so the field itself contains the
    ''' quotes.
    ''' </summary>
    Private Numero_Serie As String = Chr(34) + "F" + Chr(34)
    ''' <summary>
    ''' Both credential fields are overwritten by ObtenerEmisor from Pro_version and Pro_FTPpwd when
    ''' _Empresa has a row; getToken passes them to TokenHaciendaPV.
    ''' </summary>
    Private key_inicial As String = "YOUR_TOKEN_CLIENT_ID"
    Private clave_token As String = "YOUR_TOKEN_CLIENT_SECRET"
    ''' <summary>
    ''' Certificate file name relative to the startup folder; filled by ObtenerEmisor and joined to
    ''' Application.StartupPath in Procesa for signing and sending.
    ''' </summary>
    Private certificado As String
    Private key_token As String

    ''' <summary>
    ''' The amount fields start at zero and the line builders only add to them, so running a line
    ''' builder twice on one instance doubles its totals.
    ''' </summary>
    Private importeServiciosPositivo, importeServiciosNegativo, importeProductosPositivo, importeProductosNegativo As Decimal
    Private importePositivo, importeNegativo, importeTotal, importeNetoLineas, importeDiferencia, importeIva, importeFinal As Decimal
    Private importeServiciosPositivoAbono, importeServiciosNegativoAbono, importeProductosPositivoAbono, importeProductosNegativoAbono As Decimal
    Private importePositivoAbono, importeNegativoAbono, importeTotalAbono, importeNetoLineasAbono, importeDiferenciaAbono, importeIvaAbono, importeFinalAbono As Decimal
    Private basei21, basei10, basei04, baseni, CuotaIva21, CuotaIva10, CuotaIva04, Suma_base, Suma_Cuotas, baseRE, cuotaIvaRE As Decimal
    ''' <summary>
    ''' Read from Madifi_impuestoIncluido by DatosFactura; it decides whether line totals add
    ''' TotalIva and which formula ObtenerValorImpuesto applies in CalcularDiferenciaImpuestos.
    ''' </summary>
    Public ImpuestoIncluido As Boolean
    Private fechaFactura As Date
    ''' <summary>
    ''' Stays "-" until CrearFactura builds it; CrearTicket does not rebuild it, so a ticket carries
    ''' "-" unless CrearFactura ran earlier on the same instance.
    ''' </summary>
    Private TextoQR As String = "-"
    ''' <summary>
    ''' DatosFactura maps payment code 1 to "01", 2 to "02" and any other non-null code to "99"; a
    ''' null code keeps "01".
    ''' </summary>
    Private formaPagoFactura As String = "01"
    Private tipoDocumento As String = "01"
    Private observaciones As String = ""
    Private nombreComercialEmisor As String = ""
    Private ciudadEmisor As String = ""
    ''' <summary>
    ''' Used in the CRC string in Procesa; ObtenerEmisor replaces it with Emp_nif, or with an empty
    ''' string when that column is null.
    ''' </summary>
    Private nifEmisor As String = "B00000000"
    Private nombreEmisor As String
    Private codCli As Integer
    Private codCliAbono As Integer
    Private refCliente As String = "00000000"
    Private formapago As String
    ''' <summary>
    ''' Folder for the XML, signed XML and reply files that Procesa writes; both constructors create
    ''' it before DatosFactura runs.
    ''' </summary>
    Private rutaCarpetaFacturaElectronica As String = Application.StartupPath + "\FacturasElectronicasPV"
    Private EsBoleta As Boolean = False
    Private Impresora As String
    Private NumCaracteres As Integer
    Private telefCliente As String
    Private entrega As String
    Private cambio As String
    Private puerto As String
    Private secuencia_corte As String
    Private numdecimalesimpresora As Integer = 2
    Private idTerminal As String
    ''' <summary>
    ''' Printing options are set only by the second constructor; the first leaves imprimir False, so
    ''' Procesa never prints for that path.
    ''' </summary>
    Private imprimir As Boolean = False
    Private numcopias As Integer = 1
    ''' <summary>
    ''' True only when ObtenerReceptor finds the client and its Cli_nifeuropeo is not empty.
    ''' </summary>
    Private esReceptorES As Boolean = False
    ''' <summary>
    ''' -1 means no earlier credit was found; DatosFactura and CrearFactura may replace it with a
    ''' positive number.
    ''' </summary>
    Private ultimaFactura As Long = -1
    Private codigoFacturaRectificada As String = ""
    Private fechaFacturaRectificada As String = ""
    Private numFacturaRectificada As String = ""
    Private baseAbono As Decimal
    Private ivaAbono As Decimal
    Private codigoFacturaOriginal As String
    Private numFacturaOriginal As String
    ''' <summary>
    ''' Stays "R1" unless DatosFactura finds that the modification has a positive client code
    ''' different from the credited sale's client, which gives "R2".
    ''' </summary>
    Private motivoRectificacion As String = "R1"
    Private tokenQR As String
    Private version_programa As String = ""
    Private versionLicencia As String = ""
    ''' <summary>
    ''' A positive value means a history entry exists, and the header and line queries then read the
    ''' HISTORICO tables for that entry instead of the live ones.
    ''' </summary>
    Private numModificacion As Long = -1
    Private Serverpruebas As Boolean = False
    ''' <summary>
    ''' Filled from Emp_licencia; "_Pruebas_" switches to test credentials when Serverpruebas is
    ''' True and stops Procesa from sending, while "_CadaFichaje_" is matched but changes nothing.
    ''' </summary>
    Private licenciaTbai As String = ""
    ''' <summary>
    ''' codigoAmbiente and indicadorEnvio keep these defaults only until ObtenerEmisor reads a
    ''' company row.
    ''' </summary>
    Private codigoAmbiente As String = "01"
    Private indicadorEnvio As String = "1"

#Region " Metodos "
    ''' <summary>
    ''' Builds the instance for the invoice flow. IdentificadorNumerico throws for text that is not
    ''' an integer, so bad numbers stop the constructor before any query runs. Principal.bd and
    ''' Principal.con must be set first, because obtenerNombreBD reads the connection.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, ByVal numero As String, ByVal _numAbono As String, ByVal _esboleta As Boolean)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion

        Numero_Factura = IdentificadorNumerico(numero)
        num_abonero = IdentificadorNumerico(_numAbono)
        EsBoleta = _esboleta
        Principal.tipo_programa = obtenerNombreBD()
        Serverpruebas = FuncionesComunes.ServidorPruebas(Principal.bd)
        ' File.Exists returns False for a directory, so this condition holds every time;
        ' CreateDirectory leaves a folder that already exists unchanged.
        If Not File.Exists(System.Windows.Forms.Application.StartupPath + "\DeepLEP") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\DeepLEP")
        End If
        If Not File.Exists(rutaCarpetaFacturaElectronica) Then
            My.Computer.FileSystem.CreateDirectory(rutaCarpetaFacturaElectronica)
        End If
        ' Runs last because its queries need Numero_Factura, num_abonero and EsBoleta to be set
        ' already.
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Builds the instance for the ticket and printing flow; the sale number comes in as a Long,
    ''' and only the credited-sale number goes through IdentificadorNumerico.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, ByVal _impresora As String, ByVal _numCaracteres As Integer, ByVal numVenta As Long, ByVal _numAbono As String, ByVal _entrega As String, ByVal _cambio As String, ByVal _secuenciaCorte As String, ByVal _puerto As String, ByVal _numDecimales As Integer, ByVal _iderminal As String, Optional ByVal boleta As Boolean = False, Optional ByVal _nroCopias As Integer = 1, Optional ByVal _imprimir As Boolean = False)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion

        num_abonero = IdentificadorNumerico(_numAbono)
        Numero_Factura = CStr(numVenta)
        EsBoleta = boleta
        Impresora = _impresora
        NumCaracteres = _numCaracteres
        entrega = _entrega
        cambio = _cambio
        secuencia_corte = _secuenciaCorte
        puerto = _puerto
        numdecimalesimpresora = _numDecimales
        idTerminal = _iderminal
        numcopias = _nroCopias
        imprimir = _imprimir

        Principal.tipo_programa = obtenerNombreBD()
        Serverpruebas = FuncionesComunes.ServidorPruebas(Principal.bd)
        If Not File.Exists(System.Windows.Forms.Application.StartupPath + "\DeepLEP") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\DeepLEP")
        End If
        If Not File.Exists(rutaCarpetaFacturaElectronica) Then
            My.Computer.FileSystem.CreateDirectory(rutaCarpetaFacturaElectronica)
        End If
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Takes the file name of the connection's DataSource and keeps the part before any backslash.
    ''' For example, "C:\datos\pv.sdf" gives "PV.SDF". When the connection string names an initial
    ''' catalog or integrated security, it uses the database name instead. The upper-cased result
    ''' becomes Principal.tipo_programa, which the licence lookup receives.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim db As String = ""
        db = Split(System.IO.Path.GetFileName(Principal.con.DataSource), "\")(0)
        If LCase(Principal.con.ConnectionString).Contains("initial catalog=") = True Or LCase(Principal.con.ConnectionString).Contains("integrated security=true") = True Then
            db = Principal.con.Database
        End If

        Return UCase(db)

    End Function

    ''' <summary>
    ''' Parses with invariant culture and NumberStyles.Integer, which allows surrounding white space
    ''' and a leading sign, then prints the value back. " 0042" becomes "42". Non-numeric or
    ''' out-of-range text throws, so only integer text reaches the concatenated queries.
    ''' </summary>
    Private Shared Function IdentificadorNumerico(ByVal valor As String) As String
        Return Long.Parse(valor, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Loads the modification header, the credited sale's client and amounts, the last earlier
    ''' credit and the original invoice numbers into fields. Each reader is closed before the next
    ''' query opens.
    ''' </summary>
    Public Sub DatosFactura()

        Dim Madifi As String = "FACTURA_ModificacionFactura"
        If EsBoleta = True Then Madifi = "TICKET_ModificacionFactura"
        Dim numDecimales As Double = 0
        Dim cadena As String = "SELECT * FROM " + Madifi + " WHERE Madifi_NumeroVenta=" + Numero_Factura

        ' When a history entry exists, its header row in HISTORICO_ModificacionFactura replaces
        ' the live FACTURA or TICKET row.
        numModificacion = FuncionesHistorialModificacioes.ObtenerNumUltimaModificacion(Principal.bd, Numero_Factura, EsBoleta)
        If numModificacion > 0 Then cadena = "SELECT * FROM HISTORICO_ModificacionFactura WHERE Madifi_NumeroVenta=" + Numero_Factura + " AND Madifi_Codigo=" + CStr(numModificacion)
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(cadena)

        If reader.Read Then
            fechaFactura = IIf(IsDBNull(reader("Madifi_Fecha")), Date.Now, reader("Madifi_Fecha"))
            codCli = IIf(IsDBNull(reader("idCli_cliente")), 0, reader("idCli_cliente"))
            ImpuestoIncluido = IIf(reader("Madifi_impuestoIncluido") = 0, False, True)
            numDecimales = IIf(IsDBNull(reader("Total")), 0, reader("Total"))
            ' The terminal id is kept as version_programa and later passed to
            ' FuncionesComunes.ObtenerVersion.
            version_programa = IIf(IsDBNull(reader("idTer_terminal")), "", reader("idTer_terminal"))
            If Not IsDBNull(reader("Madifi_formaPago")) Then
                Select Case reader("Madifi_formaPago")
                    Case 1
                        formaPagoFactura = "01"
                    Case 2
                        formaPagoFactura = "02"
                    Case Else
                        formaPagoFactura = "99"
                End Select
            End If
        End If
        reader.Close()

        ' The credited sale stores a total that includes tax, so its base is Total minus TotalIva;
        ' for example, 121 - 21 gives 100.
        cadena = "SELECT * FROM VENTA_Factura WHERE IdVenta=" + num_abonero
        reader = Principal.bd.ConsultaBD_DataTableReader(cadena)
        If reader.Read Then
            codCliAbono = IIf(IsDBNull(reader("idCli_cliente")), 0, reader("idCli_cliente"))
            baseAbono = IIf(IsDBNull(reader("Total")), 0, reader("Total"))
            ivaAbono = IIf(IsDBNull(reader("TotalIva")), 0, reader("TotalIva"))
            baseAbono = baseAbono - ivaAbono
        End If
        reader.Close()

        ' With modification client 5 and credited client 3, the reason becomes "R2". A
        ' modification client of 0 keeps "R1" even when the two differ.
        If Not codCli = codCliAbono Then
            If codCli > 0 Then motivoRectificacion = "R2"
        End If

        ' When an earlier credit of the credited sale exists, its Numero, Codigo and FechaFactura
        ' become the rectified invoice data passed to FacturaModificadaPV.
        ultimaFactura = obtenerUltimaFactura()
        If ultimaFactura > 0 Then
            cadena = "SELECT * FROM FACTURA_ModificacionFactura WHERE Madifi_numAbono=" + CStr(ultimaFactura)
            reader = Principal.bd.ConsultaBD_DataTableReader(cadena)
            If reader.Read Then
                numFacturaRectificada = IIf(IsDBNull(reader("Numero")), "", reader("Numero"))
                codigoFacturaRectificada = IIf(IsDBNull(reader("Codigo")), "", reader("Codigo"))
                fechaFacturaRectificada = IIf(IsDBNull(reader("FechaFactura")), "", reader("FechaFactura"))
            End If
            reader.Close()
        End If

        ' The original invoice's number and code come from VENTA_Factura under the modification's
        ' sale number.
        cadena = "SELECT Numero, Codigo FROM VENTA_Factura WHERE IdVenta=" + Numero_Factura
        reader = Principal.bd.ConsultaBD_DataTableReader(cadena)
        If reader.Read Then
            numFacturaOriginal = IIf(IsDBNull(reader("Numero")), "", reader("Numero"))
            codigoFacturaOriginal = IIf(IsDBNull(reader("Codigo")), "", reader("Codigo"))
        End If
        reader.Close()

    End Sub
    ''' <summary>
    ''' Returns the highest FE_PV counter code minus one, e.g. 58 gives 57, or 0 when no FE_PV
    ''' counter exists yet. MAX without GROUP BY
    ''' always returns one row, so the Else branch is never reached.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long
        Dim Numfac As Long = 1
        Dim nomTabla As String = "CONTADOR_Contadores"
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("SELECT MAX(idCon_codigo) as Numfac FROM " & nomTabla & " WHERE idCon_tipo='FE_PV'")
        If reader.Read Then
            If Not IsDBNull(reader("Numfac")) Then Numfac = CLng(reader("Numfac"))
        Else
        End If
        reader.Close()
        Numfac = Numfac - 1
        Return Numfac
    End Function
    ''' <summary>
    ''' Returns the highest Madifi_numAbono recorded against the credited sale, or -1 when there is
    ''' none; the aggregate always yields one row, and a NULL maximum becomes -1.
    ''' </summary>
    Public Function obtenerUltimaFactura() As Long
        Dim valor As Long = -1
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("SELECT MAX(Madifi_numAbono) as numAbono FROM FACTURA_ModificacionFactura WHERE Madifi_NumeroVenta = " + num_abonero)
        If reader.Read Then
            valor = IIf(IsDBNull(reader("numAbono")), -1, reader("numAbono"))
        End If
        reader.Close()
        Return valor
    End Function
    ''' <summary>
    ''' Entry point for sending; it only runs the invoice flow.
    ''' </summary>
    Public Sub Enviar()
        CrearFactura()

    End Sub
    ''' <summary>
    ''' Builds the rectifying invoice. ObtenerEmisor runs first because it fills tokenQR,
    ''' licenciaTbai and the signing fields. ObtenerLines runs before the constructor because its
    ''' loop fills the importe fields that are passed in.
    ''' </summary>
    Public Sub CrearFactura()

        Dim emisor1 As EmisorPV = ObtenerEmisor()
        Dim receptor1 As ReceptorPV = ObtenerReceptor()
        Dim lineas1 As DataSet = ObtenerLineas()
        Dim lineasImpuestos1 As DataSet = ObtenerLineasImpuestos()
        ' The credited sale's lines and per-rate taxes go into the document. Their loops supply
        ' importeTotalAbono and importeIvaAbono, while the other amount arguments come from the
        ' modification lines read by ObtenerLineas.
        Dim lineasAbono As DataSet = ObtenerLineasAbono()
        Dim lineasImpuestosAbono As DataSet = ObtenerLineasImpuestosAbono()
        Dim lineasImpuestos As DataSet = CalcularDiferenciaImpuestos(lineasImpuestos1, lineasImpuestosAbono)

        'texto del codigo QR
        TextoQR = "id=" + DateTime.Now.ToString("yyyy-MM-dd") + "&nf="
        ' tokenQR is filled by ObtenerEmisor. With token "ABC", the text ends in "&nf=-ABC&i=5".
        If tokenQR.Length > 0 Then
            TextoQR = TextoQR + "-" + tokenQR
        End If
        TextoQR += "&i=5"

        Dim nuevaFact As Boolean = False
        'Si se modifica la misma factura se usa el mismo numero de factura
        numFacturaTBai = CStr(FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(Principal.bd, CLng(Numero_Factura), nuevaFact))

        ' numFacturaTBai is text compared with a number, so it is converted implicitly. A value of
        ' 5 sets ultimaFactura to 4, replacing what DatosFactura found. A value of 1 or less keeps
        ' it.
        If numFacturaTBai > 1 Then
            ultimaFactura = numFacturaTBai - 1
        End If
        'obtenemos el certificado
        Dim licencia As String = ""
        Dim fichCert As String = ""
        Dim pwdCert As String = ""
        ' Licence, certificate file and password start empty and are handed to
        ' ObtenerLicenciaPrograma. The block below replaces them with test values only when
        ' licenciaTbai is "_Pruebas_" and Serverpruebas is True.
        FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, fichCert, licencia, pwdCert, Serverpruebas, licenciaTbai)
        versionLicencia = FuncionesComunes.ObtenerVersion(Principal.bd, version_programa)
        If licenciaTbai.Length > 0 Then
            If licenciaTbai = "_Pruebas_" Then
                If Serverpruebas Then
                    licencia = "YOUR_TEST_LICENSE"
                    pwdCert = "YOUR_TEST_CERT_PASSWORD"
                    fichCert = "certificado_pruebas.p12"
                    versionLicencia = "JS_PR_PV"
                End If
            End If
        End If
        'Llamada al constuctor de la factura
        Dim factura1 As New FacturaModificadaPV(
                           numFacturaTBai,
                           Numero_Serie,
                           emisor1,
                           receptor1,
                           tipoDocumento,
                           observaciones,
                           formaPagoFactura,
                           lineasAbono,
                           lineasImpuestosAbono,
                           TextoQR,
                           importeServiciosPositivo,
                           importeServiciosNegativo,
                           importeProductosPositivo,
                           importeProductosNegativo,
                           importePositivo,
                           importeNegativo,
                           importeTotalAbono,
                           importeNetoLineas,
                           importeDiferencia,
                           importeIvaAbono,
                           importeFinal,
                           licencia,
                           fichCert,
                           esReceptorES,
                           ultimaFactura,
                           numFacturaRectificada,
                           codigoFacturaRectificada,
                           fechaFacturaRectificada,
                           Numero_Factura,
                           baseAbono,
                           ivaAbono,
                           codigoFacturaOriginal,
                           numFacturaOriginal,
                           motivoRectificacion,
                           versionLicencia,
                           pwdCert,
                           codigoAmbiente,
                           indicadorEnvio,
                           0
                           )
        'Creacion del XMl
        Dim xmlFact As Xml.XmlDocument = factura1.CreaXMLFacturaElectronica()

        'envio de la factura
        Procesa(xmlFact)

    End Sub

    ''' <summary>
    ''' Builds the ticket variant. The number comes from the FE_PV counter, the modification's own
    ''' lines and taxes are passed, and base and tax of the credited sale are sent as 0. Any
    ''' exception, including those from Procesa, is shown in a message box and not rethrown.
    ''' </summary>
    Public Sub CrearTicket()
        Try

            Dim emisor1 As EmisorPV = ObtenerEmisor()
            Dim receptor1 As ReceptorPV = ObtenerReceptor()
            Dim lineas1 As DataSet = ObtenerLineas()
            Dim lineasImpuestos1 As DataSet = ObtenerLineasImpuestos()

            'genera el numero de factura
            numFacturaTBai = ObtenerNumFacConsecutivo().ToString()
            Dim licencia As String = ""
            Dim fichCert As String = ""
            Dim pwdCert As String = ""

            FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, fichCert, licencia, pwdCert, Serverpruebas, licenciaTbai)
            versionLicencia = FuncionesComunes.ObtenerVersion(Principal.bd, version_programa)
            If licenciaTbai.Length > 0 Then
                If licenciaTbai = "_Pruebas_" Then
                    If Serverpruebas Then
                        licencia = "YOUR_TEST_LICENSE"
                        pwdCert = "YOUR_TEST_CERT_PASSWORD"
                        fichCert = "certificado_pruebas.p12"
                        versionLicencia = "JS_PR_PV"
                    End If
                End If
            End If
            Dim factura1 As New FacturaModificadaPV(
                           numFacturaTBai,
                           Numero_Serie,
                           emisor1,
                           receptor1,
                           tipoDocumento,
                           observaciones,
                           formaPagoFactura,
                           lineas1,
                           lineasImpuestos1,
                           TextoQR,
                           importeServiciosPositivo,
                           importeServiciosNegativo,
                           importeProductosPositivo,
                           importeProductosNegativo,
                           importePositivo,
                           importeNegativo,
                           importeTotal,
                           importeNetoLineas,
                           importeDiferencia,
                           importeIva,
                           importeFinal,
                           licencia,
                           fichCert,
                           esReceptorES,
                           ultimaFactura,
                           numFacturaRectificada,
                           codigoFacturaRectificada,
                           fechaFacturaRectificada,
                           Numero_Factura,
                           0,
                           0,
                           codigoFacturaOriginal,
                           numFacturaOriginal,
                           motivoRectificacion,
                           versionLicencia,
                           pwdCert,
                           codigoAmbiente,
                           indicadorEnvio,
                           0
                           )
            'Creacion del XMl
            Dim xmlFact As Xml.XmlDocument = factura1.CreaXMLFacturaElectronica()

            'envio de la factura
            Procesa(xmlFact)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prints numcopias copies, each through a new Imprimir_T. A count of 0 or less prints nothing.
    ''' numModificacion is passed as the document id with "A" as its type argument.
    ''' </summary>
    Public Sub ImprimirTBai()
        For i As Integer = 1 To numcopias
            Dim imp As New Imprimir_T(Principal.bd, idTerminal, numdecimalesimpresora)
            imp.ImprimirTicketBai(Impresora, NumCaracteres, numModificacion, "A", "", secuencia_corte,
                            puerto, True, False, False)
        Next

    End Sub

    ''' <summary>
    ''' Saves the XML under numFacturaTBai, signs it, stores the QR text and signature on the
    ''' credited sale's row, and prints if asked. Unless hayQr is False, it then sends the signed
    ''' XML and records the status or incidence from the reply.
    ''' </summary>
    Public Sub Procesa(ByVal xmlFactura As Xml.XmlDocument)

        Dim rutaBase As String = rutaCarpetaFacturaElectronica + "\"
        Dim nombreFich As String = numFacturaTBai + "_Envio_XML_TBai"

        Dim doc As Xml.XmlDocument = xmlFactura
        ' Save writes the file first, and the XmlTextWriter then recreates the same path with
        ' UTF-8 without a byte-order mark, so the file left on disk is the writer's output.
        doc.Save(rutaBase + nombreFich + ".xml")

        Dim Stream5 As New Xml.XmlTextWriter(rutaBase + nombreFich + ".xml", New System.Text.UTF8Encoding(False))

        doc.WriteTo(Stream5)
        Stream5.Close()
        doc = Nothing

        ' certificado is empty when ObtenerEmisor found no company row, which leaves only the
        ' startup folder path.
        Dim txtFich_certificado_xades As String = Application.StartupPath + "\" + certificado
        Dim clase_firma As New FirmaPV()
        ' The signer receives the base path without extension; the next step loads
        ' "<base>_firmado.xml", so the signer must write to that name.
        clase_firma.FirmaXML_Xades(rutaBase + nombreFich, txtFich_certificado_xades, False, key_token, licenciaTbai)

        'obtener el qr con los datos para la imagen
        Dim xml_firmado As New Xml.XmlDocument
        xml_firmado.Load(rutaBase + nombreFich + "_firmado.xml")
        ' Only the first DigestValue element is used. Substring(0, 13) throws
        ' ArgumentOutOfRangeException if that digest has fewer than 13 characters.
        Dim digest_firma As String = xml_firmado.GetElementsByTagName("DigestValue")(0).InnerText
        ' With NIF "B12345678", this gives "TBAI-B12345678-<ddMMyy>-<13 digest chars>-", and the
        ' CRC is appended to it further down.
        Dim CadenaCRC As String = "TBAI-" + nifEmisor + "-" + DateTime.Now.ToString("ddMMyy") + "-" + digest_firma.Substring(0, 13) + "-"

        ' ObtenerWebQr receives the string before the CRC is appended, together with importeTotal
        ' from the modification lines.
        Dim textoQR_WR As String = FuncionesComunes.ObtenerWebQr(CadenaCRC, TextoQR, Numero_Factura, importeTotal, licenciaTbai, Serverpruebas)
        Dim hayQr As Boolean = True
        Dim valorCRC, strUpdate, strWhere As String
        ' Only "_Pruebas_" clears hayQr. That skips the send and reply handling, while the
        ' database updates and printing below still run.
        If licenciaTbai.Length > 0 Then
            Select Case licenciaTbai
                Case "_CadaFichaje_"

                Case "_Pruebas_"
                    hayQr = False
            End Select
        End If
        'obtener la cadena a la que se aplica el CRC
        valorCRC = ComprobacionQR.CRC8.calculate(CadenaCRC)
        CadenaCRC += valorCRC

        'añade la firma generada al registro de la factura
        Principal.bd.GrabacionBD("UPDATE FACTURA_ModificacionFactura SET Madifi_tbai_firma='" + textoQR_WR.Replace("'", "''") + "' WHERE IdVenta = " + num_abonero)

        'actualiza la base de datos con los textos para generar el QR
        strUpdate = "Madifi_tbai_qr='" + CadenaCRC + "'"
        strUpdate = strUpdate + ", Madifi_tbai_textoQR='" + TextoQR + "'"
        strUpdate = strUpdate + ", Madifi_tbai_fecha='" + DateTime.Now.ToString("yyyy-MM-dd") + "'"
        ' Only the first 100 characters of the digest are stored; shorter digests are stored
        ' whole.
        strUpdate = strUpdate + ", Madifi_tbai_firmaDigital='" + digest_firma.Substring(0, Math.Min(100, digest_firma.Length)) + "'"
        strUpdate = strUpdate + ", Madifi_tbai_hora='" + DateTime.Now.ToString("HH:mm:ss") + "'"
        strWhere = "IdVenta = " + num_abonero
        Principal.bd.Update_BD_Local("FACTURA_ModificacionFactura", strUpdate, "", False, strWhere, False, "", "", "", -1)

        ' Printing runs after the QR and signature are saved and before sending, so printed copies
        ' do not wait for the reply.
        If imprimir = True Then
            ImprimirTBai()
        End If

        If hayQr Then

            'envia la factura 
            Dim receptor1 As New RecepcionPV()
            ' The signed XML is sent as text, so the document object can be dropped before the
            ' call.
            receptor1.comprobanteXml = xml_firmado.OuterXml
            'elimina el xml de la memoria

            xml_firmado = Nothing
            Dim errorEnvio As String = ""
            Dim comunica As New ComunicacionPV()

            comunica.EnvioDatosWR(txtFich_certificado_xades, key_token, receptor1, Serverpruebas, licenciaTbai)

            Dim msgLog As String = ""

            msgLog = comunica.jsonEnvio
            Dim jsonGenerado As String = ""
            jsonGenerado = comunica.jsonRespuesta

            ' A missing reply document leads to the Else branch, which only normalises states and
            ' stores no reply text.
            If Not IsNothing(comunica.xmlRespuesta) Then

                'obtiene los datos de la respuesta del envio
                comunica.xmlRespuesta.Save(rutaBase + nombreFich + "_respuesta_XML.xml")
                ' GetElementsByTagName(...)(0) returns Nothing when the tag is absent, and reading
                ' InnerText then throws, so the reply must contain status and description.
                Dim ResultadoOperacion As String = comunica.xmlRespuesta.GetElementsByTagName("status")(0).InnerText
                Dim Descripcion As String = comunica.xmlRespuesta.GetElementsByTagName("description")(0).InnerText
                Dim TextoRespuesta As String = Descripcion.Replace("'", "''")
                Dim cadena As String = ""
                ' The row is marked with state '1' and incidence 'IP', and the reply description
                ' goes to Madifi_tbai_subsanable with quotes doubled.
                cadena = "Madifi_tbai_estado = '1'"
                cadena += ", Madifi_TBai_Incidencia = 'IP', "
                cadena = cadena + "Madifi_tbai_subsanable='" + TextoRespuesta + "'"
                Dim cadenaWhere As String = "IdVenta = " + num_abonero

                Principal.bd.Update_BD_Local("FACTURA_ModificacionFactura", cadena, "", False, cadenaWhere, False, "", "", "", -1)
                'actualiza el estado de la factura
                Principal.bd.GrabacionBD("UPDATE FACTURA_ModificacionFactura SET Madifi_tbai_estado = '0' WHERE Madifi_tbai_estado IS NULL")
                'si tiene alguna incidencia subsanable se guarda la respuesta
                If Not Descripcion.Contains("Presentada") Then

                    Dim textoFirma As String = comunica.xmlRespuesta.GetElementsByTagName("receiptNumber")(0).InnerText
                    If Not IO.Directory.Exists(Application.StartupPath + "\RespuestasIncidencia") Then
                        My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\RespuestasIncidencia")
                    End If
                    ' A copy already there from an earlier reply is replaced.
                    My.Computer.FileSystem.CopyFile(rutaBase + nombreFich + "_respuesta_XML.xml", Application.StartupPath + "\RespuestasIncidencia\" + nombreFich + "_respuesta_XML.xml", True)
                    cadena = "Madifi_tbai_subsanable='" + TextoRespuesta + " " + textoFirma.Replace("'", "''") + "'"
                    Principal.bd.Update_BD_Local("FACTURA_ModificacionFactura", cadena, "", False, cadenaWhere, False, "", "", "", -1)

                End If

            Else
                ' Without a reply, null states become '0', and then every row in state '0' has its
                ' incidence cleared, including rows from earlier documents.
                Principal.bd.GrabacionBD("UPDATE FACTURA_ModificacionFactura SET Madifi_tbai_estado = '0' WHERE Madifi_tbai_estado IS NULL")
                Principal.bd.GrabacionBD("UPDATE FACTURA_ModificacionFactura SET Madifi_TBai_Incidencia = NULL WHERE Madifi_tbai_estado = '0'")

            End If
        End If

    End Sub

    ''' <summary>
    ''' Requests an access token with key_inicial and clave_token, so ObtenerEmisor should run first
    ''' for the stored credentials. On failure, it shows the message and rethrows with Throw, which
    ''' keeps the original stack trace.
    ''' </summary>
    Public Function getToken() As String
        Try
            Dim tokenHacienda As New TokenHaciendaPV
            tokenHacienda.GetTokenHacienda(key_inicial, clave_token)

            Return tokenHacienda.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try


    End Function
#Region " Datos Factura "

    ''' <summary>
    ''' Reads the first _Empresa row into a new EmisorPV and copies several columns into fields that
    ''' later steps read. With no row, it returns Nothing and the fields keep their initial values,
    ''' including tokenQR as Nothing.
    ''' </summary>
    Private Function ObtenerEmisor() As EmisorPV
        Dim resultado As EmisorPV = Nothing
        Dim cadena As String = "SELECT * FROM _Empresa"
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(cadena)
        If reader.Read Then
            resultado = New EmisorPV(
                    IIf(IsDBNull(reader("Nombre")), "", reader("Nombre")),
                    IIf(IsDBNull(reader("Emp_nombre")), "", reader("Emp_nombre")),
                    IIf(IsDBNull(reader("Emp_nif")), "", reader("Emp_nif")),
                    IIf(IsDBNull(reader("Emp_ciudad")), "", reader("Emp_ciudad")),
                    IIf(IsDBNull(reader("Emp_provincia")), "", reader("Emp_provincia")),
                    IIf(IsDBNull(reader("Emp_licencia")), "", reader("Emp_licencia")),
                    IIf(IsDBNull(reader("Emp_tokenQR")), "", reader("Emp_tokenQR")),
                    IIf(IsDBNull(reader("Emp_controlFto")), "", reader("Emp_controlFto")),
                    IIf(IsDBNull(reader("idImg_imgExpediente")), "", reader("idImg_imgExpediente")),
                    IIf(IsDBNull(reader("Emp_correo")), "", reader("Emp_correo")))
            ciudadEmisor = IIf(IsDBNull(reader("Emp_ciudad")), "", reader("Emp_ciudad"))
            nifEmisor = IIf(IsDBNull(reader("Emp_nif")), "", reader("Emp_nif"))
            nombreEmisor = IIf(IsDBNull(reader("Emp_nombre")), "", reader("Emp_nombre"))
            ' key_inicial and codigoAmbiente both come from Pro_version, and clave_token and
            ' indicadorEnvio both come from Pro_FTPpwd.
            key_inicial = IIf(IsDBNull(reader("Pro_version")), "", reader("Pro_version"))
            clave_token = IIf(IsDBNull(reader("Pro_FTPpwd")), "", reader("Pro_FTPpwd"))
            certificado = IIf(IsDBNull(reader("Pro_certificado")), "", reader("Pro_certificado"))
            key_token = IIf(IsDBNull(reader("Pro_FTPrnpt")), "", reader("Pro_FTPrnpt"))
            tokenQR = IIf(IsDBNull(reader("Emp_tokenQR")), "", reader("Emp_tokenQR"))
            licenciaTbai = IIf(IsDBNull(reader("Emp_licencia")), "", reader("Emp_licencia"))
            codigoAmbiente = IIf(IsDBNull(reader("Pro_version")), "01", reader("Pro_version"))
            indicadorEnvio = IIf(IsDBNull(reader("Pro_FTPpwd")), "1", reader("Pro_FTPpwd"))
            ' "S" gives "1" and any other value gives "0", including the "1" set for a null
            ' column. Then environment "T" or "P" forces "1". For example, Pro_version "P" with
            ' Pro_FTPpwd "N" ends as "1".
            If indicadorEnvio = "S" Then
                indicadorEnvio = "1"
            Else
                indicadorEnvio = "0"
            End If
            If codigoAmbiente = "T" Or codigoAmbiente = "P" Then indicadorEnvio = "1"
        End If
        reader.Close()
        Return resultado
    End Function
    ''' <summary>
    ''' Looks up the client by codCli. When no row matches, it returns a generic receiver with
    ''' payment code "02" and marks it as not Spanish.
    ''' </summary>
    Private Function ObtenerReceptor() As ReceptorPV
        Dim resultado As ReceptorPV = Nothing
        Dim cadena As String = "SELECT * FROM _Cliente WHERE Cli_iderp =" & codCli
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(cadena)
        If reader.Read Then
            ' An empty Cli_nifeuropeo gives "00000000" and clears esReceptorES. A null one also
            ' gives "00000000" but leaves esReceptorES True, because the length check sees eight
            ' characters.
            refCliente = IIf(IsDBNull(reader("Cli_nifeuropeo")), "00000000", reader("Cli_nifeuropeo"))
            formapago = "01"
            esReceptorES = True

            If refCliente.Length < 1 Then
                refCliente = "00000000"
                esReceptorES = False

            End If
            Dim esNacional As Boolean = IIf(IsDBNull(reader("Cli_esNacional")), False, reader("Cli_esNacional"))
            ' Name and first surname are joined by a space and trimmed, so a missing surname
            ' leaves no trailing space.
            Dim nomCli As String = IIf(IsDBNull(reader("Nombre")), "", reader("Nombre")) & " " & IIf(IsDBNull(reader("Cli_apellido1")), "", reader("Cli_apellido1"))
            resultado = New ReceptorPV(nomCli.Trim(),
                        formapago, refCliente,
                        "varios",
                        IIf(IsDBNull(reader("Cli_pais")), "ES", reader("Cli_pais")),
                        IIf(IsDBNull(reader("Cli_direccion")), "Desconocido", reader("Cli_direccion")),
                        IIf(IsDBNull(reader("Cli_ciudad")), "", reader("Cli_ciudad")),
                        IIf(IsDBNull(reader("Cli_correo")), "", reader("Cli_correo")),
                        esNacional,
                        "")

        Else
            esReceptorES = False
            resultado = New ReceptorPV("Clientes Varios", "02", "00000000", "varios", "ES",
                                           "Desconocido", "", "", False, "")
        End If
        Return resultado
    End Function
    ''' <summary>
    ''' Builds one row per modification line and adds each line's amounts to the shared importe
    ''' fields. Columns added by name only are string columns, so every value is stored as text,
    ''' with FormatNumber output following the current culture.
    ''' </summary>
    Private Function ObtenerLineas() As DataSet
        Dim tabla As String = "FACTURA_ModificacionLinea"

        If EsBoleta = True Then
            tabla = "TICKET_ModificacionLinea"
        End If

        Dim ds As DataSet = New DataSet
        Dim dtColumnasLineas As DataTable = ds.Tables.Add("Table")
        dtColumnasLineas.Columns.Add("numero_linea")
        dtColumnasLineas.Columns.Add("producto_codigo")
        dtColumnasLineas.Columns.Add("producto_descripcion")
        dtColumnasLineas.Columns.Add("producto_precio_unitario_sin_IVA")
        dtColumnasLineas.Columns.Add("producto_iva")
        dtColumnasLineas.Columns.Add("producto_iva_cuota")
        dtColumnasLineas.Columns.Add("producto_cantidad")
        dtColumnasLineas.Columns.Add("producto_importe_sin_IVA")
        dtColumnasLineas.Columns.Add("producto_importe_IVA")
        dtColumnasLineas.Columns.Add("producto_importe_IVA_Impuesto")
        dtColumnasLineas.Columns.Add("producto_vat_base")
        dtColumnasLineas.Columns.Add("producto_vat_category")
        dtColumnasLineas.Columns.Add("producto_vat_rate")
        dtColumnasLineas.Columns.Add("producto_vat_amount")
        dtColumnasLineas.Columns.Add("producto_importe_total")
        dtColumnasLineas.Columns.Add("producto_vat_rate_type")

        Dim Contador As Integer = 1
        Dim cadenasql As String = "SELECT * FROM " & tabla & " WHERE Madifi_NumeroVenta=" & Numero_Factura
        ' A positive numModificacion reads the lines of that history entry instead of the live
        ' table.
        If numModificacion > 0 Then cadenasql = "SELECT * FROM HISTORICO_ModificacionLinea WHERE Madifi_NumeroVenta=" & Numero_Factura & " AND Madifi_Codigo=" & CStr(numModificacion)
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(cadenasql)
        Do While reader.Read
            ' Treats the net line as tax-inclusive and extracts its tax: net 121 at rate 21 gives
            ' 21, so producto_importe_IVA becomes 100.
            Dim impuestoNeto As Double = ObtenerValorImpuesto(True, reader("Madifilin_neto_linea"), reader("Madifilin_tipoIva"))

            Dim fila As DataRow = dtColumnasLineas.NewRow()
            fila("numero_linea") = Contador
            fila("producto_codigo") = ObtenerTipoProducto(reader("Madifilin_id_producto"))
            fila("producto_descripcion") = reader("Madifilin_id_producto")
            fila("producto_precio_unitario_sin_IVA") = FormatNumber(reader("Madifilin_precioUnitarioSinIVA"), 8)
            fila("producto_iva") = "21%"
            fila("producto_iva_cuota") = reader("Madifilin_IVA")
            fila("producto_cantidad") = FormatNumber(reader("Madifilin_unidades"), 8)
            ' Base before tax is units times unit price minus discount; for example, 2 × 50 - 10
            ' gives 90.
            fila("producto_importe_sin_IVA") = FormatNumber(reader("Madifilin_unidades") * reader("Madifilin_precioUnitarioSinIVA") - reader("Madifilin_descuento"), 8)
            fila("producto_importe_IVA") = FormatNumber(reader("Madifilin_neto_linea") - impuestoNeto, 8)
            fila("producto_importe_IVA_Impuesto") = "IVA"
            fila("producto_vat_base") = reader("Madifilin_unidades") * reader("Madifilin_precioUnitarioSinIVA") - reader("Madifilin_descuento")
            fila("producto_vat_category") = 2
            fila("producto_vat_rate") = reader("Madifilin_tipoIva")
            fila("producto_vat_amount") = FormatNumber(reader("TotalIva"), 2)
            ' When tax is included, the total is units times price; otherwise TotalIva is added.
            ' For example, 2 × 50 with TotalIva 21 gives 100 or 121.
            fila("producto_importe_total") = IIf(ImpuestoIncluido, reader("Madifilin_unidades") * reader("Madifilin_precioUnitarioSinIVA"), reader("Madifilin_unidades") * reader("Madifilin_precioUnitarioSinIVA") + reader("TotalIva"))

            ' Gross amounts go to service or product buckets by the sign of Madifilin_cantidad; a
            ' quantity of zero counts as negative.
            If reader("Madifilin_esServicio") = "1" Then
                If reader("Madifilin_cantidad") > 0 Then
                    importeServiciosPositivo += reader("Madifilin_bruto_linea")
                Else
                    importeServiciosNegativo += reader("Madifilin_bruto_linea")
                End If
            Else
                If reader("Madifilin_cantidad") > 0 Then
                    importeProductosPositivo += reader("Madifilin_bruto_linea")
                Else
                    importeProductosNegativo += reader("Madifilin_bruto_linea")
                End If
            End If

            ' Rate 12 maps to type 2, rate 14 to type 3, and every other rate to 0.
            Select Case CDbl(reader("Madifilin_tipoIva"))
                Case 12
                    fila("producto_vat_rate_type") = 2
                Case 14
                    fila("producto_vat_rate_type") = 3
                Case Else
                    fila("producto_vat_rate_type") = 0
            End Select

            importeNetoLineas += reader("Madifilin_neto_linea")
            importeIva += reader("TotalIva")
            dtColumnasLineas.Rows.Add(fila)
            Contador += 1
        Loop
        reader.Close()

        'Calculo totales Factura
        importePositivo = importeServiciosPositivo + importeProductosPositivo
        importeNegativo = importeProductosNegativo + importeServiciosNegativo
        importeTotal = importePositivo + importeNegativo
        importeDiferencia = importeTotal - importeNetoLineas
        importeFinal = importeDiferencia + importeIva
        Return ds

    End Function
    ''' <summary>
    ''' Groups the modification lines by tax rate and returns one row per rate with base and tax.
    ''' When the header flag shows tax included, the base is the summed net minus the summed tax;
    ''' for example, 121 - 21 gives 100.
    ''' </summary>
    Private Function ObtenerLineasImpuestos() As DataSet
        Dim tabla As String = "FACTURA_ModificacionLinea"
        Dim tablaCabecera As String = "FACTURA_ModificacionFactura"
        Dim campoUnion As String = "Madifi_NumeroVenta"
        If EsBoleta Then
            tabla = "TICKET_ModificacionLinea"
            tablaCabecera = "TICKET_ModificacionFactura"
        End If
        Dim ds As DataSet = New DataSet
        Dim dtColumnasLineas As DataTable = ds.Tables.Add("TablaImpuestos")
        dtColumnasLineas.Columns.Add("iiff_concepto")
        dtColumnasLineas.Columns.Add("iiff_BaseImponible")
        dtColumnasLineas.Columns.Add("iiff_importe")

        'Montamos la parte de iva Cuadrante BaseImponible 
        Dim Contador As Integer = 1
        Dim cadena As String = "SELECT * FROM " & tabla & " WHERE Madifi_NumeroVenta=" & Numero_Factura
        cadena = "SELECT " + tabla + ".Madifilin_tipoIva AS TipoIva, SUM(" + tabla + ".Madifilin_neto_linea) AS Total, SUM(" + tabla + ".TotalIva) AS CuotaIva, MAX(CAST(" + tablaCabecera + ".Madifi_impuestoIncluido AS INT)) AS ImpuestoIncluido" +
            " FROM " + tablaCabecera + " INNER JOIN " + tabla + " ON " + tabla + "." + campoUnion + "=" + tablaCabecera + "." + campoUnion +
            " WHERE " + tabla + "." + campoUnion + "=" + Numero_Factura + " GROUP BY " + tabla + ".Madifilin_tipoIva"
        ' A history entry switches both tables and joins header and lines on Madifi_Codigo,
        ' filtered by sale number and entry code.
        If numModificacion > 0 Then
            tabla = "HISTORICO_ModificacionLinea"
            tablaCabecera = "HISTORICO_ModificacionFactura"
            cadena = "SELECT " + tabla + ".Madifilin_tipoIva AS TipoIva, SUM(" + tabla + ".Madifilin_neto_linea) AS Total, SUM(" + tabla + ".TotalIva) AS CuotaIva, MAX(CAST(" + tablaCabecera + ".Madifi_impuestoIncluido AS INT)) AS ImpuestoIncluido" +
                " FROM " + tablaCabecera + " INNER JOIN " + tabla + " ON " + tabla + ".Madifi_Codigo=" + tablaCabecera + ".Madifi_Codigo" +
                " WHERE " + tabla + "." + campoUnion + "=" + Numero_Factura + " AND " + tabla + ".Madifi_Codigo=" + CStr(numModificacion) + " GROUP BY " + tabla + ".Madifilin_tipoIva"
        End If
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(cadena)
        Do While reader.Read
            Dim fila As DataRow = dtColumnasLineas.NewRow()
            Dim cuota As Double = CDbl(reader("CuotaIva"))
            Dim baseImponible As Double
            ' ImpuestoIncluido is the MAX of the header flag within each rate group, so any header
            ' with the flag set counts as tax-included.
            If reader("ImpuestoIncluido") = 0 Then
                baseImponible = CDbl(reader("Total"))
            Else
                baseImponible = reader("Total") - cuota
            End If
            fila("iiff_concepto") = reader("TipoIva")
            fila("iiff_BaseImponible") = FormatNumber(baseImponible, 2)
            fila("iiff_importe") = FormatNumber(cuota, 2)
            dtColumnasLineas.Rows.Add(fila)
            Contador += 1
        Loop
        reader.Close()
        Return ds
    End Function
    ''' <summary>
    ''' Matches rates by comparing the iiff_concepto texts. Base values are formatted strings that
    ''' are converted back to Double for the subtraction. Tax on the difference is recomputed with
    ''' ObtenerValorImpuesto, and the stored base is the difference minus that tax. For example,
    ''' bases 200 and 100 at rate 21 without included tax give tax 21 and base 79.
    ''' </summary>
    Private Function CalcularDiferenciaImpuestos(ByVal lineasImpuestos As DataSet, ByVal lineasImpuestosAbono As DataSet) As DataSet
        Dim ds As DataSet = New DataSet
        Dim dtColumnasLineas As DataTable = ds.Tables.Add("TablaImpuestos")
        dtColumnasLineas.Columns.Add("iiff_concepto")
        dtColumnasLineas.Columns.Add("iiff_BaseImponible")
        dtColumnasLineas.Columns.Add("iiff_importe")

        Dim filaModificacion As DataRow
        ' Each modification row gives one output row: a difference row when the credited sale
        ' has the same rate and a full row otherwise. With no credited rows every rate gives a
        ' full row.
        For Each filaModificacion In lineasImpuestos.Tables("TablaImpuestos").Rows
            Dim conAbono As Boolean = False
            For Each filaAbono As DataRow In lineasImpuestosAbono.Tables("TablaImpuestos").Rows
                If filaModificacion("iiff_concepto") = filaAbono("iiff_concepto") Then
                    conAbono = True
                    Dim fila As DataRow = dtColumnasLineas.NewRow()
                    fila("iiff_concepto") = filaModificacion("iiff_concepto")
                    Dim diferencia As Double = filaModificacion("iiff_BaseImponible") - filaAbono("iiff_BaseImponible")
                    ' Each rate appears once per table because both inputs are grouped by rate, so
                    ' a modification row matches at most one credited row.
                    Dim impuesto As Double = ObtenerValorImpuesto(ImpuestoIncluido, filaModificacion("iiff_BaseImponible") - filaAbono("iiff_BaseImponible"), filaModificacion("iiff_concepto"))
                    fila("iiff_importe") = FormatNumber(impuesto, 2)
                    fila("iiff_BaseImponible") = FormatNumber(diferencia - impuesto, 2)
                    dtColumnasLineas.Rows.Add(fila)
                End If
            Next
            If Not conAbono Then
                Dim fila As DataRow = dtColumnasLineas.NewRow()
                fila("iiff_concepto") = filaModificacion("iiff_concepto")
                ' A rate found only in the modification keeps its whole base, split into tax and
                ' base the same way.
                Dim baseImponible As Double = filaModificacion("iiff_BaseImponible")
                Dim impuesto As Double = ObtenerValorImpuesto(ImpuestoIncluido, filaModificacion("iiff_BaseImponible"), filaModificacion("iiff_concepto"))
                fila("iiff_importe") = FormatNumber(impuesto, 2)
                fila("iiff_BaseImponible") = FormatNumber(baseImponible - impuesto, 2)
                dtColumnasLineas.Rows.Add(fila)
            End If
        Next
        Return ds
    End Function
    ''' <summary>
    ''' With tax included, it extracts the tax from a gross amount: 121 at 21 gives 121 - 121/1.21 =
    ''' 21. Otherwise it applies the rate: 100 at 21 gives 21. The result is rounded to 3 decimals,
    ''' and a rate of 0 gives 0.
    ''' </summary>
    Public Function ObtenerValorImpuesto(ByVal incluyeImpuesto As Boolean, ByVal base As Double, ByVal tipoImpuesto As Double) As Double
        Dim valor As Double = 0
        If incluyeImpuesto Then
            valor = base - base / (1 + tipoImpuesto / 100)
        Else
            valor = base * (tipoImpuesto / 100)
        End If
        valor = Math.Round(valor, 3)
        Return valor
    End Function
    ''' <summary>
    ''' Returns the product's Prod_tipo cut to two characters ("SERV" becomes "SE"), or "00" when
    ''' the product or column is missing.
    ''' </summary>
    Public Function ObtenerTipoProducto(ByVal cod As Long) As String
        Dim tipo As String = "00"
        Dim cadena As String = "SELECT * FROM _Producto WHERE Prod_id=" + CStr(cod)
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(cadena)
        If reader.Read Then tipo = IIf(IsDBNull(reader("Prod_tipo")), "00", reader("Prod_tipo"))
        reader.Close()
        If tipo.Length > 2 Then tipo = tipo.Substring(0, 2)
        Return tipo
    End Function
    ''' <summary>
    ''' Returns the product's Codigo cut to two characters, or "01" when the product or column is
    ''' missing.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(ByVal cod As Long) As String
        Dim codigo As String = "01"
        Dim cadena As String = "SELECT * FROM _Producto WHERE Prod_id=" + CStr(cod)
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(cadena)
        If reader.Read Then codigo = IIf(IsDBNull(reader("Codigo")), "01", reader("Codigo"))
        reader.Close()
        If codigo.Length > 2 Then codigo = codigo.Substring(0, 2)
        Return codigo
    End Function
    ''' <summary>
    ''' Builds the credited sale's lines from VENTA_Linea with the same columns as ObtenerLineas,
    ''' but adds their amounts to the Abono fields. It also stores the absolute unit price and takes
    ''' the pre-tax amount from Madifilin_bruto_linea.
    ''' </summary>
    Private Function ObtenerLineasAbono() As DataSet
        Dim tabla As String = "VENTA_Linea"
        Dim ds As DataSet = New DataSet
        Dim dtColumnasLineas As DataTable = ds.Tables.Add("Table")
        dtColumnasLineas.Columns.Add("numero_linea")
        dtColumnasLineas.Columns.Add("producto_codigo")
        dtColumnasLineas.Columns.Add("producto_descripcion")
        dtColumnasLineas.Columns.Add("producto_precio_unitario_sin_IVA")
        dtColumnasLineas.Columns.Add("producto_iva")
        dtColumnasLineas.Columns.Add("producto_iva_cuota")
        dtColumnasLineas.Columns.Add("producto_cantidad")
        dtColumnasLineas.Columns.Add("producto_importe_sin_IVA")
        dtColumnasLineas.Columns.Add("producto_importe_IVA")
        dtColumnasLineas.Columns.Add("producto_importe_IVA_Impuesto")
        dtColumnasLineas.Columns.Add("producto_vat_base")
        dtColumnasLineas.Columns.Add("producto_vat_category")
        dtColumnasLineas.Columns.Add("producto_vat_rate")
        dtColumnasLineas.Columns.Add("producto_vat_amount")
        dtColumnasLineas.Columns.Add("producto_importe_total")
        dtColumnasLineas.Columns.Add("producto_vat_rate_type")

        Dim Contador As Integer = 1
        Dim cadenasql As String = "SELECT * FROM " & tabla & " WHERE IdVenta=" & num_abonero
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(cadenasql)
        Do While reader.Read
            Dim impuestoNeto As Double = ObtenerValorImpuesto(True, reader("Madifilin_neto_linea"), reader("Madifilin_tipoIva"))

            Dim fila As DataRow = dtColumnasLineas.NewRow()
            fila("numero_linea") = Contador
            fila("producto_codigo") = ObtenerTipoProducto(reader("Madifilin_id_producto"))
            fila("producto_descripcion") = reader("Madifilin_id_producto")
            fila("producto_precio_unitario_sin_IVA") = FormatNumber(Math.Abs(reader("Madifilin_precioUnitarioSinIVA")), 8)
            fila("producto_iva") = "21%"
            fila("producto_iva_cuota") = reader("Madifilin_IVA")
            fila("producto_cantidad") = FormatNumber(reader("Madifilin_unidades"), 8)
            fila("producto_importe_sin_IVA") = FormatNumber(reader("Madifilin_bruto_linea"), 8)
            fila("producto_importe_IVA") = FormatNumber(reader("Madifilin_neto_linea") - impuestoNeto, 8)
            fila("producto_importe_IVA_Impuesto") = "IVA"
            fila("producto_vat_base") = reader("Madifilin_unidades") * reader("Madifilin_precioUnitarioSinIVA") - reader("Madifilin_descuento")
            fila("producto_vat_category") = 2
            fila("producto_vat_rate") = reader("Madifilin_tipoIva")
            fila("producto_vat_amount") = FormatNumber(reader("TotalIva"), 2)
            fila("producto_importe_total") = IIf(ImpuestoIncluido, reader("Madifilin_unidades") * reader("Madifilin_precioUnitarioSinIVA"), reader("Madifilin_unidades") * reader("Madifilin_precioUnitarioSinIVA") + reader("TotalIva"))

            If reader("Madifilin_esServicio") = "1" Then
                If reader("Madifilin_cantidad") > 0 Then
                    importeServiciosPositivoAbono += reader("Madifilin_bruto_linea")
                Else
                    importeServiciosNegativoAbono += reader("Madifilin_bruto_linea")
                End If
            Else
                If reader("Madifilin_cantidad") > 0 Then
                    importeProductosPositivoAbono += reader("Madifilin_bruto_linea")
                Else
                    importeProductosNegativoAbono += reader("Madifilin_bruto_linea")
                End If
            End If

            Select Case CDbl(reader("Madifilin_tipoIva"))
                Case 12
                    fila("producto_vat_rate_type") = 2
                Case 14
                    fila("producto_vat_rate_type") = 3
                Case Else
                    fila("producto_vat_rate_type") = 0
            End Select

            importeNetoLineasAbono += reader("Madifilin_neto_linea")
            importeIvaAbono += reader("TotalIva")
            dtColumnasLineas.Rows.Add(fila)
            Contador += 1
        Loop
        reader.Close()

        'Calculo totales del abono
        importePositivoAbono = importeServiciosPositivoAbono + importeProductosPositivoAbono
        importeNegativoAbono = importeProductosNegativoAbono + importeServiciosNegativoAbono
        importeTotalAbono = importePositivoAbono + importeNegativoAbono
        importeDiferenciaAbono = importeTotalAbono - importeNetoLineasAbono
        importeFinalAbono = importeDiferenciaAbono + importeIvaAbono
        Return ds
    End Function
    ''' <summary>
    ''' Groups the credited sale's lines by rate, joining VENTA_Factura on IdVenta. It gives the
    ''' per-rate base and tax that CalcularDiferenciaImpuestos subtracts from the modification.
    ''' </summary>
    Private Function ObtenerLineasImpuestosAbono() As DataSet
        Dim tabla As String = "VENTA_Linea"
        Dim tablaCabecera As String = "VENTA_Factura"
        Dim campoUnion As String = "IdVenta"
        Dim ds As DataSet = New DataSet
        Dim dtColumnasLineas As DataTable = ds.Tables.Add("TablaImpuestos")
        dtColumnasLineas.Columns.Add("iiff_concepto")
        dtColumnasLineas.Columns.Add("iiff_BaseImponible")
        dtColumnasLineas.Columns.Add("iiff_importe")

        'Montamos la fila de IVA
        Dim Contador As Integer = 1
        Dim cadena As String = ""
        cadena = "SELECT " + tabla + ".Madifilin_tipoIva AS TipoIva, SUM(" + tabla + ".Madifilin_neto_linea) AS Total, SUM(" + tabla + ".TotalIva) AS CuotaIva, MAX(CAST(" + tablaCabecera + ".Madifi_impuestoIncluido AS INT)) AS ImpuestoIncluido" +
            " FROM " + tablaCabecera + " INNER JOIN " + tabla + " ON " + tabla + "." + campoUnion + "=" + tablaCabecera + "." + campoUnion +
            " WHERE " + tabla + "." + campoUnion + "=" + num_abonero + " GROUP BY " + tabla + ".Madifilin_tipoIva"
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(cadena)
        Do While reader.Read
            Dim fila As DataRow = dtColumnasLineas.NewRow()
            Dim cuota As Double = CDbl(reader("CuotaIva"))
            Dim baseImponible As Double
            If reader("ImpuestoIncluido") = 0 Then
                baseImponible = CDbl(reader("Total"))
            Else
                baseImponible = reader("Total") - cuota
            End If
            fila("iiff_concepto") = reader("TipoIva")
            fila("iiff_BaseImponible") = FormatNumber(baseImponible, 2)
            fila("iiff_importe") = FormatNumber(cuota, 2)
            dtColumnasLineas.Rows.Add(fila)
            Contador += 1
        Loop
        reader.Close()
        Return ds
    End Function
    ''' <summary>
    ''' Reads VENTA_Linea rows whose IdVenta equals numModificacion and adds their amounts to the
    ''' same modification fields as ObtenerLineas, so running both on one instance combines their
    ''' totals.
    ''' </summary>
    Private Function ObtenerLineasModificacion() As DataSet
        Dim tabla As String = "VENTA_Linea"
        Dim ds As DataSet = New DataSet
        Dim dtColumnasLineas As DataTable = ds.Tables.Add("Table")
        dtColumnasLineas.Columns.Add("numero_linea")
        dtColumnasLineas.Columns.Add("producto_codigo")
        dtColumnasLineas.Columns.Add("producto_descripcion")
        dtColumnasLineas.Columns.Add("producto_precio_unitario_sin_IVA")
        dtColumnasLineas.Columns.Add("producto_iva")
        dtColumnasLineas.Columns.Add("producto_iva_cuota")
        dtColumnasLineas.Columns.Add("producto_cantidad")
        dtColumnasLineas.Columns.Add("producto_importe_sin_IVA")
        dtColumnasLineas.Columns.Add("producto_importe_IVA")
        dtColumnasLineas.Columns.Add("producto_importe_IVA_Impuesto")
        dtColumnasLineas.Columns.Add("producto_vat_base")
        dtColumnasLineas.Columns.Add("producto_vat_category")
        dtColumnasLineas.Columns.Add("producto_vat_rate")
        dtColumnasLineas.Columns.Add("producto_vat_amount")
        dtColumnasLineas.Columns.Add("producto_importe_total")
        dtColumnasLineas.Columns.Add("producto_vat_rate_type")

        Dim Contador As Integer = 1
        Dim cadenasql As String = "SELECT * FROM " & tabla & " WHERE IdVenta=" & CStr(numModificacion)
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(cadenasql)
        Do While reader.Read
            Dim impuestoNeto As Double = ObtenerValorImpuesto(True, reader("Madifilin_neto_linea"), reader("Madifilin_tipoIva"))

            Dim fila As DataRow = dtColumnasLineas.NewRow()
            fila("numero_linea") = Contador
            fila("producto_codigo") = ObtenerTipoProducto(reader("Madifilin_id_producto"))
            fila("producto_descripcion") = reader("Madifilin_id_producto")
            fila("producto_precio_unitario_sin_IVA") = FormatNumber(reader("Madifilin_precioUnitarioSinIVA"), 8)
            fila("producto_iva") = "21%"
            fila("producto_iva_cuota") = reader("Madifilin_IVA")
            fila("producto_cantidad") = FormatNumber(reader("Madifilin_unidades"), 8)
            ' The pre-tax value here is the negated gap between units times price and the net
            ' line, rounded to 2 decimals; 2 × 50 with net 90 gives -10.
            fila("producto_importe_sin_IVA") = CDbl(FormatNumber(reader("Madifilin_unidades") * reader("Madifilin_precioUnitarioSinIVA") - reader("Madifilin_neto_linea"), 2)) * -1
            fila("producto_importe_IVA") = FormatNumber(reader("Madifilin_neto_linea") - impuestoNeto, 2)
            fila("producto_importe_IVA_Impuesto") = "IVA"
            fila("producto_vat_base") = reader("Madifilin_unidades") * reader("Madifilin_precioUnitarioSinIVA") - reader("Madifilin_descuento")
            fila("producto_vat_category") = 2
            fila("producto_vat_rate") = reader("Madifilin_tipoIva")
            fila("producto_vat_amount") = FormatNumber(reader("TotalIva"), 2)
            fila("producto_importe_total") = IIf(ImpuestoIncluido, reader("Madifilin_unidades") * reader("Madifilin_precioUnitarioSinIVA"), reader("Madifilin_unidades") * reader("Madifilin_precioUnitarioSinIVA") + reader("TotalIva"))

            If reader("Madifilin_esServicio") = "1" Then
                If reader("Madifilin_cantidad") > 0 Then
                    importeServiciosPositivo += reader("Madifilin_bruto_linea")
                Else
                    importeServiciosNegativo += reader("Madifilin_bruto_linea")
                End If
            Else
                If reader("Madifilin_cantidad") > 0 Then
                    importeProductosPositivo += reader("Madifilin_bruto_linea")
                Else
                    importeProductosNegativo += reader("Madifilin_bruto_linea")
                End If
            End If

            Select Case CDbl(reader("Madifilin_tipoIva"))
                Case 12
                    fila("producto_vat_rate_type") = 2
                Case 14
                    fila("producto_vat_rate_type") = 3
                Case Else
                    fila("producto_vat_rate_type") = 0
            End Select

            importeNetoLineas += reader("Madifilin_neto_linea")
            importeIva += reader("TotalIva")
            dtColumnasLineas.Rows.Add(fila)
            Contador += 1
        Loop
        reader.Close()

        'Calculo totales Factura
        importePositivo = importeServiciosPositivo + importeProductosPositivo
        importeNegativo = importeProductosNegativo + importeServiciosNegativo
        importeTotal = importePositivo + importeNegativo
        importeDiferencia = importeTotal - importeNetoLineas
        importeFinal = importeDiferencia + importeIva
        Return ds
    End Function
    ''' <summary>
    ''' Groups VENTA_Linea rows for numModificacion by rate. When tax is included, the base is the
    ''' summed net plus the tax and the tax is negated; for example, Total 121 with tax 21 gives
    ''' base 142 and amount -21.
    ''' </summary>
    Private Function ObtenerLineasImpuestosModificacion() As DataSet
        Dim tabla As String = "VENTA_Linea"
        Dim tablaCabecera As String = "VENTA_Factura"
        Dim campoUnion As String = "IdVenta"
        Dim ds As DataSet = New DataSet
        Dim dtColumnasLineas As DataTable = ds.Tables.Add("TablaImpuestos")
        dtColumnasLineas.Columns.Add("iiff_concepto")
        dtColumnasLineas.Columns.Add("iiff_BaseImponible")
        dtColumnasLineas.Columns.Add("iiff_importe")

        'Montamos la fila de IVA
        Dim Contador As Integer = 1
        Dim cadena As String = ""
        cadena = "SELECT " + tabla + ".Madifilin_tipoIva AS TipoIva, SUM(" + tabla + ".Madifilin_neto_linea) AS Total, SUM(" + tabla + ".TotalIva) AS CuotaIva, MAX(CAST(" + tablaCabecera + ".Madifi_impuestoIncluido AS INT)) AS ImpuestoIncluido" +
            " FROM " + tablaCabecera + " INNER JOIN " + tabla + " ON " + tabla + "." + campoUnion + "=" + tablaCabecera + "." + campoUnion +
            " WHERE " + tabla + "." + campoUnion + "=" + CStr(numModificacion) + " GROUP BY " + tabla + ".Madifilin_tipoIva"
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(cadena)
        Do While reader.Read
            Dim fila As DataRow = dtColumnasLineas.NewRow()
            Dim cuota As Double = CDbl(reader("CuotaIva"))
            Dim baseImponible As Double
            If reader("ImpuestoIncluido") = 0 Then
                baseImponible = CDbl(reader("Total"))
            Else
                baseImponible = reader("Total") + cuota
            End If
            fila("iiff_concepto") = reader("TipoIva")
            fila("iiff_BaseImponible") = FormatNumber(baseImponible, 2)
            fila("iiff_importe") = FormatNumber(-cuota, 2)
            dtColumnasLineas.Rows.Add(fila)
            Contador += 1
        Loop
        reader.Close()
        Return ds
    End Function

#End Region
#End Region

End Class
