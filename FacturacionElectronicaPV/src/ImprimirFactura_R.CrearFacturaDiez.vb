' Builds the print data for one sale document, identified by `numero`, and then prints it through
' ImprimirReporte90. It empties DTE_Base_Energiza through cnConsulta90 and loads that table's
' schema through an OleDb adapter on cnConexBean. It reads header, reference and tip values
' through cnConsulta and adds one row per detail line, combining those values with issuer fields
' set elsewhere in the class. It then inserts the rows with the adapter's Update. When
' blnIncluirCodigoBarraTimbre is set, it afterwards stamps every row with a return folio and a QR
' image path, so those updates must run after the insert.
Imports ThoughtWorks.QRCode.Codec

Partial Public Class ImprimirFactura_R
    ''' <summary>
    ''' cnConsulta reads the source documents and cnConsulta90 runs statements on the report table;
    ''' neither is assigned here, so both must be set before CrearFactura10 runs.
    ''' </summary>
    Dim cnConsulta, cnConsulta90 As ConexionNet
    Dim sNombreComercial, sTipoDTE, sCorreoEmisor, sSUCU As String
    Dim sRazonSocial, sGiro, sDireccionTienda, sRUTEmisor As String
    Dim blnMigrado As Boolean
    Dim iDecimalesPrecioUnitario As Integer
    ''' <summary>
    ''' The adapter in CrearFactura10 fills and inserts through this OleDb connection, separate from
    ''' the two wrapper connections.
    ''' </summary>
    Dim cnConexBean As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' For non-boleta documents this is lower-cased without a null check, so it must not be Nothing
    ''' when esBoleta is False.
    ''' </summary>
    Dim sTipoDTE_txt As String
    ''' <summary>
    ''' Gates both the return-folio update and the QR image generation.
    ''' </summary>
    Dim blnIncluirCodigoBarraTimbre As Boolean

    ''' <summary>
    ''' esBoleta picks the pair of table names spliced into the queries: True uses "10682"/"13576",
    ''' False uses "10649"/"13545".
    ''' </summary>
    Public Sub CrearFactura10(numero As Long, esBoleta As Boolean)
        ' The default voucher is replaced only for non-boleta documents whose text type equals
        ' "tef-consumidor_final", compared case-insensitively.
        Dim sComprobanteFiscal As String = ObtenerComprobanteFiscal(cnConsulta)
        If esBoleta = False Then
            If sTipoDTE_txt.ToLower = "tef-consumidor_final" Then
                sComprobanteFiscal = ObtenerComprobanteRD(cnConsulta, numero)
            End If
        End If
        Dim sSQL As String = ""
        Dim myReader As Data.DataTableReader
        Dim sCod_Tipo_Doc_ref As String = "10649"
        Dim sNumero_Folio_Ref As String = "13545"
        If esBoleta = True Then
            sCod_Tipo_Doc_ref = "10682"
            sNumero_Folio_Ref = "13576"
        End If
        ' The delete runs before Fill, so the DataTable reflects the table after the procedure and
        ' the later Update sends only the rows added below.
        cnConsulta90.GrabacionBD("Execute Delete_DTE_Base_Energiza;")
        Dim dtDet90 As New Data.DataTable
        Dim adDet90 As New Data.OleDb.OleDbDataAdapter("SELECT * FROM DTE_Base_Energiza;", cnConexBean)
        Dim cbDet90 = New System.Data.OleDb.OleDbCommandBuilder(adDet90)
        ' Only an insert command is built; passing True names its parameters after the source
        ' columns.
        adDet90.InsertCommand = cbDet90.GetInsertCommand(True)
        ' Fill supplies the column schema used by NewRow, so every item name written below must
        ' exist in DTE_Base_Energiza or the assignment throws.
        adDet90.Fill(dtDet90)

        Dim dtFechaEmision As String = ""
        Dim dtMontoNetoNumerico As Date
        Dim dtMontoNeto As Double
        Dim srmv As String = ""
        Dim sTipoFactPagoNormal As String = "Normal"

        sSQL = "SELECT * FROM Local where ID=1;"
        myReader = cnConsulta.ConsultaBD_DataTableReader(sSQL)
        Dim sTipoCobro, sTipoPago, sMedioPago, sCodigoFechaRef, sFolioRef As String
        Dim sDatoRef1, sDatoRef2, sDatoRef3, sDatoRef4, sDatoRef5, sDatoRef6 As String
        Dim ldValorPropina As Double = 0.0
        ' Every row of the ID=1 query is read, so the last non-null value wins; with no value,
        ' "Normal" stays.
        While myReader.Read
            If IsDBNull(myReader("92556")) = False Then
                sTipoFactPagoNormal = myReader("92556")
            End If
        End While
        ' Empty defaults mean detail rows still get "" when the header or its reference row is
        ' missing.
        sTipoCobro = ""
        sTipoPago = ""
        sMedioPago = ""
        sCodigoFechaRef = ""
        sFolioRef = ""
        sDatoRef1 = ""
        sDatoRef2 = ""
        sDatoRef3 = ""
        sDatoRef4 = ""
        sDatoRef5 = ""
        sDatoRef6 = ""

        sSQL = "SELECT Codigo_Tipo_Documento_NC_FACREF, Folio_Factura_Referencia, Fecha_Ref, Correo_Aviso From " & sCod_Tipo_Doc_ref & " Where ID=" & numero
        myReader = cnConsulta.ConsultaBD_DataTableReader(sSQL)
        ' Only the first header row is used; with none, the date stays "" and the amount stays 0.
        If myReader.Read Then
            dtFechaEmision = Format(myReader("22494"), "yyyy-MM-dd")
            ' CDate throws on a DBNull value, unlike the amount below, which falls back to 0.
            dtMontoNetoNumerico = CDate(myReader("70488"))
            If IsDBNull(myReader("14081")) Then
                dtMontoNeto = 0
            Else
                dtMontoNeto = CDbl(myReader("14081"))
            End If

            If IsDBNull(myReader("58654")) = False Then
                srmv = CStr(myReader("58654"))
                ' For example, "Calle 5, N°3" becomes "Calle 5  Nº3".
                srmv = Replace(srmv, ",", " ")
                srmv = Replace(srmv, "°", "º")
            End If

            ' Reassigning myReader drops the header reader, which is fine because no header field
            ' is read after this point.
            If myReader("49052") > 0 Then

                sSQL = "Select Folio_Referencia, Fecha_Ref, Dato_Ref FROM Descuentos_Recargos where Folio_Referencia=" & myReader("10920")
                myReader = cnConsulta.ConsultaBD_DataTableReader(sSQL)
                If myReader.Read Then
                    ' Joins two reference fields with the literal "Normal" between them.
                    sCodigoFechaRef = myReader("12995") & "Normal" & myReader("16134")
                    sFolioRef = IIf(IsDBNull(myReader("16177")), "", myReader("16177"))
                    sDatoRef1 = IIf(IsDBNull(myReader("13381")), "", myReader("13381"))
                    sDatoRef2 = IIf(IsDBNull(myReader("18121")), "", myReader("18121"))
                    sDatoRef3 = IIf(IsDBNull(myReader("18140")), "", myReader("18140"))
                    sDatoRef4 = IIf(IsDBNull(myReader("87777")), "", myReader("87777"))
                    sDatoRef5 = IIf(IsDBNull(myReader("13139")), "", myReader("13139"))
                    ' Falls back to a second column when the first is null or empty.
                    If sDatoRef5.Length = 0 Then
                        sDatoRef5 = IIf(IsDBNull(myReader("26164")), "", myReader("26164"))
                    End If
                    sTipoPago = IIf(IsDBNull(myReader("95392")), "", myReader("95392"))
                    sMedioPago = IIf(IsDBNull(myReader("95413")), "", myReader("95413"))
                    sTipoCobro = IIf(IsDBNull(myReader("95426")), "", myReader("95426"))
                End If
            End If
        End If

        Dim sCodigoPropina As String = "93212"
        Dim sGlosaPropina As String = ""
        Dim dMontoPropina As Double = 0.0
        Dim total_base As Double
        Dim ValorPropina As Double
        ' The tip glosa and amount are computed only when ObtenerPropina returns a positive value.
        ValorPropina = Me.ObtenerPropina(cnConsulta, numero)
        If ValorPropina > 0 Then

            sGlosaPropina = "93221"
            ' The literal set above is overwritten at once by the concept looked up from the tip
            ' rate and code.
            sGlosaPropina = ObtenerConceptoPropina(ldValorPropina, sCodigoPropina)

            If Len(sGlosaPropina) > 0 And ldValorPropina > 0 Then
                If Me.blnMigrado = False Then
                    ' FormatNumber rounds to iDecimalesPrecioUnitario digits and returns a string,
                    ' which is converted back into the Double.
                    total_base = FormatNumber(ObtenerTotalSinDescuentos(cnConsulta, numero, sNumero_Folio_Ref), Me.iDecimalesPrecioUnitario)
                Else
                    total_base = FormatNumber(ObtenerTotalSinDescuentos(cnConsulta, numero, sNumero_Folio_Ref), Me.iDecimalesPrecioUnitario)
                End If

                ' The rate is a percentage: a base of 1000 at a rate of 10 gives a tip of 100.
                dMontoPropina = total_base * (ldValorPropina / 100)
            End If

        End If

        ' One output row per detail line of this document; with no lines, nothing is inserted but
        ' the report still prints.
        sSQL = "SELECT * FROM " & sNumero_Folio_Ref & " WHERE Numero_Factura=" & numero
        myReader = cnConsulta.ConsultaBD_DataTableReader(sSQL)
        While myReader.Read
            Dim drDet90 As Data.DataRow = dtDet90.NewRow
            drDet90.Item("Tipo40 Factura") = Me.sTipoDTE
            ' With RUT "123" and name "ABC" this gives "123-ABC"; without a RUT, only the name.
            drDet90.Item("Nombre40 Factura") = IIf(Me.sRUTEmisor <> "", Me.sRUTEmisor & "-" & Me.sRazonSocial, Me.sRazonSocial)
            drDet90.Item("Tipo44 Factura") = IIf(Me.sRUTEmisor <> "", Me.sRUTEmisor & "-", "93299")
            drDet90.Item("Definicion Extra Factura") = Me.sCorreoEmisor
            drDet90.Item("RMV Factura") = Me.sGiro
            drDet90.Item("NOM002 Factura") = Me.sSUCU
            drDet90.Item("Cod.Tipo Doc REF.(46)") = sCodigoFechaRef
            drDet90.Item("NOM00601 Factura") = "93353" & Me.sDireccionTienda
            drDet90.Item("Nom00601B Factura") = sDatoRef1
            drDet90.Item("Rut015 Factura") = "8246"
            drDet90.Item("Folio Return REF.(47)") = sFolioRef
            drDet90.Item("Nom015 Factura") = sDatoRef4
            drDet90.Item("Nom018 Factura") = sDatoRef2
            drDet90.Item("Codigo AP Factura") = sDatoRef3
            drDet90.Item("Nom90003 Factura") = sTipoPago
            drDet90.Item("Nom90006 Factura") = sTipoCobro
            drDet90.Item("Nom90001 Factura") = sMedioPago
            drDet90.Item("cantidad") = dtMontoNetoNumerico
            drDet90.Item("retorno de diez.") = numero

            drDet90.Item("VALOR PARCIAL") = myReader("58086")
            drDet90.Item("PRECIO UNITARIO") = myReader("16209")
            drDet90.Item("Rut015 menos uno") = myReader("14081")
            drDet90.Item("PRECIO NETO SIN IVA") = myReader("16243")
            drDet90.Item("PRECIO NETO CON IVA") = dtMontoNeto

            drDet90.Item("PRECIO NETO") = myReader("93556")
            ' For non-migrated data the discount column is added to the net price; migrated data
            ' keeps the raw value.
            If Me.blnMigrado = False Then
                drDet90.Item("PRECIO NETO") = myReader("93556") + myReader("10979")
            End If

            drDet90.Item("CODIGo.DESCUENTO") = myReader("10979")

            If Me.blnMigrado Then
                drDet90.Item("Texto begin 90002 Mall") = "93584"
            Else
                drDet90.Item("Texto begin 90002 Mall") = "93609"
            End If

            drDet90.Item("Rut015C Factura") = myReader("14896")
            drDet90.Item("NOM005 Factura") = Me.sNombreComercial
            drDet90.Item("Rut015B Factura") = sComprobanteFiscal
            drDet90.Item("Nom90004 Factura") = myReader("16196")
            drDet90.Item("Nom90005 Factura") = sDatoRef5
            drDet90.Item("VALOR DESCUENTO") = sDatoRef6
            drDet90.Item("Codocuemt Doc REF.(46)") = srmv
            drDet90.Item("Barra Factura") = sTipoFactPagoNormal
            drDet90.Item("Nom-Item Factura") = myReader("95573")
            drDet90.Item("Texto begin 90002 Mall") = dtFechaEmision
            drDet90.Item("PRECIO NETO 2") = myReader("61697")

            drDet90.Item("Num Linea0009991") = dMontoPropina
            drDet90.Item("Nom90002 Factura") = sGlosaPropina

            dtDet90.Rows.Add(drDet90)
        End While
        ' Update pushes the added rows through the insert command built above.
        adDet90.Update(dtDet90)

        Dim sFolioReturn, sCodigoBarra As String
        sFolioReturn = ""
        sCodigoBarra = ""
        If Me.blnIncluirCodigoBarraTimbre Then
            Dim myReaderRetorno As Data.DataTableReader
            ' The return folio and barcode text come from the Factura row with the same ID.
            myReaderRetorno = cnConsulta.ConsultaBD_DataTableReader("SELECT * FROM Factura WHERE ID=" & numero)
            If myReaderRetorno.Read Then
                sFolioReturn = IIf(IsDBNull(myReaderRetorno("Tipo40 Factura")), "", myReaderRetorno("Tipo40 Factura"))
                sCodigoBarra = IIf(IsDBNull(myReaderRetorno("Origen")), "", myReaderRetorno("Origen"))
            End If
            myReaderRetorno.Close()

            If sFolioReturn.Length > 0 Then
                ' The statement has no WHERE, so every inserted row gets the same folio; single
                ' quotes are doubled for the SQL literal.
                Me.cnConsulta90.Update_BD_Local("DTE Sii", "Update DTE_Base_Energiza SET Folio_Return_Llave='" & Replace(sFolioReturn, "'", "''") & "';", "", False, "", False, "", "", "", -1)
            End If

            Dim altoimagen_QR As Single = 30
            Dim sTextoQR As String = sCodigoBarra

            If sTextoQR.Length > 0 Then
                ' The colors are converted to ARGB integers and back, giving a white background
                ' and a black foreground.
                Dim fontColor As Integer = System.Drawing.Color.FromArgb(255, 255, 255, 255).ToArgb()
                Dim fillColor As Integer = System.Drawing.Color.FromArgb(255, 0, 0, 0).ToArgb()
                Dim qrCodeEncoder As New QRCodeEncoder()
                qrCodeEncoder.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
                ' Each QR module is drawn 3 pixels wide.
                qrCodeEncoder.QRCodeScale = Integer.Parse(3)
                ' 1 to 40 indicating size, 0 is automatic
                qrCodeEncoder.QRCodeVersion = 0
                ' Change background and foreground color
                qrCodeEncoder.QRCodeBackgroundColor = System.Drawing.Color.FromArgb(fontColor)
                qrCodeEncoder.QRCodeForegroundColor = System.Drawing.Color.FromArgb(fillColor)
                ' Encoding or saving errors are shown in a message. The report then prints without the
                ' image path being set.
                Try
                    Using bmp As Image = qrCodeEncoder.Encode(sTextoQR, System.Text.Encoding.UTF8)
                    altoimagen_QR = bmp.Height
                    ' The same file in the application folder is overwritten on each call.
                    bmp.Save(System.Windows.Forms.Application.StartupPath & "\imagen_qr.png", System.Drawing.Imaging.ImageFormat.Png)
                    End Using
                    ' Stores the image path in every row only after the save succeeded; any
                    ' failure skips this update.
                    Me.cnConsulta90.Update_BD_Local("DTE Sii", "Update DTE_Base_Energiza SET Imagen_Codigo_Qr='" & Replace(System.Windows.Forms.Application.StartupPath, "'", "''") & "\imagen_qr.png';", "", False, "", False, "", "", "", -1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If
        ' Prints from the table filled above whether or not the QR step ran.
        ImprimirReporte90("FacturaRioNegro_Energiza")
    End Sub

End Class
