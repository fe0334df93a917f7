' Builds the data for an A5 invoice or receipt print and then launches the report. It reads the
' shop's company name, the ticket header and an optional card-type record, and it works out an
' optional tip-based discount. For each ticket line it inserts one VentaTickets row through an
' OleDb adapter on ConnArt, copying the company, customer and header values into every row's
' generic columns. When PaisEsReino is set, it also marks the ticket's status, turns the stored
' CadenaDatosFactura into a QR PNG and records its path, before calling LanzarReportFacA5.
Imports ComprobacionQR
Imports FirmaXadesNet.Crypto
Imports FacturacionElectronicaPV.FuncionesComunes
Imports ThoughtWorks.QRCode.Codec
Imports System.Data.SqlClient

Partial Public Class ImprimirFacturaVF_R
    ''' <summary>
    ''' Used for every read query here; oConnAux carries the BEGIN statement and the local ticket
    ''' updates.
    ''' </summary>
    Dim oConn As ConexionNet
    Dim oConnAux As ConexionNet
    Dim rutaCab As String
    Dim rutaDet As String
    Dim rutaLogo As String
    Dim empresaLogo As String
    Dim empresaNIF As String
    Dim empresaEQ As String
    Dim empresaActEco As String
    Dim presupuestoD As String

    ''' <summary>
    ''' When true, lines are labelled IGIC and DTOESPECIAL is kept separate from DTO; when false,
    ''' the two discounts are summed into DTO.
    ''' </summary>
    Dim tamanoFuente As Boolean
    Dim FuenteMaxima As Integer
    Dim ConnArt As System.Data.OleDb.OleDbConnection
    Dim paisUsu As String
    Dim PaisEsReino As Boolean


    ''' <summary>
    ''' numero is the docentrada of the ticket; esBoleta switches both the web centre and the line
    ''' centre to their second set of identifiers.
    ''' </summary>
    Public Sub CrearFacturaA5(numero As Long, esBoleta As Boolean)

        ' The default comes from ObtenerComprobanteFiscal; only non-receipts whose user country
        ' lowercases to "españa" use the per-number value from ObtenerComprobanteRD.
        Dim cpfiscal As String = ObtenerComprobanteFiscal(oConn)
        If Not esBoleta Then
            If paisUsu.ToLower = "españa" Then
                cpfiscal = ObtenerComprobanteRD(oConn, numero)
            End If
        End If

        Dim sql As String = ""
        Dim rd As System.Data.DataTableReader
        ' IdWEB filters the header query and idcentro filters the lines and the pre-discount
        ' total, so a receipt must swap both together.
        Dim IdWEB As String = empRegFacWEB
        Dim idcentro As String = empIdStelorder
        If esBoleta Then
            IdWEB = empRegBolWEB
            idcentro = empIdStelorder2
        End If

        oConnAux.GrabacionBD("BEGIN;")
        Dim Da As System.Data.OleDb.OleDbDataAdapter
        Dim Cb As System.Data.OleDb.OleDbCommandBuilder
        Dim Ds As New DataTable
        ' The select gives Ds the VentaTickets column layout so that NewRow has every column;
        ' filled rows are Unchanged, so Da.Update inserts only the rows added below.
        Da = New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM VentaTickets WHERE ID = 0", ConnArt)
        Cb = New System.Data.OleDb.OleDbCommandBuilder(Da)
        ' Passing True makes the generated insert parameters use column names rather than
        ' positional placeholders.
        Da.InsertCommand = Cb.GetInsertCommand(True)
        Da.Fill(Ds)
        Dim fecha As Date
        Dim descuento As Double
        Dim clientedescrip As String = ""
        Dim nombreempresabase As String = "%"

        Dim p8 As String = ""
        sql = "select * from tiendas where IDCENTRO='" & empIdStelorder & "'"
        rd = oConn.ConsultaBD_DataTableReader(sql)
        ' Every matching tiendas row is read, so the last non-null empresa wins; with no usable
        ' row the value stays "%".
        While rd.Read
            If Not IsDBNull(rd("empresa")) Then
                nombreempresabase = rd("empresa")
            End If
        End While


        Dim CP As String = ""
        Dim Localidad As String = ""
        Dim Area As String = ""
        Dim Poblacion As String = ""
        Dim Direccion As String = ""
        Dim TelF As String = ""
        Dim Fax As String = ""
        Dim Presupuesto As String = ""
        Dim Email As String = ""
        Dim EqTexto As String = ""

        sql = "select * from ventatickets where idcentro='" & IdWEB & "' and docentrada=" & numero

        rd = oConn.ConsultaBD_DataTableReader(sql)
        If rd.Read Then

            fecha = rd("fecha")
            If IsDBNull(rd("descuento")) Then
                descuento = 0
            Else
                descuento = rd("descuento")
            End If
            If Not IsDBNull(rd("clientedescrip")) Then
                clientedescrip = rd("clientedescrip")
                ' The stored customer text uses "|" and "°" in place of Ó and Ñ, and they are
                ' mapped back before printing.
                clientedescrip = Replace(clientedescrip, "|", "Ó")
                clientedescrip = Replace(clientedescrip, "°", "Ñ")
            End If
            ' rd is reassigned to the card-description query, so every header column the method
            ' uses must be read before this line.
            If rd("IDTIPOTARJETA") > 0 Then
                sql = "select * from gf_descripciontarjetas where IDTIPOTARJETA=" & rd("IDTIPOTARJETA")
                rd = oConn.ConsultaBD_DataTableReader(sql)
                If rd.Read Then
                    ' The description and phone number are joined with "%" into a single column
                    ' value.
                    p8 = rd("descripcion") & "%" & rd("telf")
                    Poblacion = IIf(IsDBNull(rd("poblacion")), "", rd("poblacion"))
                    CP = IIf(IsDBNull(rd("cpostal")), "", rd("cpostal"))
                    Localidad = IIf(IsDBNull(rd("municipio")), "", rd("municipio"))
                    Area = IIf(IsDBNull(rd("provincia")), "", rd("provincia"))
                    Direccion = IIf(IsDBNull(rd("direccion")), "", rd("direccion"))
                    Fax = IIf(IsDBNull(rd("fax")), "", rd("fax"))
                    ' An empty fax falls back to numempresa, and both print in p17.
                    If Fax.Length = 0 Then
                        Fax = IIf(IsDBNull(rd("numempresa")), "", rd("numempresa"))
                    End If
                    Presupuesto = IIf(IsDBNull(rd("presupuesto")), "", rd("presupuesto"))
                    Email = IIf(IsDBNull(rd("email")), "", rd("email"))
                    EqTexto = IIf(IsDBNull(rd("eqtext")), "", rd("eqtext"))
                End If
            End If
        End If

        Dim descuentaFinancia As String = RCM_Condiciones
        Dim textoPropina As String = ""
        Dim descuentaFinanciaNum As Double = 0
        Dim importedescuento As Double = 0

        ' A tip discount is computed only when this value is positive and ObtenerConceptoPropina
        ' returns text with a positive percentage in descuentaFinanciaNum.
        Dim NReg As Double = ObtenerPropina(oConn, numero)

        If NReg > 0 Then
            textoPropina = ObtenerConceptoPropina(descuentaFinanciaNum, descuentaFinancia)
            If Len(textoPropina) > 0 And descuentaFinanciaNum > 0 Then
                Dim ImportesIva As Double
                If Not tamanoFuente Then
                    ImportesIva = FormatNumber(ObtenerTotalSinDescuentos(oConn, numero, idcentro), FuenteMaxima)
                Else
                    ImportesIva = FormatNumber(ObtenerTotalSinDescuentos(oConn, numero, idcentro), FuenteMaxima)
                End If
                ' The total is first rounded to FuenteMaxima decimals; for example, a total of 200
                ' with a percentage of 5 gives 200 × 0.05 = 10 in p23.
                importedescuento = ImportesIva * (descuentaFinanciaNum / 100)
            End If
        End If


        sql = "select * from ventaLineastickets where idcentro='" & idcentro & "' and docentrada=" & numero
        rd = oConn.ConsultaBD_DataTableReader(sql)
        ' Each ticket line becomes one row, while the header, company and customer values are
        ' repeated on every row for the report.
        While rd.Read
            Dim RowFact As DataRow
            RowFact = Ds.NewRow

            RowFact.Item("ID") = rutaDet
            ' When presupuestoD is non-empty, IDCENTRO becomes "X (NIF" and CP becomes "X (";
            ' otherwise they hold the NIF and the company postal code.
            RowFact.Item("IDCENTRO") = IIf(presupuestoD <> "", presupuestoD & " (" & empresaNIF, empresaNIF)
            RowFact.Item("CP") = IIf(presupuestoD <> "", presupuestoD & " (", empCodigoPostal)
            RowFact.Item("Area") = rutaLogo
            RowFact.Item("Localidad") = empresaEQ
            RowFact.Item("direccion") = empresaLogo
            RowFact.Item("p12") = p8
            RowFact.Item("Dependienta") = Dependienta & empresaActEco
            RowFact.Item("p18") = CP
            RowFact.Item("p11") = LeyendaRec
            RowFact.Item("p13") = Poblacion
            RowFact.Item("p16") = Direccion
            RowFact.Item("p14") = Localidad
            RowFact.Item("p15") = Area
            RowFact.Item("p5") = Presupuesto
            RowFact.Item("p6") = EqTexto
            RowFact.Item("p7") = Email
            RowFact.Item("FECHA") = fecha
            RowFact.Item("docentrada") = numero
            RowFact.Item("codigocliente") = rd("codigocliente")
            RowFact.Item("cantidad") = rd("cantidad")
            RowFact.Item("PVPCIVA") = rd("PVPCIVA")
            RowFact.Item("importe") = rd("importe")
            RowFact.Item("descuento") = descuento
            RowFact.Item("DTO") = rd("DTO")
            If Not tamanoFuente Then
                ' For example, DTO 10 and DTOESPECIAL 5 print as a DTO of 15, while DTOESPECIAL
                ' still holds 5.
                RowFact.Item("DTO") = rd("DTO") + rd("DTOESPECIAL")
            End If
            RowFact.Item("DTOESPECIAL") = rd("DTOESPECIAL")
            If tamanoFuente Then
                RowFact.Item("tipoiva") = "IGIC"
            Else
                RowFact.Item("tipoiva") = "TIPOIVA"
            End If

            RowFact.Item("p19") = rd("CIF")

            RowFact.Item("p20") = rutaCab
            RowFact.Item("empresafact") = cpfiscal
            RowFact.Item("CODIGOARTICULO") = rd("CODIGOARTICULO")
            RowFact.Item("p17") = Fax
            RowFact.Item("p8") = TelF
            RowFact.Item("p9") = clientedescrip
            RowFact.Item("p10") = nombreempresabase
            RowFact.Item("descripcion") = rd("DESCRIPCION")
            RowFact.Item("NOMBRECLIENTE") = rd("NOMBRECLIENTE")
            RowFact.Item("p23") = importedescuento
            RowFact.Item("p24") = textoPropina

            Ds.Rows.Add(RowFact)
        End While
        ' All line rows are inserted in one call after the loop.
        Da.Update(Ds)

        Dim cadenaDatosFactura As String = ""
        If PaisEsReino Then
            ' CadenaDatosFactura comes from the ventatickets row matching the number and the
            ' IdWEB centre.
            rd = oConn.ConsultaBD_DataTableReader("select * from ventatickets where idcentro='" & IdWEB & "' and docentrada=" & numero)
            If rd.Read Then
                ' A null column is treated as an empty string, and that empty value skips the QR
                ' step below.
                cadenaDatosFactura = IIf(IsDBNull(rd("CadenaDatosFactura")), "", rd("CadenaDatosFactura"))
            End If
            rd.Close()

            ' The ticket identified by sqlTicketDer is marked CreadoTBAI in online mode and
            ' ENPTESERV otherwise, whether or not a QR follows.
            If FuncionesComunes.VeriFactuModoOnline(oConn) Then
                oConnAux.Update_BD_Local(sqlTicketDer, "CreadoTBAI", "", False, "", False, "", "", "", -1)
            Else
                oConnAux.Update_BD_Local(sqlTicketDer, "ENPTESERV", "", False, "", False, "", "", "", -1)
            End If

            If cadenaDatosFactura.Length > 0 Then
                ' Both colours are fully opaque, giving black modules on a white background.
                Dim colorFondoTransparente As Integer = System.Drawing.Color.FromArgb(255, 255, 255, 255).ToArgb()
                Dim colorQR As Integer = System.Drawing.Color.FromArgb(255, 0, 0, 0).ToArgb()
                Dim QRcode As ThoughtWorks.QRCode.Codec.QRCodeEncoder
                QRcode = New ThoughtWorks.QRCode.Codec.QRCodeEncoder
                QRcode.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
                QRcode.QRCodeScale = Integer.Parse(3)
                QRcode.QRCodeVersion = 0
                QRcode.QRCodeBackgroundColor = System.Drawing.Color.FromArgb(colorFondoTransparente)
                QRcode.QRCodeForegroundColor = System.Drawing.Color.FromArgb(colorQR)
                Try
                    Dim ImagenA5 As Image
                    ImagenA5 = QRcode.Encode(cadenaDatosFactura, System.Text.Encoding.UTF8)
                    ' The same file name under the startup folder is overwritten on every call,
                    ' and rutaQr is only updated after the save succeeds.
                    ImagenA5.Save(System.Windows.Forms.Application.StartupPath & "\QRFacturacionVF_R.png", System.Drawing.Imaging.ImageFormat.Png)
                    ImagenA5.Dispose()
                    oConnAux.Update_BD_Local(sqlTicketDer, "rutaQr='" & System.Windows.Forms.Application.StartupPath & "\QRFacturacionVF_R.png' ", "", False, "", False, "", "", "", -1)
                Catch ex As Exception
                    ' An encoding or saving error is shown to the user and the report is still
                    ' launched.
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If


        ' Reached on every path, so the report reads whatever rows and QR path were written above.
        LanzarReportFacA5(rptSinBB)
    End Sub

End Class
