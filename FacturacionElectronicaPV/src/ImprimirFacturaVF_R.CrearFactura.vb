' Builds the data for one invoice or receipt and prints it. It reads the header and customer from
' the sales tables, adds one row per line item to R_Factura_QR through an OleDb adapter, and opens
' the "rptA4_Prefactura" report. The fields below are only read here, so they must be set before
' CrearFactura is called. The local store is prepared with GrabacionBD("tablaQR") before the
' adapter loads its table. When xNumCaja is true, a QR image is generated from a stored value and
' its path is written into R_Factura_QR before the report opens.
Imports System.Data.OleDb
Imports ThoughtWorks.QRCode.Codec

Partial Public Class ImprimirFacturaVF_R
    ''' <summary>
    ''' xBD answers every query in CrearFactura, while xBD_Local receives only the preparation and
    ''' update calls on the local R_Factura_QR data.
    ''' </summary>
    Dim xBD As ConexionNet
    Dim xBD_Local As ConexionNet

    Dim xCadenaDesarrolladorFactura As String
    Dim xDescripcionComer As String
    Dim xCIF_Comercio As String
    Dim xRosseta As String
    Dim xDescComercio As String
    Dim xDireccionEmpresa As String
    Dim xPoblacionDireccionEmp As String
    Dim xNombreComercial As String
    ''' <summary>
    ''' Decides whether TOTALIVA holds the VAT percentage alone or VAT plus surcharge, and which
    ''' text goes into column "93569".
    ''' </summary>
    Dim HayDateCalculadora As Boolean
    ''' <summary>
    ''' Number of decimals passed to FormatNumber when the total without discounts is rounded.
    ''' </summary>
    Dim xAltoFormato As Integer

    ''' <summary>
    ''' Connection used by the adapter that reads and inserts R_Factura_QR rows.
    ''' </summary>
    Dim cnGeneral As OleDbConnection
    Dim xDescBaseDatos As String
    ''' <summary>
    ''' Although typed Boolean, it only acts as the switch for the QR block.
    ''' </summary>
    Dim xNumCaja As Boolean

    ''' <summary>
    ''' The document number selects rows in both the header table and the line table. esBoleta swaps
    ''' both table names and skips the RD receipt lookup. Steps run in this order: fiscal receipt,
    ''' table names, local preparation, adapter load, units, tip, header and customer, lines,
    ''' insert, QR, report.
    ''' </summary>
    Public Sub CrearFactura(ByVal numero As Long, ByVal esBoleta As Boolean)

        ' The default receipt is replaced only for invoices on a database described as "imrpcse1",
        ' compared in lower case. xDescBaseDatos must therefore not be Nothing.
        Dim xCFiscal As String = ObtenerComprobanteFiscal(xBD)
        If esBoleta = False Then
            If xDescBaseDatos.ToLower = "imrpcse1" Then
                xCFiscal = ObtenerComprobanteRD(xBD, numero)
            End If
        End If

        Dim xSQL As String = ""
        Dim reader As DataTableReader

        Dim xTipoPrefactura As String = "F"
        ' These two strings are used as table names in the SELECTs for the header and the lines.
        Dim xNumTipoVenta As String = "10649"
        Dim xTipoLineaVenta As String = "13545"

        If esBoleta Then
            xNumTipoVenta = "10682"
            xTipoLineaVenta = "13576"

        End If

        xBD_Local.GrabacionBD("tablaQR")

        Dim CMD_DATA_FACTURAS As New DataTable
        ' The command builder generates the INSERT with column names as parameter names. Fill
        ' loads the rows already present, so the later Update sends only the rows added in this
        ' call.
        Dim CMD_DataAdapter_FACTURAS As OleDbDataAdapter = New OleDbDataAdapter("SELECT * FROM R_Factura_QR", cnGeneral)
        Dim CMD_DATA_FACTURAS_CB As OleDbCommandBuilder = New OleDbCommandBuilder(CMD_DataAdapter_FACTURAS)
        CMD_DataAdapter_FACTURAS.InsertCommand = CMD_DATA_FACTURAS_CB.GetInsertCommand(True)
        CMD_DataAdapter_FACTURAS.Fill(CMD_DATA_FACTURAS)


        'Datos del Cliente Factura
        Dim xFechaFactura As DateTime
        Dim xFechaPago As Double
        Dim xNFac_Orig As String = ""
        Dim xUnidadesTotales As String = " "


        ' An aggregate returns a single row, so the loop runs once. A NULL maximum, as on an empty
        ' table, leaves the value as " ".
        xSQL = "SELECT max(capa) as Numcapas FROM empresas_capas"
        reader = xBD.ConsultaBD_DataTableReader(xSQL)
        While reader.Read
            If IsDBNull(reader.Item("Numcapas")) = False Then xUnidadesTotales = reader.Item("Numcapas")
        End While


        Dim xImportePropina As Double
        Dim xTipoIvaPropina As String = "93212"
        Dim xConceptoPropina As String = ""
        Dim xImportePropinaSinDescuento As Double = 0
        Dim xTotalFacturaSinDescuentos As Double

        ' The tip is computed only when ObtenerPropina returns a positive amount. xImportePropina
        ' is then treated as a percentage of the total without discounts, which is rounded to
        ' xAltoFormato decimals. Example: a total of 200 and 10 give 200 * (10 / 100) = 20.
        Dim xTotalPropina As Double = ObtenerPropina(xBD, numero)
        If xTotalPropina > 0 Then
            xConceptoPropina = "SERVICIO DE PROPINA"
            xConceptoPropina = ObtenerConceptoPropina(xImportePropina, xTipoIvaPropina)
            ' Both a concept text and a positive percentage are required. Otherwise the tip amount
            ' stays 0.
            If Len(xConceptoPropina) > 0 And xImportePropina > 0 Then
                If HayDateCalculadora = False Then
                    xTotalFacturaSinDescuentos = FormatNumber(ObtenerTotalSinDescuentos(xBD, numero, xTipoLineaVenta), xAltoFormato)
                Else
                    xTotalFacturaSinDescuentos = FormatNumber(ObtenerTotalSinDescuentos(xBD, numero, xTipoLineaVenta), xAltoFormato)
                End If
                xImportePropinaSinDescuento = xTotalFacturaSinDescuentos * (xImportePropina / 100)

            End If
        End If


        Dim xLicCliente As String = ""
        Dim xCCCliente As String = ""
        Dim xE_mail As String = ""
        Dim xNombreCliFac_RS As String = ""
        Dim xDireccCliFactura As String = ""
        Dim xCP_CliFactura As String = ""
        Dim xCifCliFactura As String = ""
        Dim xNFiscalCliFac As String = ""
        Dim xLocalidadCliFac As String = ""
        Dim xProvinciaCliFactura As String = ""
        Dim xobsLic As String = ""

        xSQL = "SELECT * FROM " + xNumTipoVenta + " WHERE Num_Factura = " & numero
        reader = xBD.ConsultaBD_DataTableReader(xSQL)
        ' If no header row exists, date, payment date, original number and customer stay at their
        ' defaults. Line rows are still inserted from the line table.
        If reader.Read Then
            xFechaFactura = reader.Item("Fecha")
            ' A missing payment date is stored as 0 rather than left NULL.
            If IsDBNull(reader.Item("Fecha_Pago")) Then
                xFechaPago = 0
            Else
                xFechaPago = reader.Item("Fecha_Pago")
            End If
            If IsDBNull(reader.Item("NotV_NFactura")) = False Then
                xNFac_Orig = reader.Item("NotV_NFactura")
                ' Replace removes every occurrence of each prefix, so "A_123" becomes "123".
                xNFac_Orig = Replace(xNFac_Orig, "A_", "")
                xNFac_Orig = Replace(xNFac_Orig, "R_", "")
            End If
            ' The customer is looked up only for codes above 0. The reader is reused for the
            ' CLIENTES query.
            If reader.Item("Num_Cod_Cliente") > 0 Then
                xSQL = "SELECT * FROM CLIENTES WHERE Num_Cliente = " & reader.Item("Num_Cod_Cliente")
                reader = xBD.ConsultaBD_DataTableReader(xSQL)
                If reader.Read Then
                    ' The business name and trade name are joined with a space. The other NULL
                    ' columns become empty strings.
                    xNombreCliFac_RS = reader.Item("Nombre_RS") & " " & reader.Item("Nombre_Com")
                    xDireccCliFactura = IIf(IsDBNull(reader.Item("Direccion")), "", reader.Item("Direccion"))
                    xCP_CliFactura = IIf(IsDBNull(reader.Item("Codigo_Postal")), "", reader.Item("Codigo_Postal"))
                    xCifCliFactura = IIf(IsDBNull(reader.Item("NIF")), "", reader.Item("NIF"))
                    xNFiscalCliFac = IIf(IsDBNull(reader.Item("Nuevo_NIF")), "", reader.Item("Nuevo_NIF"))
                    xLocalidadCliFac = IIf(IsDBNull(reader.Item("Poblacion")), "", reader.Item("Poblacion"))
                    xProvinciaCliFactura = IIf(IsDBNull(reader.Item("Provincia")), "", reader.Item("Provincia"))
                    ' Column "26164" is read only as a fallback when Provincia is empty.
                    If xProvinciaCliFactura.Length = 0 Then xProvinciaCliFactura = IIf(IsDBNull(reader.Item("26164")), "", reader.Item("26164"))
                    xCCCliente = IIf(IsDBNull(reader.Item("95392")), "", reader.Item("95392"))
                    xE_mail = IIf(IsDBNull(reader.Item("Email")), "", reader.Item("Email"))
                    xLicCliente = IIf(IsDBNull(reader.Item("95426")), "", reader.Item("95426"))
                End If

            End If
        End If

        xSQL = "SELECT * FROM " + xTipoLineaVenta + " WHERE num_Factura = " & numero

        reader = xBD.ConsultaBD_DataTableReader(xSQL)
        ' Each line item produces one row. Company, customer, date and tip values are copied into
        ' every row, so the report can read them from any line.
        While reader.Read

            Dim FilaFacturas As DataRow = CMD_DATA_FACTURAS.NewRow
            FilaFacturas("EMPRESA") = xDescripcionComer
            ' A non-empty trade name is put in front of the shop description, separated by a
            ' comma.
            FilaFacturas("COMERCIO") = IIf(xNombreComercial <> "", xNombreComercial & ", " & xDescComercio, xDescComercio)
            FilaFacturas("DIRECCION") = IIf(xNombreComercial <> "", xNombreComercial & ", ", "93299")
            FilaFacturas("DESCONTROL") = xCIF_Comercio
            FilaFacturas("11236") = xDireccionEmpresa
            FilaFacturas("93312") = xRosseta
            FilaFacturas("APellidos") = xNombreCliFac_RS
            FilaFacturas("93338") = "93353" & xPoblacionDireccionEmp
            FilaFacturas("CPCLI") = xCP_CliFactura
            FilaFacturas("93379") = "8246"
            FilaFacturas("DIRECCLI") = xDireccCliFactura
            FilaFacturas("POBLACLI") = xLocalidadCliFac
            FilaFacturas("CIFCLI") = xCifCliFactura
            FilaFacturas("NFISCALCLI") = xNFiscalCliFac
            FilaFacturas("CCCLI") = xCCCliente
            FilaFacturas("LICCLI") = xLicCliente
            FilaFacturas("EMAILCLI") = xE_mail
            FilaFacturas("NFECHA") = xFechaFactura
            FilaFacturas("NFACTURA") = numero
            FilaFacturas("93482") = reader.Item("58086")
            FilaFacturas("73573") = reader.Item("16209")
            FilaFacturas("93495") = reader.Item("Fecha_Pago")
            FilaFacturas("93514") = reader.Item("16243")
            FilaFacturas("FECHAPAGO") = xFechaPago
            FilaFacturas("TOTALIVA") = reader.Item("Porcentaje_Iva")
            ' Without HayDateCalculadora, the two percentages are added. For example, 21 and 5.2
            ' give 26.2.
            If HayDateCalculadora = False Then FilaFacturas("TOTALIVA") = reader.Item("Porcentaje_Iva") + reader.Item("Porcentaje_Recargo")
            FilaFacturas("70560") = reader.Item("Porcentaje_Recargo")
            If HayDateCalculadora Then
                FilaFacturas("93569") = "93584"
            Else
                FilaFacturas("93569") = "93609"
            End If
            FilaFacturas("93640") = reader.Item("14896")
            FilaFacturas("93659") = xCadenaDesarrolladorFactura
            FilaFacturas("NNOTAVENTA") = xCFiscal
            FilaFacturas("93687") = reader.Item("16196")
            FilaFacturas("PROVCLI") = xProvinciaCliFactura
            FilaFacturas("OBSLIC") = xobsLic
            FilaFacturas("NFORDERNUM") = xNFac_Orig
            FilaFacturas("CONTROLFAC_UNI") = xUnidadesTotales
            FilaFacturas("93760") = reader.Item("95573")
            FilaFacturas("93775") = reader.Item("61697")
            FilaFacturas("IMPORTEPROPINA") = xImportePropinaSinDescuento
            FilaFacturas("CONCEPTOPROPINA") = xConceptoPropina

            CMD_DATA_FACTURAS.Rows.Add(FilaFacturas)

        End While

        ' A single Update inserts all the rows added in the loop. If the line table had no rows
        ' for this number, nothing is inserted.
        CMD_DataAdapter_FACTURAS.Update(CMD_DATA_FACTURAS)

        '>>>>>>>>>>>>>>QR >>>>>>>>>>>>>>>>>
        Dim xDigestValue As String = ""
        Dim xURL As String = ""

        ' The QR value comes from Hash_SII, and NULL becomes an empty string. The local update
        ' chosen by VeriFactuModoOnline runs even when no image can be made.
        If xNumCaja Then

            Dim xReaderQR As DataTableReader = xBD.ConsultaBD_DataTableReader("35640" & numero)
            If xReaderQR.Read Then
                xDigestValue = IIf(IsDBNull(xReaderQR.Item("EMPRESA")), "", xReaderQR.Item("EMPRESA"))
                xURL = IIf(IsDBNull(xReaderQR.Item("Hash_SII")), "", xReaderQR.Item("Hash_SII"))
            End If
            xReaderQR.Close()

            If FuncionesComunes.VeriFactuModoOnline(xBD) Then
                xBD_Local.Update_BD_Local("R_Factura_QR", "325165", "", False, "", False, "", "", "", -1)
            Else
                xBD_Local.Update_BD_Local("R_Factura_QR", "325240", "", False, "", False, "", "", "", -1)
            End If
            Dim intAltoCB As Single = 30
            Dim TextoPasarAQR As String = xURL
            ' An empty value skips the image, so rutaQR is left unset.
            If TextoPasarAQR.Length > 0 Then

                ' The colours are converted to ARGB integers and back, which gives a white
                ' background and a black foreground.
                Dim backColor As Integer = Color.FromArgb(255, 255, 255, 255).ToArgb
                Dim foreColor As Integer = Color.FromArgb(255, 0, 0, 0).ToArgb

                Dim qrEncoder As New QRCodeEncoder
                ' Byte mode with UTF-8 encoding keeps any characters in the text. Scale 3 gives
                ' the small image, as the comment below notes.
                qrEncoder.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
                qrEncoder.QRCodeScale = Integer.Parse(3) 'CTamaní de Codigo. 3 Pequeño / 8 Grande QR
                qrEncoder.QRCodeVersion = 0
                qrEncoder.QRCodeBackgroundColor = Color.FromArgb(backColor)
                qrEncoder.QRCodeForegroundColor = Color.FromArgb(foreColor) ' Negro

                Try
                    ' Any failure in encoding or saving is shown in a message box. The report
                    ' still opens without a QR path.
                    Dim imgSimple As Image = qrEncoder.Encode(TextoPasarAQR, System.Text.Encoding.UTF8)

                    intAltoCB = imgSimple.Height

                    ' The image is written to the application's startup folder, and the next line
                    ' stores that same path in rutaQR for the report.
                    imgSimple.Save(System.Windows.Forms.Application.StartupPath & "\LogoQR.bmp", Imaging.ImageFormat.Png)
                    imgSimple.Dispose()
                    xBD_Local.Update_BD_Local("R_Factura_QR", "rutaQR = '" & System.Windows.Forms.Application.StartupPath & "\LogoQR.bmp'", "", False, "", False, "", "", "", -1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If
        '<<<<<<<<<<<<<<QR <<<<<<<<<<<<<<<<<

        AbrirInforme("rptA4_Prefactura")
    End Sub


End Class
