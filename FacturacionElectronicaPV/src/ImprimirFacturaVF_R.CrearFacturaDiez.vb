' Builds the data rows for a printed invoice or ticket and then prints it. CrearFactura10 reads
' the company separator, the sale header and its client from ConexionComprobante, and computes an
' optional tip. It then appends one row per sale line to the table named by TABLAFACTURAS10 and
' saves them through an OLE DB adapter on cnComprobante. When esVeriFactu is set, it also updates
' the local VeriFactu state and renders a QR image from stored sale data before calling
' ImprimirReporte with FacturaA5H.
Imports FacturacionElectronicaPV.AccesoDatos
Imports FacturacionElectronicaPV.FuncionesComunes
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Text
Imports Microsoft.Reporting.WinForms
Imports Newtonsoft.Json

Partial Public Class ImprimirFacturaVF_R

    ''' <summary>
    ''' numero selects the sale in both the header and line tables. esBoleta switches both tables
    ''' from the Facturas pair to the Boletas pair and skips the rd lookup for the fiscal code.
    ''' </summary>
    Public Sub CrearFactura10(numero As Long, esBoleta As Boolean) 'o ticket
        Dim pvCC As String = ObtenerComprobanteFiscal(ConexionComprobante)
        ' For invoices whose receiver document type is rd in any letter case, the fiscal code is
        ' replaced by one obtained for this sale number.
        If esBoleta = False Then
            If TipoDocumentoReceptor.ToLower = "rd" Then
                pvCC = ObtenerComprobanteRD(ConexionComprobante, numero)
            End If
        End If
        Dim sql As String = ""
        Dim dr As DataTableReader

        Dim tablaVentas As String = "FacturasVentas"
        Dim comprobante As String = "FacturasVentasLineas"

        If esBoleta Then
            tablaVentas = "BoletasVentas"
            comprobante = "BoletasVentasLineas"
        End If

        ComunicacionSQLite.GrabacionBD("Imprimir FACTURA 10")

        Dim tb As New DataTable
        ' Filling from the target table gives tb its schema; rows added later are written back by
        ' the Update call after the line loop.
        Dim conTB As New OleDbDataAdapter("Select * from " & TABLAFACTURAS10, cnComprobante)
        Dim myCB As New OleDbCommandBuilder(conTB)
        ' Update needs an InsertCommand to write rows in the Added state; passing True makes the
        ' builder name its parameters after the columns.
        conTB.InsertCommand = myCB.GetInsertCommand(True)
        conTB.Fill(tb)

        Dim fechaF As String = ""
        Dim fechaPf As DateTime
        Dim numeroPf As Double
        Dim direccion As String = ""

        Dim pleca As String = " - "


        sql = "Select * from " & TablaEmpresa
        dr = ConexionComprobante.ConsultaBD_DataTableReader(sql)

        ' Every company row is read and each non-null pleca overwrites the previous one, so the
        ' last non-null value is used; with no rows or only nulls it stays " - ".
        Do While dr.Read

            Dim fila As DataRow = tb.NewRow

            If IsDBNull(dr.Item("pleca")) = False Then
                pleca = dr.Item("pleca")
            End If

        Loop
        Dim rz As String = ""
        Dim dm As String = ""
        Dim fv As String = ""
        Dim rs As String = ""
        Dim tc As String = ""
        Dim m1 As String = ""
        Dim m2 As String = ""
        Dim td As String = ""
        Dim ph As String = ""
        Dim dr1 As String = ""
        Dim dr2 As String = ""

        sql = "select * from " & tablaVentas & " where numero = " & numero
        dr = ConexionComprobante.ConsultaBD_DataTableReader(sql)
        If dr.Read Then

            ' fechaF is the display text in FormatoFechaPD, while fechaPf keeps the raw date for
            ' the DATOS column.
            fechaF = Format(dr.Item("fecha"), FormatoFechaPD)
            fechaPf = dr.Item("fecha")


            ' numeroPf, the header importe or 0 when it is null, is written to every row as
            ' entregas.
            If IsDBNull(dr.Item("importe")) Then
                numeroPf = 0
            Else
                numeroPf = dr.Item("importe")
            End If
            If IsDBNull(dr.Item("express")) = False Then
                direccion = dr.Item("express")
                ' Line breaks in the express text are flattened so the address prints on one line;
                ' for example, the lines A and B become "A, B".
                direccion = Replace(direccion, NEWLINE, ", ")
                direccion = Replace(direccion, Chr(10), ", ")
            End If

            ' The client lookup runs only for a positive client code; otherwise every client field
            ' stays an empty string. The header reader is replaced here, so no header column can
            ' be read after this point.
            If dr.Item("codigoCliente") > 0 Then
                sql = "Select * from Clientes where codigoCliente = " & dr.Item("codigoCliente")
                dr = ConexionComprobante.ConsultaBD_DataTableReader(sql)
                If dr.Read Then
                    rz = dr.Item("Nombre") & " - " & dr.Item("codigoCliente")
                    dm = IIf(IsDBNull(dr.Item("Direccion")), "", dr.Item("Direccion"))
                    rs = IIf(IsDBNull(dr.Item("CIF")), "", dr.Item("CIF"))
                    tc = IIf(IsDBNull(dr.Item("Telefono")), "", dr.Item("Telefono"))
                    m1 = IIf(IsDBNull(dr.Item("Movil")), "", dr.Item("Movil"))
                    m2 = IIf(IsDBNull(dr.Item("NME")), "", dr.Item("NME"))
                    td = IIf(IsDBNull(dr.Item("TipoDescuentoFacturas")), "", dr.Item("TipoDescuentoFacturas"))
                    ' td falls back to TantoPorTodoFacturas when TipoDescuentoFacturas is null or
                    ' empty.
                    If td.Length = 0 Then td = IIf(IsDBNull(dr.Item("TantoPorTodoFacturas")), "", dr.Item("TantoPorTodoFacturas"))
                    ph = IIf(IsDBNull(dr.Item("ETIC")), "", dr.Item("ETIC"))
                    dr1 = IIf(IsDBNull(dr.Item("DRK1")), "", dr.Item("DRK1"))
                    dr2 = IIf(IsDBNull(dr.Item("DRK2")), "", dr.Item("DRK2"))
                End If
            End If
        End If

        Dim porcentajePropina As Double
        Dim nPr As String = ""
        Dim tPr As String = ""
        Dim nrPr As Double = 0

        ' A tip amount of zero or less leaves tPr and nPr empty and nrPr at 0.
        Dim numeroPropina As Double = ObtenerPropina(ConexionComprobante, numero)

        If numeroPropina > 0 Then
            tPr = "PROPINA"
            ' The concept text returned here replaces the PROPINA text just assigned.
            ' porcentajePropina is passed to the call and must be above 0 afterwards for a tip
            ' value to be computed.
            tPr = ObtenerConceptoPropina(porcentajePropina, nPr)

            If Len(tPr) > 0 And porcentajePropina > 0 Then
                Dim dato As Double
                If esVisor Then
                    dato = FormatNumber(ObtenerTotalSinDescuentos(ConexionComprobante, numero, comprobante), nDecimales)
                Else
                    dato = FormatNumber(ObtenerTotalSinDescuentos(ConexionComprobante, numero, comprobante), nDecimales)
                End If

                ' The tip is a percentage of the sale total without discounts, rounded to
                ' nDecimales first; for example, a total of 45.678 with 2 decimals and 10 percent
                ' gives 45.68 × 0.10 = 4.568.
                nrPr = dato * (porcentajePropina / 100)
            End If

        End If

        sql = "Select * from " & comprobante & " where numero = " & numero
        dr = ConexionComprobante.ConsultaBD_DataTableReader(sql)
        ' One report row is added per sale line. The header, client, tip and company values are
        ' repeated on each row so the report can read them from any row.
        Do While dr.Read

            Dim fila As DataRow = tb.NewRow

            fila.Item(PV) = cPuntoVenta
            ' With serieF10 empty, the series is just nSerie and serieano is a dash; otherwise
            ' both are prefixed with serieF10 and lt.
            fila.Item("serie") = IIf(serieF10 <> "", serieF10 & lt & nSerie, nSerie)
            fila.Item("serieano") = IIf(serieF10 <> "", serieF10 & lt, "-")
            fila.Item("numero") = cNumero
            fila.Item("importe") = cDineroEntregado 'efectivo
            fila.Item("PFD_nr") = cCodigo
            fila.Item("Razonsocial") = rz
            fila.Item("TIPOMONEDA") = "Moneda: " & tCampoTipoMoneda
            fila.Item("CIF") = rs
            fila.Item("PFD_td") = "0"
            fila.Item("Direccionsocial") = dm
            fila.Item("NME") = m2
            fila.Item("Telefono") = tc
            fila.Item("Movil") = m1
            fila.Item("ETIC") = ph
            fila.Item("DRK2") = dr2
            fila.Item("DRK1") = dr1
            fila.Item("DATOS") = fechaPf
            fila.Item("numeroPedido") = numero
            fila.Item("formadepago") = dr.Item("formadepago")
            fila.Item("cambio") = dr.Item("cambio")
            fila.Item("totalSoloFactura") = dr.Item("importe")
            fila.Item("RE") = dr.Item("recargoequivalencia")
            fila.Item("entregas") = numeroPf

            fila.Item("PFD_total") = dr.Item("totalImporte")
            ' Outside the viewer the total includes the line's first VAT amount; for example,
            ' totalImporte 100 with IvaImporte1 21 stores 121, while the viewer stores 100.
            If Not esVisor Then
                fila.Item("PFD_total") = dr.Item("totalImporte") + dr.Item("IvaImporte1")
            End If
            fila.Item("IVA1") = dr.Item("IvaImporte1")

            If esVisor Then
                fila.Item("fecha") = "Visor"
            Else
                fila.Item("fecha") = "Factura"
            End If

            fila.Item("tipodeiva") = dr.Item("tipodeiva")
            fila.Item("OBSERVACIONES") = nCampoObservaciones
            fila.Item("TB") = pvCC
            fila.Item("FormaCobro2") = dr.Item("FormaCobro")
            fila.Item("TipoDescuentoFacturas") = td
            fila.Item("Direccionfiscal") = fv
            fila.Item("direccion") = direccion
            fila.Item("pleca") = pleca
            fila.Item("PHC1") = dr.Item("Concepto")
            fila.Item("fecha") = fechaF
            fila.Item("TANTOPORTODOFacturas") = dr.Item("tanToPorTodoFacturas")

            fila.Item("nrPR") = nrPr
            fila.Item("tPR") = tPr

            tb.Rows.Add(fila)

        Loop

        ' Only the rows added in the loop are in the Added state, so this inserts them into the
        ' target table and leaves the rows loaded by Fill unchanged.
        conTB.Update(tb)

        Dim qrText As String = ""
        Dim qrValue As String = ""

        If esVeriFactu Then
            ' PV and DV are used here as the column names for the QR text and value. If no row
            ' matches, both stay empty and no QR is drawn.
            Dim drs As DataTableReader = ConexionComprobante.ConsultaBD_DataTableReader("select VariosPuntoVenta, VariosDispositivoVenta, VariosNumeroVenta from " & tFactura & " where numero = " & numero)

            If drs.Read Then
                qrText = IIf(IsDBNull(drs.Item(PV)), "", drs.Item(PV))
                qrValue = IIf(IsDBNull(drs.Item(DV)), "", drs.Item(DV))
            End If
            drs.Close()

            ' The local invoice record is flagged '0' in online mode and 'UR' otherwise.
            If VeriFactuModoOnline(ConexionComprobante) Then
                ComunicacionSQLite.Update_BD_Local(TablaFacturas, "VeriFactu = '0'", "", False, "", False, "", "", "", -1)
            Else
                ComunicacionSQLite.Update_BD_Local(TablaFacturas, "VeriFactu = 'UR'", "", False, "", False, "", "", "", -1)
            End If


            Dim tamanoQR As Single = 30
            Dim contenidoQR As String = qrValue
            ' An empty DV value skips QR generation, which leaves tamanoQR at 30.
            If contenidoQR.Length > 0 Then
                Dim colorDeFondo As Integer = Color.FromArgb(255, 255, 255, 255).ToArgb()
                Dim colorFQR As Integer = Color.FromArgb(255, 0, 0, 0).ToArgb()
                Dim codificador As ThoughtWorks.QRCode.Codec.QRCodeEncoder = New ThoughtWorks.QRCode.Codec.QRCodeEncoder()
                codificador.QRCodeEncodeMode = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.BYTE

                ' Each QR module is drawn 3 pixels wide, with black modules on a white background.
                codificador.QRCodeScale = Integer.Parse(3)
                codificador.QRCodeVersion = 0
                codificador.QRCodeBackgroundColor = Color.FromArgb(colorDeFondo)
                codificador.QRCodeForegroundColor = Color.FromArgb(colorFQR)
                ' Any encoding or save error is shown in a message, and printing still goes ahead without a
                ' QR. In that case tamanoQR keeps its default of 30.
                Try
                    Dim img As Image = codificador.Encode(contenidoQR, System.Text.Encoding.UTF8)
                    tamanoQR = img.Height
                    ' The image is written under the startup folder using QR_Image, and the stored
                    ' QR path points to QR.png in that same folder.
                    img.Save(Application.StartupPath & QR_Image, ImageFormat.Png)
                    img.Dispose()
                    ComunicacionSQLite.Update_BD_Local(TablaFacturas, "QR = '" & Application.StartupPath & "\QR.png'", "", False, "", False, "", "", "", -1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If

        End If

        ' Printing runs after the rows are saved, whether or not a QR image was produced.
        ImprimirReporte(FacturaA5H)
    End Sub

End Class
