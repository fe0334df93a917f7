' Builds, signs and submits an electronic cancellation record for an invoice or ticket that is
' already stored, then logs the outcome in the local database. A constructor sets the shared
' Principal connection, loads the invoice row and the reference invoice that the new hash chains
' to, and registers the cancellation through DatosFactura. Enviar then runs CrearFactura or
' CrearTicket. Each of these reads the issuer, hashes a cancellation base string with SHA-256,
' builds the XML through FacturaAnulacionVF and passes it to Procesa. Procesa saves and signs the
' file, then either only writes a log text (offline mode) or sends it and records the reply or
' fault in facturas_anulacion_electronica. Every member relies on Principal.bd and Principal.con,
' so a constructor must run before any other call.
Imports System.Globalization
Imports System.IO
Imports System.Math
Imports System.Xml

Public Class AnulacionFacturaVF_T
    ''' <summary>
    ''' Id of the invoice being cancelled, held as text. It is concatenated unquoted into the WHERE
    ''' clauses and into the idFacturaModificada condition that Procesa uses for the log row.
    ''' </summary>
    Dim numFactura As String 'Numero unico de la factura
    ''' <summary>
    ''' Set from numFactura by CrearFactura and CrearTicket. It is appended to NumFacturaVF in the
    ''' hash input and is the base name of every file Procesa writes.
    ''' </summary>
    Dim numFacturaAnulada As String = ""
    '********* Datos Emisor **************
    Dim Identificacion_Numero As String 'Cif empresa
    Dim Emisor_Identificacion_Tipo As String = "02"
    Dim clientID As String = ""
    ''' <summary>
    ''' clientID and secretCredentials are filled by ObtenerEmisor and read only by getToken, so
    ''' ObtenerEmisor must have run first.
    ''' </summary>
    Dim secretCredentials As String = ""
    ''' <summary>
    ''' Certificate file name relative to the startup folder, with its password. Both are set by
    ''' ObtenerEmisor and used by Procesa for signing and for sending.
    ''' </summary>
    Dim CertificadoFirma As String
    Dim PasswordCert As String
    '******* Importes ****************
    Dim Base_A1_IVA As Decimal
    Dim Base_A1_EXE As Decimal
    Dim Base_A2_IVA As Decimal
    Dim Base_A2_EXE As Decimal
    Dim TotalGravado As Decimal
    Dim TotalExento As Decimal
    Dim TotalVenta As Decimal
    Dim TotalDescuentos As Decimal
    Dim SubTotal As Decimal
    Dim TotalImpuesto As Decimal
    Dim ImporteTotal As Decimal
    ''' <summary>
    ''' True when the invoice row has a non-zero esrecepcionada. ObtenerDetallesFactura then treats
    ''' line amounts as already including tax.
    ''' </summary>
    Public ImpuestoIncluido As Boolean
    '******* Datos Factura ****************
    Private FechaFactura As Date 'Fecha de facturacion
    Dim NumFacturaVF As String = ""
    ''' <summary>
    ''' Set by DatosFactura from the numeric TipoRectificativa column. It keeps "I" when the column
    ''' is null or no row is found.
    ''' </summary>
    Private TipoRectificativa As String = "I"
    Dim TipoRectificativaRec As String = "I"
    Dim MotivoFactura As String = ""
    Dim TipoIrpfFactura As String = "Det"
    Dim Pais As String = "Det"
    Dim Emisor_CodigoPostal As String = ""
    Dim Emisor_Direcion As String
    Dim idFacturaRectificada As Integer
    '********* Datos Receptor ************
    Dim ReceptorIdentificacionNumero As String = ""
    Dim Receptor_Identificacion_Tipo As String

    ''' <summary>
    ''' Root output folder under the startup path. Procesa writes into its
    ''' facturasElectronicasRechazadas subfolder.
    ''' </summary>
    Private CarpetaEnviosPendientes As String = Application.StartupPath & "\Impresion_Factura_Electronica\"

    ''' <summary>
    ''' Selects the _s tables and views, and makes Enviar take the CrearTicket path instead of
    ''' CrearFactura.
    ''' </summary>
    Dim BoletaFactura As Boolean = False
    Dim _impresora As String
    Dim _numCaracteres As Integer
    Dim _tipoImpresion As String
    Dim _entrega As String
    Dim _cambio As String
    Dim _puerto As String
    Dim _secuenciaCorte As String
    Dim _Nro_Decimales As Integer = 2
    Dim _Iderminal As String
    Dim ImprimirPapel As Boolean = False
    Dim _nroCopias As Integer = 1
    ''' <summary>
    ''' Passed to FacturaAnulacionVF. Only ObtenerReceptor changes it: True when the client row has
    ''' a non-empty NIF, otherwise False.
    ''' </summary>
    Dim AnuladaFactNoEsOriginal As Boolean = False

    ''' <summary>
    ''' Id of the reference invoice chosen by obtenerUltimaFactura. It stays -1 when no eligible
    ''' invoice exists, and then the reference fields below stay empty.
    ''' </summary>
    Dim idFacturaAbono As Long = -1
    Dim CodigoTributarioOrigen As String = ""
    ''' <summary>
    ''' Hash of the reference invoice. It goes into the cancellation base string, so the new hash is
    ''' chained to it.
    ''' </summary>
    Dim huellaFacturaVF As String = ""
    Dim ModoCobroAbono As String = ""
    ''' <summary>
    ''' Filled from identificacion_numero in ObtenerEmisor. CrearFactura and CrearTicket read its
    ''' Length, so they call ObtenerEmisor first.
    ''' </summary>
    Dim serieFactAnulacion As String
    Dim TipoIrpf As String = "Det"
    Dim versionPrograma As String = ""
    ''' <summary>
    ''' Read from FuncionesComunes.ServidorPruebas and passed to EnvioDatosWR to pick the test
    ''' endpoint.
    ''' </summary>
    Dim Serv_Pruebas As Boolean = False
    Dim Codigo_Comercio As String = ""
    Dim CSV As String = ""
    Dim huellaFactura As String = ""
    ''' <summary>
    ''' Overwritten at the end of DatosFactura. When False, Procesa only writes the log text and
    ''' sends nothing.
    ''' </summary>
    Dim modoOnline As Boolean = True


    ''' <summary>
    ''' Constructor for sending. It checks that the id is an integer before storing it, because the
    ''' id ends up inside SQL text. It then points Principal at the given connection, makes sure the
    ''' output folder exists and loads the invoice data.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, numero As String, _esboleta As Boolean)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        Dim idFactura As Long
        ' NumberStyles.Integer allows leading and trailing spaces and a sign. So " 42" passes and
        ' is stored with its spaces, while "12a" or "4.2" throws ArgumentException.
        If Not Long.TryParse(numero, NumberStyles.Integer, CultureInfo.InvariantCulture, idFactura) Then
            Throw New ArgumentException("Número de factura no válido", "numero")
        End If
        Me.numFactura = numero
        BoletaFactura = _esboleta
        Principal.tipo_programa = obtenerNombreBD()
        Serv_Pruebas = FuncionesComunes.ServidorPruebas(Principal.bd)
        ' File.Exists returns False for a folder, so CreateDirectory is reached on every
        ' construction. It leaves an existing folder as it is.
        If Not System.IO.File.Exists(Application.StartupPath & "\Impresion_Factura_Electronica\") Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Impresion_Factura_Electronica\")
        ' CarpetaEnviosPendientes holds the same path as the line above.
        If Not System.IO.File.Exists(CarpetaEnviosPendientes) Then My.Computer.FileSystem.CreateDirectory(CarpetaEnviosPendientes)
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Constructor for printing. It stores the printer settings used by ImprimirTBai and sets
    ''' ImprimirPapel. numVenta is a Long, so no parse check is needed before it is stored as text
    ''' in numFactura.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, _impresora As String, _numCaracteres As Integer, numVenta As Long, _entrega As String, _cambio As String, _secuenciaCorte As String, _puerto As String, _numDecimales As Integer, _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        Me.numFactura = numVenta
        BoletaFactura = boleta
        Me._impresora = _impresora
        Me._numCaracteres = _numCaracteres
        Me._entrega = _entrega
        Me._cambio = _cambio
        Me._secuenciaCorte = _secuenciaCorte
        Me._puerto = _puerto
        Me._Nro_Decimales = _numDecimales
        Me._Iderminal = _iderminal
        Me._nroCopias = _nroCopias
        ImprimirPapel = True
        Principal.tipo_programa = obtenerNombreBD()
        Serv_Pruebas = FuncionesComunes.ServidorPruebas(Principal.bd)
        If Not System.IO.File.Exists(Application.StartupPath & "\Impresion_Factura_Electronica\") Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Impresion_Factura_Electronica\")
        If Not System.IO.File.Exists(CarpetaEnviosPendientes) Then My.Computer.FileSystem.CreateDirectory(CarpetaEnviosPendientes)
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Takes the DataSource file name up to its first dot. When the connection string names a
    ''' catalog (either spelling, any case), it uses Database instead. The result is upper-cased,
    ''' e.g. a DataSource of "C:\data\tienda.db" with no catalog gives "TIENDA".
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim NombreBD As String = ""
        NombreBD = Split(IO.Path.GetFileName(Principal.con.DataSource), ".")(0)
        If LCase(Principal.con.ConnectionString).Contains("initial catalog") Or LCase(Principal.con.ConnectionString).Contains("inicial catalog") Then
            NombreBD = Principal.con.Database
        End If
        Return UCase(NombreBD)
    End Function

    ''' <summary>
    ''' Loads the invoice being cancelled, picks the reference invoice, registers the cancellation
    ''' through GuardarAnulacionFacturaElectronica, copies the reference's payment mode, tax code
    ''' and hash, and reads the online/offline mode. Procesa later updates
    ''' facturas_anulacion_electronica rows matched on the same numFactura.
    ''' </summary>
    Public Sub DatosFactura()
        Dim nombreTabla As String = "vf_facturas"
        If BoletaFactura Then nombreTabla = "vf_facturas_s"
        Dim Baseirpf = 0.00
        Dim sql = "SELECT * FROM " & nombreTabla & " WHERE idfactura = " & numFactura
        Dim dr = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            ' IIf evaluates both branches, so the column is read even when it is null; only the
            ' chosen value is converted. A null fechafactura falls back to the current time.
            FechaFactura = IIf(IsDBNull(dr("fechafactura")), Date.Now, dr("fechafactura"))
            idFacturaRectificada = IIf(IsDBNull(dr("idFacturaRectificada")), 0, dr("idFacturaRectificada"))
            ' Any esrecepcionada other than 0 means the stored prices already include tax.
            ImpuestoIncluido = IIf(dr("esrecepcionada") = 0, False, True)
            Baseirpf = IIf(IsDBNull(dr("Baseirpf")), 0, dr("Baseirpf"))
            TipoIrpf = IIf(IsDBNull(dr("tipoirpf")), "Det", dr("tipoirpf"))
            If Not IsDBNull(dr("TipoRectificativa")) Then
                ' Maps 1 to "I", 2 to "S" and any other number to "N".
                Select Case dr("TipoRectificativa")
                    Case 1
                        TipoRectificativa = "I"
                    Case 2
                        TipoRectificativa = "S"
                    Case Else
                        TipoRectificativa = "N"
                End Select
            End If
        End If
        dr.Close()
        'Cargar la factura que se va a anular
        idFacturaAbono = obtenerUltimaFactura()
        FuncionesComunes.GuardarAnulacionFacturaElectronica(Principal.bd, numFactura)
        If idFacturaAbono > 0 Then
            ' The reference row is always read from vf_facturas, whatever BoletaFactura says.
            sql = "SELECT * FROM vf_facturas WHERE idfactura = " & idFacturaAbono & ""
            dr = Principal.bd.ConsultaBD_DataTableReader(sql)
            If dr.Read Then
                ModoCobroAbono = IIf(IsDBNull(dr("modo_cobro")), "", dr("modo_cobro"))
                CodigoTributarioOrigen = IIf(IsDBNull(dr("Codigo_Tributario_Origen")), "", dr("Codigo_Tributario_Origen"))
                huellaFacturaVF = IIf(IsDBNull(dr("huella")), "", dr("huella"))
            End If
            dr.Close()
        End If
        modoOnline = FuncionesComunes.VeriFactuModoOnline(Principal.bd)
    End Sub

    ''' <summary>
    ''' Reads the counter row named "Facturación_Electrónica_" and returns its value minus one. For
    ''' example, Contador 57 gives 56. With no row the start value of 1 gives 0.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long
        Dim Num_Consecutivo As Long = 1
        Dim concatenar As String = "Facturación_Electrónica_"
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("Select * from contadores_diarios where Nombre_contador = '" & concatenar & "' LIMIT 1")
        If dr.Read Then
            Num_Consecutivo = dr("Contador")
        End If
        dr.Close()
        Num_Consecutivo = Num_Consecutivo - 1
        Return Num_Consecutivo
    End Function

    ''' <summary>
    ''' Builds the view name from BoletaFactura, e.g. False gives vf_facturas1_view and True gives
    ''' vf_facturas2_view. It skips cancelled rows, series containing ANULADA or ANULACIO, and rows
    ''' with esrecepcionada other than 0.
    ''' </summary>
    Public Function obtenerUltimaFactura() As Long
        ' This local shadows the numFactura field, so the field is neither read nor changed here.
        Dim numFactura As Long = -1
        Dim sql As String = "Select MAX(idfactura) from " & "vf_facturas" & IIf(BoletaFactura = False, 1, 2) & "_view" & " Where anulada = 0 AND n_serie_fact NOT LIKE '%ANULADA%' AND n_serie_fact NOT LIKE '%ANULACIO%' AND esrecepcionada LIKE 0" 'No devolver facturas que ya han sido anuladas ni facturas con importe negativo
        sql = sql & " ORDER BY idfactura DESC LIMIT 1"

        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            ' MAX over no matching rows yields one NULL row, which becomes -1.
            numFactura = IIf(IsDBNull(dr(0)), -1, dr(0))
        End If
        dr.Close()
        Return numFactura
    End Function

    ''' <summary>
    ''' The only public entry point that sends. The constructor must already have filled the invoice
    ''' and reference data.
    ''' </summary>
    Public Sub Enviar()
        If Not BoletaFactura Then
            CrearFactura()
        Else
            CrearTicket()
        End If
    End Sub

    ''' <summary>
    ''' ObtenerEmisor must come first because it fills serieFactAnulacion, CertificadoFirma and
    ''' PasswordCert, which this method and Procesa read.
    ''' </summary>
    Public Sub CrearFactura()
        Dim _Emisor As EmisorPV = ObtenerEmisor()
        ' The number is "A", the current date as ddMMyy, then "0". With a series "X1" this becomes
        ' "A" + six digits + "0: X1: ". The invoice id is appended only when hashing.
        NumFacturaVF = "A" & System.DateTime.Now.ToString("ddMMyy") & "0"
        If serieFactAnulacion.Length > 0 Then
            NumFacturaVF = NumFacturaVF + ": " & serieFactAnulacion & ": "
        Else
            NumFacturaVF = NumFacturaVF + ": "
        End If
        numFacturaAnulada = numFactura

        Dim CodTBAI As String = ""
        Dim certificadoCNMV As String = ""
        Dim LicHAP_old As String = ""
        versionPrograma = FuncionesComunes.ObtenerVersion(Principal.bd, TipoIrpf)
        FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(Principal.tipo_programa, certificadoCNMV, CodTBAI, LicHAP_old, versionPrograma)
        Dim LicHAP_new As String = ""

        ' For program names containing "hap" in any case, both license strings are blanked before
        ' the XML is built.
        If Principal.tipo_programa.ToLower.Contains("hap") Then
            LicHAP_new = ""
            LicHAP_old = ""
        End If

        Dim GenHuella As New GenerarHuella
        ' The base string combines the issuer id, the full number (NumFacturaVF plus the id),
        ' today's date as dd-MM-yyyy, the reference hash and the current time.
        Dim HuellaCodigoQR As String = GenHuella.GenerarCadenaBaseAnulacion(_Emisor.Identificacion_Numero, NumFacturaVF + numFacturaAnulada, DateTime.Now.ToString("dd-MM-yyyy"), huellaFacturaVF, DateTime.Now.ToString("HH:mm:ss"))
        ' Kept in a field because Procesa writes it into the log text.
        huellaFactura = GenHuella.GenerarHuellaSHA256(HuellaCodigoQR)

        Dim _facturaVerifactu As New FacturaAnulacionVF(numFacturaAnulada, huellaFactura, _Emisor, NumFacturaVF, CodTBAI, certificadoCNMV, AnuladaFactNoEsOriginal,
                        versionPrograma, LicHAP_old, idFacturaAbono, ModoCobroAbono, CodigoTributarioOrigen, huellaFacturaVF, LicHAP_new, modoOnline)
        Dim xmlFactura As XmlDocument = _facturaVerifactu.CreaXMLFacturaElectronica()
        ' Procesa reads CertificadoFirma, PasswordCert and numFacturaAnulada, all of which are set
        ' at this point.
        Procesa(xmlFactura)
    End Sub

    ''' <summary>
    ''' Same steps as CrearFactura for tickets. Any exception is shown in a message box and not
    ''' rethrown, so the caller of Enviar does not see the failure.
    ''' </summary>
    Public Sub CrearTicket()
        Try
            Dim _Emisor As EmisorPV = ObtenerEmisor()
            ' Unlike CrearFactura, no "0" follows the date, so with series "X1" the number is "A"
            ' + six digits + ": X1: ".
            NumFacturaVF = "A" & System.DateTime.Now.ToString("ddMMyy") & ""
            If serieFactAnulacion.Length > 0 Then
                NumFacturaVF = NumFacturaVF + ": " + serieFactAnulacion + ": "
            Else
                NumFacturaVF = NumFacturaVF + ": "
            End If
            numFacturaAnulada = numFactura

            Dim CodTBAI As String = ""
            Dim certificadoCNMV As String = ""
            Dim LicHAP_old As String = ""
            versionPrograma = FuncionesComunes.ObtenerVersion(Principal.bd, TipoIrpf)
            FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(Principal.tipo_programa, certificadoCNMV, CodTBAI, LicHAP_old, versionPrograma)
            Dim LicHAP_new As String = ""

            If Principal.tipo_programa.ToLower.Contains("hap") Then
                LicHAP_new = ""
                LicHAP_old = ""
            End If

            Dim GenHuella As New GenerarHuella
            Dim HuellaCodigoQR As String = GenHuella.GenerarCadenaBaseAnulacion(_Emisor.Identificacion_Numero, NumFacturaVF + numFacturaAnulada, DateTime.Now.ToString("dd-MM-yyyy"), huellaFacturaVF, DateTime.Now.ToString("HH:mm:ss"))
            huellaFactura = GenHuella.GenerarHuellaSHA256(HuellaCodigoQR)

            Dim _facturaVerifactu As New FacturaAnulacionVF(numFacturaAnulada, huellaFactura, _Emisor, NumFacturaVF, CodTBAI, certificadoCNMV, AnuladaFactNoEsOriginal,
                            versionPrograma, LicHAP_old, idFacturaAbono, ModoCobroAbono, CodigoTributarioOrigen, huellaFacturaVF, LicHAP_new, modoOnline)
            Dim xmlFactura As XmlDocument = _facturaVerifactu.CreaXMLFacturaElectronica()
            Procesa(xmlFactura)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Prints _nroCopias copies with a new ImprimirVF_T each time, using the settings from the
    ''' printing constructor. A count of zero or less prints nothing.
    ''' </summary>
    Public Sub ImprimirTBai()
        For i = 1 To _nroCopias
            Dim printTBAI As New ImprimirVF_T(Principal.bd, _Iderminal, _Nro_Decimales)
            printTBAI.ImprimirVeriFactu(_impresora, _numCaracteres, numFactura, _entrega, _cambio, _secuenciaCorte, _puerto, False, False, False)
        Next
    End Sub

    ''' <summary>
    ''' Saves the XML, signs it, reloads the signed file and then either logs offline or sends it
    ''' and stores the reply. Every file goes into the same folder under the same base name.
    ''' </summary>
    Public Sub Procesa(xmlFactura As XmlDocument)
        Dim ruta As String = CarpetaEnviosPendientes & "facturasElectronicasRechazadas\"
        Dim nombreFichero As String = numFacturaAnulada & "_PV"

        Dim ruta_fich As String = Path.Combine(ruta, nombreFichero & ".xml")
        ' The two numbers are the retry arguments of SaveXmlWithRetry. LoadXmlWithRetry below
        ' receives the same values.
        FuncionesComunes.SaveXmlWithRetry(xmlFactura, ruta_fich, 5, 200)
        Dim certificado As String = Path.Combine(Application.StartupPath, CertificadoFirma)

        Dim firma As FirmaVF = New FirmaVF()

        ' The signer gets the path without extension. The signed file is then read as
        ' nombreFichero & "_sign.xml", so both sides must agree on that suffix.
        firma.FirmaXML_Verifactu(Path.Combine(ruta, nombreFichero), certificado, False, PasswordCert)

        Dim FicheroFirmado As String = Path.Combine(ruta, nombreFichero & "_sign.xml")

        Dim xml As XmlDocument = FuncionesComunes.LoadXmlWithRetry(FicheroFirmado, 5, 200)

        'Enviar a Hacienda
        Dim acceptado As Boolean = True

        ' Offline mode: nothing is sent, only a log text with reason ANULACION is written and
        ' committed.
        If Not modoOnline Then

            Dim usuarioAnulacion = "ANULACION"
            Dim motivosRechazo = ""

            motivosRechazo = "" + Chr(13) + Chr(10)
            motivosRechazo = motivosRechazo + Chr(13) + Chr(10)
            motivosRechazo = motivosRechazo + "Huella:  " & huellaFactura & Chr(13) + Chr(10)
            ' The "Huella" and "TBAI." lines carry the same hash.
            motivosRechazo = motivosRechazo + "TBAI. " & huellaFactura & Chr(13) + Chr(10)
            motivosRechazo = motivosRechazo + "Motivo: " & usuarioAnulacion & Chr(13) + Chr(10)
            motivosRechazo = motivosRechazo + "Fecha-hora: " & Date.Now.ToString("dd-MM-yyyy - HH:mm:ss") & Chr(13) + Chr(10)

            Dim condicion = "idFacturaModificada = " & numFactura
            ' Updates the log row whose idFacturaModificada equals numFactura, with the text built
            ' above.
            Principal.bd.Update_BD_Local("facturas_anulacion_electronica", motivosRechazo, "", False, condicion, False, "", "", "", -1)
            Principal.bd.GrabacionBD("COMMIT")
        Else

            ' The signed document is sent as its OuterXml string, and the local XmlDocument is
            ' released right after.
            Dim _RecepcionPV As New RecepcionPV With {
                    .comprobanteXml = xml.OuterXml
                }
            xml = Nothing
            Dim respuestaActuacionesComunicadas As String = ""

            Dim ComunicacionFacWR As New ComunicacionVF
            ' Sends with the certificate, its password and the test-server flag. The reply, if
            ' any, is then read from the properties of ComunicacionFacWR.
            ComunicacionFacWR.EnvioDatosWR(certificado, PasswordCert, _RecepcionPV, Serv_Pruebas, False)

            Dim JSON_Envio As String = ""
            JSON_Envio = ComunicacionFacWR.jsonEnvio
            Dim JSON_Recepcion As String = ""
            JSON_Recepcion = ComunicacionFacWR.jsonRespuesta

            ' A missing reply XML takes the Else branch, where no log text is written.
            If Not IsNothing(ComunicacionFacWR.xmlRespuesta) Then

                ' The reply is saved next to the request as nombreFichero & "_Respuesta.xml". The
                ' error-folder copies below read this file.
                ComunicacionFacWR.xmlRespuesta.Save(ruta & nombreFichero & "_Respuesta.xml")

                'Vemos si la respuesta de Hacienda es Aceptada o Rechazada
                Dim xmlDoc As New XmlDocument()
                xmlDoc.LoadXml(ComunicacionFacWR.xmlRespuesta.InnerXml)
                Dim soapFaultString As String = Nothing
                Dim soapFaultCode As Integer? = Nothing

                ' SOAP fault: log the fault string, copy the reply into
                ' Facturas_Electronicas_Errores with a "Resp_" prefix, commit and leave. The rest
                ' of the method runs only when no fault was detected.
                If FuncionesComunes.TryGetSoapFault(xmlDoc, soapFaultString, soapFaultCode) Then
                    Dim motivosRechazo1 = ""

                    motivosRechazo1 = "" + Chr(13) + Chr(10)
                    motivosRechazo1 = motivosRechazo1 + Chr(13) + Chr(10)
                    motivosRechazo1 = motivosRechazo1 + "Huella:  " & huellaFactura & Chr(13) + Chr(10)
                    motivosRechazo1 = motivosRechazo1 + "TBAI. " & huellaFactura & Chr(13) + Chr(10)
                    motivosRechazo1 = motivosRechazo1 + "Motivo: " & soapFaultString & Chr(13) + Chr(10)
                    motivosRechazo1 = motivosRechazo1 + "Fecha-hora: " & Date.Now.ToString("dd-MM-yyyy - HH:mm:ss") & Chr(13) + Chr(10)

                    Dim condicion1 = "idFacturaModificada = " & numFactura
                    Principal.bd.Update_BD_Local("facturas_anulacion_electronica", motivosRechazo1, "", False, condicion1, False, "", "", "", -1)

                    If Not IO.Directory.Exists(Application.StartupPath & "\Facturas_Electronicas_Errores") Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Facturas_Electronicas_Errores")
                    My.Computer.FileSystem.CopyFile(ruta & nombreFichero & "_Respuesta.xml", Application.StartupPath & "\Facturas_Electronicas_Errores\Resp_" & nombreFichero & "_Respuesta.xml", True)

                    Principal.bd.GrabacionBD("COMMIT")
                    Exit Sub

                End If
                Dim nsManager As New XmlNamespaceManager(xmlDoc.NameTable)
                nsManager.AddNamespace("env", "http://schemas.xmlsoap.org/soap/envelope/")
                ' faultstring is searched without a prefix anywhere in the reply. When it is
                ' absent, respuestaError stays "".
                Dim faultStringNode As XmlNode = xmlDoc.SelectSingleNode("//faultstring", nsManager)
                Dim respuestaError As String = ""
                If faultStringNode IsNot Nothing Then
                    Dim faultString As String = faultStringNode.InnerText
                    respuestaError = faultString
                Else
                    respuestaError = ""
                End If

                ' Every reply that reaches here is logged, with the fault text possibly empty, and
                ' committed before the error check below.
                Dim motivosRechazo = ""

                motivosRechazo = "" + Chr(13) + Chr(10)
                motivosRechazo = motivosRechazo + Chr(13) + Chr(10)
                motivosRechazo = motivosRechazo + "Huella:  " & huellaFactura & Chr(13) + Chr(10)
                motivosRechazo = motivosRechazo + "TBAI. " & huellaFactura & Chr(13) + Chr(10)
                motivosRechazo = motivosRechazo + "Motivo: " & respuestaError & Chr(13) + Chr(10)
                motivosRechazo = motivosRechazo + "Fecha-hora: " & Date.Now.ToString("dd-MM-yyyy - HH:mm:ss") & Chr(13) + Chr(10)

                Dim condicion = "idFacturaModificada = " & numFactura
                Principal.bd.Update_BD_Local("facturas_anulacion_electronica", motivosRechazo, "", False, condicion, False, "", "", "", -1)
                Principal.bd.GrabacionBD("COMMIT")

                ' The branch is taken for an empty fault text, for ERROR_ESTADO_FACTURA, or for
                ' env:Server. So a reply without any faultstring also lands here and has its log
                ' row overwritten with a short line.
                If respuestaError = "" OrElse respuestaError.Contains("ERROR_ESTADO_FACTURA") OrElse respuestaError.Contains("env:Server") Then
                    Dim codigoError As XmlNode = xmlDoc.SelectSingleNode("//faultcode", nsManager)

                    Dim codigoErrorHacienda As String = ""
                    If codigoError IsNot Nothing Then
                        Dim faultcodeError As String = codigoError.InnerText
                        codigoErrorHacienda = faultcodeError
                    End If
                    If Not IO.Directory.Exists(Application.StartupPath & "\Facturas_Electronicas_Errores") Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Facturas_Electronicas_Errores")
                    My.Computer.FileSystem.CopyFile(ruta & nombreFichero & "_Respuesta.xml", Application.StartupPath & "\Facturas_Electronicas_Errores\Resp_" & nombreFichero & "_Respuesta.xml", True)

                    ' Replaces the full log text just committed with only the reason and the
                    ' faultcode. For example, "Motivo: " & "" & " " & "" when neither node exists.
                    ' This second update is not followed by a COMMIT here.
                    motivosRechazo = "Motivo: " & respuestaError & " " & codigoErrorHacienda & Chr(13) + Chr(10)
                    Principal.bd.Update_BD_Local("facturas_anulacion_electronica", motivosRechazo, "", False, condicion, False, "", "", "", -1)
                End If

                xmlDoc.RemoveAll()
                xmlDoc = Nothing

            Else
                'No devuelve XML | Error de conectividad u otro
                Principal.bd.GrabacionBD("COMMIT")
                Principal.bd.GrabacionBD("ROLLBACK")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Uses clientID and secretCredentials, which ObtenerEmisor fills. Errors are shown in a
    ''' message box and then rethrown, so callers still receive them.
    ''' </summary>
    Public Function getToken() As String
        Try
            Dim TokenHA As New TokenHaciendaPV
            TokenHA.GetTokenHacienda(clientID, secretCredentials)
            Return TokenHA.accessToken

        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the first row of Datos_Empresa_Factura. Besides building EmisorPV, it fills the
    ''' credentials, the certificate fields and serieFactAnulacion. With no row it returns Nothing
    ''' and leaves those fields as they were.
    ''' </summary>
    Private Function ObtenerEmisor() As EmisorPV
        Dim _emisor As EmisorPV = Nothing
        Dim sql As String = "Select * from Datos_Empresa_Factura"
        Dim dr = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            _emisor = New EmisorPV(IIf(IsDBNull(dr("nombre")), "", dr("nombre")),
                                   IIf(IsDBNull(dr("direccion")), "", dr("direccion")),
                                   IIf(IsDBNull(dr("codigopostal")), "", dr("codigopostal")),
                                   IIf(IsDBNull(dr("pais")), "", dr("pais")),
                                   IIf(IsDBNull(dr("locsuc")), "", dr("locsuc")),
                                   IIf(IsDBNull(dr("cod_comercio")), "", dr("cod_comercio")),
                                   IIf(IsDBNull(dr("identificacion_numero")), "", dr("identificacion_numero")),
                                   IIf(IsDBNull(dr("Codigo_tributario_establecimiento")), "", dr("Codigo_tributario_establecimiento")),
                                   IIf(IsDBNull(dr("email_notificaciones")), "", dr("email_notificaciones")),
                                   IIf(IsDBNull(dr("empresaAlquiler")), "", dr("empresaAlquiler"))
                                   )
            Pais = IIf(IsDBNull(dr("pais")), "", dr("pais"))
            Emisor_CodigoPostal = IIf(IsDBNull(dr("codigopostal")), "", dr("codigopostal"))
            Emisor_Direcion = IIf(IsDBNull(dr("direccion")), "", dr("direccion"))
            clientID = IIf(IsDBNull(dr("clientid")), "", dr("clientid"))
            secretCredentials = IIf(IsDBNull(dr("secretcredentials")), "", dr("secretcredentials"))
            CertificadoFirma = IIf(IsDBNull(dr("certificadoFirma")), "", dr("certificadoFirma"))
            PasswordCert = IIf(IsDBNull(dr("passwordcert")), "", dr("passwordcert"))
            ' The cancellation series is the issuer's identification number, the same value passed
            ' to EmisorPV.
            serieFactAnulacion = IIf(IsDBNull(dr("identificacion_numero")), "", dr("identificacion_numero"))
            Codigo_Comercio = IIf(IsDBNull(dr("cod_comercio")), "", dr("cod_comercio"))
        End If

        dr.Close()
        Return _emisor
    End Function


    ''' <summary>
    ''' Looks up the client using idFacturaRectificada as idcliente. A row with a non-empty NIF
    ''' gives type "I" and sets AnuladaFactNoEsOriginal. With no row it returns an "N/A" receptor of
    ''' type "S" with empty fields.
    ''' </summary>
    Private Function ObtenerReceptor() As ReceptorPV
        Dim _Receptor As ReceptorPV = Nothing

        Dim sql As String = "SELECT * FROM clientes_facturacion_electronica_view Where idcliente = " & idFacturaRectificada
        Dim dr = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            ReceptorIdentificacionNumero = IIf(IsDBNull(dr("nif")), "", dr("nif"))
            Receptor_Identificacion_Tipo = "I"
            AnuladaFactNoEsOriginal = True
            If ReceptorIdentificacionNumero.Length < 1 Then
                ReceptorIdentificacionNumero = ""
                AnuladaFactNoEsOriginal = False
            End If
            ' Trim removes the joining space when the surname or name is missing.
            Dim nombreReceptor As String = IIf(IsDBNull(dr("nombre")), "", dr("nombre")) & " " & IIf(IsDBNull(dr("apellidos")), "", dr("apellidos"))
            _Receptor = New ReceptorPV(nombreReceptor.Trim,
                                    Receptor_Identificacion_Tipo,
                                    ReceptorIdentificacionNumero,
                                    "",
                                    IIf(IsDBNull(dr("domicilio")), "", dr("domicilio")),
                                    IIf(IsDBNull(dr("cp")), "", dr("cp")),
                                    IIf(IsDBNull(dr("email")), "", dr("email")),
                                    IIf(IsDBNull(dr("telefono")), "", dr("telefono")),
                                    False,
                                    "")
        Else
            AnuladaFactNoEsOriginal = False
            _Receptor = New ReceptorPV("N/A",
                                    "S",
                                    "",
                                    "",
                                    "",
                                    "",
                                    "",
                                    "",
                                    False,
                                    "")
        End If
        Return _Receptor
    End Function

    ''' <summary>
    ''' Builds one "Detalles" row per sale line and, as it goes, adds line amounts into the bases
    ''' and totals fields. Several column names do not match their contents, so read the assignments
    ''' and not the names.
    ''' </summary>
    Private Function ObtenerDetallesFactura() As DataSet
        Dim nombreTabla As String = "Detalle_Ventas"
        If BoletaFactura Then nombreTabla = "Detalle_Ventas_S_view"

        Dim DTFactura As New DataSet()
        Dim Tabla As DataTable = DTFactura.Tables.Add("Detalles")
        Tabla.Columns.Add("NumLinea")
        Tabla.Columns.Add("IndicadorCalidad")
        Tabla.Columns.Add("DescripcionConcepto")
        Tabla.Columns.Add("QuantityClaimed")
        Tabla.Columns.Add("BaseImponibleCoste")
        Tabla.Columns.Add("DiscountAmount")
        Tabla.Columns.Add("DiscouuntReason")
        Tabla.Columns.Add("NumUnidades")
        Tabla.Columns.Add("ValorUnitario")
        Tabla.Columns.Add("PrecioNeto")
        Tabla.Columns.Add("ImporteLinea")
        Tabla.Columns.Add("porcentaje_iva")
        Tabla.Columns.Add("Irpf")
        Tabla.Columns.Add("ImporteIrpf")
        Tabla.Columns.Add("cuota_iva")
        Tabla.Columns.Add("TipoDevolucion")
        Dim num = 1
        Dim Sql = "SELECT * FROM " & nombreTabla & " WHERE idventa = " & numFactura
        Dim dr = Principal.bd.ConsultaBD_DataTableReader(Sql)
        While dr.Read
            Dim fila As DataRow = Tabla.NewRow()
            fila("NumLinea") = num
            ' ObtenerTipoProducto runs its own query for each sale line.
            fila("IndicadorCalidad") = ObtenerTipoProducto(dr("IdLineaDeVenta"))
            fila("DescripcionConcepto") = dr("IdLineaDeVenta")
            ' Columns hold other fields than their names say. DiscouuntReason holds the unit
            ' price, NumUnidades holds the gross amount (price times units), ValorUnitario holds
            ' DtoImporte and Irpf holds PorcentajeIva.
            fila("QuantityClaimed") = dr("NumUnidades")
            fila("BaseImponibleCoste") = "0"
            fila("DiscountAmount") = dr("Dto")
            fila("DiscouuntReason") = dr("ValorUnitario")
            fila("NumUnidades") = dr("ValorUnitario") * dr("NumUnidades")
            fila("ValorUnitario") = dr("DtoImporte")
            fila("PrecioNeto") = "0.00"
            ' Gross minus Descuento. For example, price 10 times 3 units minus 5 gives 25.
            fila("ImporteLinea") = dr("ValorUnitario") * dr("NumUnidades") - dr("Descuento")
            ' porcentaje_iva is always 2, whatever the line's rate.
            fila("porcentaje_iva") = 2
            fila("Irpf") = dr("PorcentajeIva")
            fila("ImporteIrpf") = FormatNumber(dr("ImporteIVA"), 2)
            ' With gross 30 and ImporteIVA 6.3, this gives 30 when ImpuestoIncluido is set and
            ' 36.3 otherwise.
            fila("cuota_iva") = IIf(ImpuestoIncluido, dr("ValorUnitario") * dr("NumUnidades"), dr("ValorUnitario") * dr("NumUnidades") + dr("ImporteIVA"))

            ' Lines with Origen "A1" go to the A1 bases and every other origin to A2. A positive
            ' Iva counts as taxed and zero or less as exempt.
            If dr("Origen") = "A1" Then
                If dr("Iva") > 0 Then
                    Base_A1_IVA = Base_A1_IVA + dr("Importe")
                Else
                    Base_A1_EXE = Base_A1_EXE + dr("Importe")
                End If
            Else
                If dr("Iva") > 0 Then
                    Base_A2_IVA = Base_A2_IVA + dr("Importe")
                Else
                    Base_A2_EXE = Base_A2_EXE + dr("Importe")
                End If
            End If

            ' A rate of 12 gives 2, a rate of 14 gives 3 and any other rate gives 0.
            Select Case CDbl(dr("PorcentajeIva"))
                Case 12
                    fila("TipoDevolucion") = 2
                Case 14
                    fila("TipoDevolucion") = 3
                Case Else
                    fila("TipoDevolucion") = 0
            End Select

            TotalDescuentos = TotalDescuentos + dr("DtoImporte")
            TotalImpuesto = TotalImpuesto + dr("ImporteIVA")

            Tabla.Rows.Add(fila)
            num = num + 1

        End While
        dr.Close()

        ' For example, with A1 taxed 100, A2 taxed 50, A1 exempt 20, discounts 10 and tax 31.5:
        ' TotalVenta is 170, SubTotal is 160 and ImporteTotal is 191.5.
        TotalGravado = Base_A1_IVA + Base_A2_IVA
        TotalExento = Base_A2_EXE + Base_A1_EXE
        TotalVenta = TotalGravado + TotalExento
        SubTotal = TotalVenta - TotalDescuentos
        ImporteTotal = SubTotal + TotalImpuesto

        Return DTFactura
    End Function

    ''' <summary>
    ''' Returns one "Bases" row per VAT rate of the invoice, with its taxable base and tax amount.
    ''' Lines with a negative rate are left out by the query.
    ''' </summary>
    Private Function ObtenerBasesImpuestos() As DataSet
        Dim nombreTabla As String = "Detalle_Ventas"
        Dim nombreTablaFactura As String = "vf_facturas"
        Dim campoIva As String = "Porcentaje_Iva"
        If BoletaFactura Then
            nombreTabla = "Detalle_Ventas_S_view"
            nombreTablaFactura = "vf_facturas_s"
        End If

        Dim DTBases As New DataSet()
        Dim Tabla As DataTable = DTBases.Tables.Add("Bases")
        Tabla.Columns.Add("Porcentaje")
        Tabla.Columns.Add("BaseImponible")
        Tabla.Columns.Add("Cuota")
        Dim num = 1
        Dim sql = "SELECT * FROM " & nombreTabla & " WHERE idventa = " & numFactura
        ' The query text from the line above is replaced here. Only this grouped query runs.
        sql = "SELECT SUM(" & nombreTabla & ".ImporteIVA) AS CuotaIva, SUM(" & nombreTabla & ".NumUnidades * " & nombreTabla & ".ValorUnitario) AS Baseirpf, MAX(" & nombreTablaFactura & ".esrecepcionada) AS Recepcionada, " & nombreTabla & "." & campoIva & " AS TipoIva FROM " & nombreTablaFactura & " INNER JOIN Detalle_Ventas USING (IdVenta) WHERE " & nombreTabla & "." & campoIva & " >= 0 AND idfactura = " & numFactura & " GROUP BY TipoIva"
        Dim dr = Principal.bd.ConsultaBD_DataTableReader(sql)
        While dr.Read
            Dim fila As DataRow = Tabla.NewRow()
            Dim cuota As Double = dr("CuotaIva")
            Dim baseImponible As Double
            ' When the invoice is marked recepcionada, prices include tax, so the tax is
            ' subtracted. For example, 121 with tax 21 gives a base of 100; with the flag at 0 the
            ' base stays 121.
            If dr("Recepcionada") = 0 Then
                baseImponible = dr("Baseirpf")
            Else
                baseImponible = dr("Baseirpf") - cuota
            End If
            fila("Porcentaje") = dr("TipoIva")
            ' FormatNumber returns text with two decimals and the current regional grouping, not a
            ' number.
            fila("BaseImponible") = FormatNumber(baseImponible, 2)
            fila("Cuota") = FormatNumber(cuota, 2)
            Tabla.Rows.Add(fila)
            num = num + 1
        End While
        dr.Close()
        Return DTBases
    End Function

    ''' <summary>
    ''' Devuelve los 2 primeros caracteres del tipo de producto de la linea de venta.
    ''' </summary>
    ''' <param name="cod"></param>
    ''' <returns></returns>
    Public Function ObtenerTipoProducto(cod As Long) As String
        ' Follows the sale line through the stock, product and location tables. Without a match,
        ' or with a null type, it falls back to "Producto", which is returned as "Pr".
        Dim tipo As String = "Producto"
        Dim sql As String = "Select Ubicacion_Terminal.TipoProducto From stock_terminal INNER JOIN Tabla_Productos ON stock_terminal.id_producto=Tabla_Productos.Id INNER JOIN Ubicacion_Terminal ON Ubicacion_Terminal.Id=Tabla_Productos.Ubicacion_Terminal WHERE stock_terminal.IdLineaDeVenta= " & cod
        Dim dr = Principal.bd.ConsultaBD_DataTableReader(sql)
        'Si existe en la fila el cod apunta a su tipo de Producto
        If dr.Read Then
            tipo = IIf(IsDBNull(dr("TipoProducto")), "Producto", dr("TipoProducto"))
        End If
        dr.Close()
        If tipo.Length > 2 Then
            tipo = tipo.Substring(0, 2)
        End If
        Return tipo
    End Function

    ''' <summary>
    ''' Devuelve el codigo del impuesto de la linea de venta.
    ''' </summary>
    ''' <param name="cod">Codigo Operacion</param>
    ''' <returns></returns>
    Public Function ObtenerCodigoImpuesto(cod As Long) As String
        ' Starts from "I". A found code longer than two characters is cut to its first two.
        Dim codigoImpuesto As String = "I"
        Dim sql As String = "Select Ubicacion_Terminal.TipoProducto From stock_terminal INNER JOIN Tabla_Productos ON stock_terminal.id_producto=Tabla_Productos.Id INNER JOIN Ubicacion_Terminal ON Ubicacion_Terminal.Id=Tabla_Productos.Ubicacion_Terminal WHERE stock_terminal.IdLineaDeVenta= " & cod
        Dim dr = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            codigoImpuesto = IIf(IsDBNull(dr("Codigo_Tributario_Origen")), "I", dr("Codigo_Tributario_Origen"))
        End If
        dr.Close()
        If codigoImpuesto.Length > 2 Then
            codigoImpuesto = codigoImpuesto.Substring(0, 2)
        End If
        Return codigoImpuesto
    End Function

End Class
