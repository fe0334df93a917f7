' Builds the data for printing one invoice on an A5 page and then launches the report. It reads
' the invoice header, the client's fiscal data and the invoice lines through Conex. Each line is
' copied, together with header and client values, into a local table loaded through an OleDb
' adapter, and the new rows are saved with the adapter's generated insert command. Afterwards it
' writes extra values into the local Facturas_Clientes table through BDLocal, records translated
' texts, and picks the report from the vImprimirNumeroFamAcreditadaAlbaran flag.
Imports System.Data.OleDb
Imports FacturacionElectronicaPV.Conexion
Imports System.Data.SqlClient
Imports FacturacionElectronicaPV.ImpresoraTermicaLexmark
Imports FacturacionElectronicaPV.ParaImpTickets
Imports FacturacionElectronicaPV.Principal
Imports FacturacionElectronicaPV.OtrasFunciones
Imports System.Text
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports ThoughtWorks.QRCode.Codec

Partial Public Class ImprimirFactura_T
    Public Sub CrearFacturaA5(numero As Long)
        'A5 148.5 x 210 mm - 421.42 x 595.28 punt
        Dim qr As String = ObtenerComprobanteFiscal(Conex)
        Dim qr1 As String = ""
        ' This local statement runs before the temporary table is filled, so the rows added below
        ' are the ones the report reads.
        BDLocal.GrabacionBD(Cadenas.Texto(94461))
        'LEEMOS las tablas temporales
        Dim dr As DataTableReader
        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter(Cadenas.Texto(68934), conect_local)
        ' The command builder derives the insert command from the adapter's select, so da.Update
        ' at the end inserts every row added to dt.
        Dim cb As New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        ' Filling dt gives it the table's columns, which the column assignments in the line loop
        ' depend on.
        da.Fill(dt)
        Dim fecha As DateTime
        Dim ImporteApagar As Double
        Dim monedadefault As String = ""
        ' NumCliente keeps " - " when no row has a client number.
        Dim NumCliente As String = " - "
        qr1 = Cadenas.Texto(92473)
        dr = Conex.ConsultaBD_DataTableReader(qr1)
        Dim clientenombre, Domicilio, dato1, dato2, dato3, dato4, municipio, dato5, pais0, colonia, estado, ciudad As String
        While dr.Read
            Dim dw As DataRow = dt.NewRow
            ' Each row with a non-null client number overwrites the value, so the last such row
            ' wins.
            If Not IsDBNull(dr("FCF_NUMERO_CLIENTE")) Then NumCliente = dr("FCF_NUMERO_CLIENTE")
        End While
        'OBTENEMOS TODOS LOS DATOS DEL NOMBRE FISCAL Y DIRECCION FISCAl DEL CLIENTE
        clientenombre = "" : Domicilio = "" : dato1 = "" : dato2 = "" : dato3 = "" : dato4 = "" : municipio = "" : dato5 = "" : pais0 = "" : colonia = "" : estado = "" : ciudad = ""
        qr1 = Cadenas.Texto(121686) & numero
        dr = Conex.ConsultaBD_DataTableReader(qr1)
        If dr.Read Then
            ' fecha and ImporteApagar are set only when the invoice row exists; otherwise they
            ' keep their defaults and the client fields stay empty.
            fecha = dr("FCF_FECHORA")
            ' A null pending amount counts as 0.
            If IsDBNull(dr("FCF_IMPORTE_PENDIENTE")) Then ImporteApagar = 0 Else ImporteApagar = dr("FCF_IMPORTE_PENDIENTE")
            If Not IsDBNull(dr("FCF_MONEDA")) Then
                monedadefault = dr("FCF_MONEDA")
                ' &apos; is replaced before &amp;, so "&amp;apos;" ends as "&apos;" and is not
                ' decoded twice.
                monedadefault = Replace(monedadefault, "&apos;", "''")
                monedadefault = Replace(monedadefault, "&amp;", "&")

            End If
            ' Fiscal client data is loaded only when the payment state is above zero; otherwise
            ' every client string stays "". The reader dr is reused here for the receipt query.
            If dr("FAC_ESTADO_PAGO") > 0 Then
                qr1 = "SELECT * FROM Facturas_Recibos WHERE ID_FACTURA = " & dr("IDFC")
                dr = Conex.ConsultaBD_DataTableReader(qr1)
                If dr.Read Then
                    ' The client name is joined to the tax id with " - ", so it always contains
                    ' that separator when the receipt row exists.
                    clientenombre = dr("RCF_NOM_CLIENTE_FISCAL") & " - " & dr("RCF_RFC")
                    Domicilio = IIf(IsDBNull(dr("RCF_DOMICILIO")), "", dr("RCF_DOMICILIO"))
                    dato1 = IIf(IsDBNull(dr(Cadenas.Texto(16127))), "", dr(Cadenas.Texto(16127)))
                    dato2 = IIf(IsDBNull(dr(Cadenas.Texto(18121))), "", dr(Cadenas.Texto(18121)))
                    dato3 = IIf(IsDBNull(dr(Cadenas.Texto(18140))), "", dr(Cadenas.Texto(18140)))
                    dato4 = IIf(IsDBNull(dr(Cadenas.Texto(16172))), "", dr(Cadenas.Texto(16172)))
                    municipio = IIf(IsDBNull(dr("RCF_MUNICIPIO")), "", dr("RCF_MUNICIPIO"))
                    dato5 = IIf(IsDBNull(dr(Cadenas.Texto(96963))), "", dr(Cadenas.Texto(96963)))
                    ciudad = IIf(IsDBNull(dr("RCF_POBLACION")), "", dr("RCF_POBLACION"))
                    colonia = IIf(IsDBNull(dr("RCF_COLONIA")), "", dr("RCF_COLONIA"))
                    estado = IIf(IsDBNull(dr("RCF_ESTADO")), "", dr("RCF_ESTADO"))
                    pais0 = IIf(IsDBNull(dr("RCF_PAIS")), "", dr("RCF_PAIS"))
                    ' An empty municipality falls back to the town, so the report still shows a
                    ' locality.
                    If municipio.Length = 0 Then municipio = ciudad
                    ' Only non-empty parts are appended, each after the same separator. For
                    ' example, Domicilio "X" with an empty colonia and estado "Y" gives "X" +
                    ' separator + "Y".
                    If colonia.Length > 0 Then Domicilio = Domicilio & Cadenas.Texto(26709) & colonia
                    If estado.Length > 0 Then Domicilio = Domicilio & Cadenas.Texto(26709) & estado
                    If pais0.Length > 0 Then Domicilio = Domicilio & Cadenas.Texto(26709) & pais0
                End If
            End If
        End If
        ' Maps each article id to the sum of its quantities over all invoice lines. The ids are
        ' stored as Double keys.
        Dim Totales As New Dictionary(Of Double, Double)
        qr1 = Cadenas.Texto(121337) & numero
        dr = Conex.ConsultaBD_DataTableReader(qr1)
        While dr.Read
            Dim dw As DataRow = dt.NewRow
            dw(Cadenas.Texto(15034)) = cnt
            ' When ImproPrecioSimple is not empty, it is put in front of the header text;
            ' otherwise the header text is used alone.
            dw(Cadenas.Texto(11144)) = IIf(ImproPrecioSimple <> "", ImproPrecioSimple & Cadenas.Texto(93279) & DatoCabecera1, DatoCabecera1)
            dw(Cadenas.Texto(93284)) = IIf(ImproPrecioSimple <> "", ImproPrecioSimple & Cadenas.Texto(93279), Cadenas.Texto(93299))
            dw(Cadenas.Texto(11131)) = DatoCabecera2
            dw(Cadenas.Texto(11236)) = DatoCabecera3
            dw(Cadenas.Texto(93312)) = DatoCabecera4
            dw(Cadenas.Texto(93325)) = clientenombre
            dw(Cadenas.Texto(93338)) = Cadenas.Texto(93353) & DatoCabecera5
            dw(Cadenas.Texto(93364)) = dato1
            dw(Cadenas.Texto(93379)) = Cadenas.Texto(8246)
            dw(Cadenas.Texto(93394)) = Domicilio
            dw(Cadenas.Texto(93409)) = dato4
            dw(Cadenas.Texto(93424)) = dato2
            dw(Cadenas.Texto(93439)) = dato3
            dw(Cadenas.Texto(93454)) = fecha
            dw("TICKET") = numero
            dw(Cadenas.Texto(93482)) = dr(Cadenas.Texto(58086))
            dw(Cadenas.Texto(73573)) = dr(Cadenas.Texto(16209))
            dw(Cadenas.Texto(93495)) = dr("FCF_IMPORTE_PENDIENTE")
            dw(Cadenas.Texto(93514)) = dr(Cadenas.Texto(16243))
            dw(Cadenas.Texto(93535)) = ImporteApagar
            dw(Cadenas.Texto(70541)) = dr(Cadenas.Texto(93556))
            ' When HayQueNOMBSinIVA is false, this column holds the source value plus the line
            ' quantity instead of the plain value.
            If Not HayQueNOMBSinIVA Then dw(Cadenas.Texto(70541)) = dr(Cadenas.Texto(93556)) + dr("Cantidad")
            dw(Cadenas.Texto(70560)) = dr("Cantidad")
            ' The flag selects which of two fixed texts is shown in this column.
            If HayQueNOMBSinIVA Then dw(Cadenas.Texto(93569)) = Cadenas.Texto(93584) Else dw(Cadenas.Texto(93569)) = Cadenas.Texto(93609)
            dw("NUMERO") = dr("ID_ARTICULO")
            dw(Cadenas.Texto(93659)) = DatoCabecera6
            dw(Cadenas.Texto(93674)) = qr
            dw(Cadenas.Texto(93687)) = ValorArticulo(CLng(dr(Cadenas.Texto(16196))), CStr(dr(Cadenas.Texto(58065))))
            dw(Cadenas.Texto(93700)) = municipio
            dw(Cadenas.Texto(93715)) = dato5
            dw(Cadenas.Texto(93730)) = monedadefault
            dw(Cadenas.Texto(93745)) = NumCliente
            dw(Cadenas.Texto(119028)) = DatoCabecera7
            'aqui comprobamos que en el informe no salgan varias filas con el mismo producto hay que sumarlos
            If Not Totales.Keys.Contains(dr("ID_ARTICULO")) Then
                Totales.Add(dr("ID_ARTICULO"), dr("Cantidad"))
            Else
                Totales(dr("ID_ARTICULO")) += dr("Cantidad")
            End If
            dt.Rows.Add(dw)
        End While
        ' The reader is closed before the adapter writes, once every line has been copied into dt.
        dr.Close()
        ' Inserts every row added in the loop above with the generated insert command.
        da.Update(dt)
        Dim IDPV As String = ""
        ' The point of sale is written only when ValorCampos returns a non-empty value. Its
        ' apostrophes are doubled so that it stays inside the quoted SQL literal.
        IDPV = ValorCampos(numero, "PuntoVenta")
        'añadimos el punto de venta
        If (IDPV.Length > 0) Then
            BDLocal.Update_BD_Local("Facturas_Clientes", "FCF_PDV = '" & Replace(IDPV, "'", "''") & Cadenas.Texto(2307), "", False, "", False, "", "", "", -1)
        End If
        'sacamos los articulos de promoción de cara a restarlos del codigo de barras normal

        If Totales.Count > 0 Then
            Dim art As String = ""
            For Each d In Totales
                ' Each article adds one segment made of its id and its summed quantity, so with
                ' articles 7→5 and 9→1 the string holds two segments in dictionary order.
                art += Cadenas.Texto(95602) & d.Key & Cadenas.Texto(46499) & d.Value & Cadenas.Texto(49088)
            Next
            ' The whole promotional relation is written in a single update after all segments are
            ' built.
            BDLocal.Update_BD_Local("Facturas_Clientes", "FCF_RELACION_PROMOCIONAL = '" & art & Cadenas.Texto(2307), "", False, "", False, "", "", "", -1)
        End If
        Dim numfamacreditada As String = ""
        Dim numexistealbaran As String = ""
        ' Only with this flag on are the extra number and the QR image produced; the flag also
        ' selects the report at the end.
        If vImprimirNumeroFamAcreditadaAlbaran Then
            dr = Conex.ConsultaBD_DataTableReader(Cadenas.Texto(35640) & numero)
            If dr.Read Then
                numfamacreditada = IIf(IsDBNull(dr(Cadenas.Texto(15034))), "", dr(Cadenas.Texto(15034)))
                numexistealbaran = IIf(IsDBNull(dr(Cadenas.Texto(34684))), "", dr(Cadenas.Texto(34684)))
            End If
            dr.Close()
            ' The extra number is written only when the query returned a non-empty value.
            If numfamacreditada.Length > 0 Then BDLocal.Update_BD_Local("Facturas_Clientes", Cadenas.Texto(95657) & numfamacreditada & Cadenas.Texto(2307), "", False, "", False, "", "", "", -1)
            Dim altoQR As Single = 30
            Dim textoQR As String = numexistealbaran
            ' No QR is generated when the source value is empty or the query found no row.
            If textoQR.Length > 0 Then
                ' The white background and black foreground go through ARGB integers and are
                ' turned back into colors below.
                Dim colorFondo As Integer = Color.FromArgb(255, 255, 255, 255).ToArgb()
                Dim colorFrente As Integer = Color.FromArgb(255, 0, 0, 0).ToArgb()
                Dim codificador As New QRCodeEncoder
                codificador.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
                ' Each QR module is drawn three pixels wide.
                codificador.QRCodeScale = Integer.Parse(3)
                codificador.QRCodeVersion = 0
                codificador.QRCodeBackgroundColor = Color.FromArgb(colorFondo)
                codificador.QRCodeForegroundColor = Color.FromArgb(colorFrente)
                ' Any encoding or save failure is shown in a message. The image path is then not written to
                ' the table, and the report prints without a QR.
                Try
                    ' The Using block disposes the bitmap once it has been saved as PNG under the
                    ' application's startup folder.
                    Using imagen As Image = codificador.Encode(textoQR, Encoding.UTF8)
                        altoQR = imagen.Height
                        imagen.Save(Application.StartupPath & Cadenas.Texto(34711), ImageFormat.Png)
                    End Using
                    ' The image path is written only after the save succeeded, because an
                    ' exception skips this line.
                    BDLocal.Update_BD_Local("Facturas_Clientes", Cadenas.Texto(95674) & Application.StartupPath & Cadenas.Texto(95691), "", False, "", False, "", "", "", -1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If

        ' These twenty local statements each join a statement prefix with the text returned by
        ' traducirTexto for one source text, followed by "&", so the report gets its texts in the
        ' current language.
        BDLocal.GrabacionBD(Cadenas.Texto(119039) & traducirTexto(Conex, Cadenas.Texto(34744)) & "&")
        BDLocal.GrabacionBD(Cadenas.Texto(119098) & traducirTexto(Conex, Cadenas.Texto(34757)) & "&")
        BDLocal.GrabacionBD(Cadenas.Texto(119157) & traducirTexto(Conex, Cadenas.Texto(28998)) & "&")
        BDLocal.GrabacionBD(Cadenas.Texto(119216) & traducirTexto(Conex, Cadenas.Texto(119275)) & "&")
        BDLocal.GrabacionBD(Cadenas.Texto(119282) & traducirTexto(Conex, Cadenas.Texto(34795)) & "&")
        BDLocal.GrabacionBD(Cadenas.Texto(119341) & traducirTexto(Conex, Cadenas.Texto(119400)) & "&")
        BDLocal.GrabacionBD(Cadenas.Texto(119419) & traducirTexto(Conex, Cadenas.Texto(34806)) & "&")
        BDLocal.GrabacionBD(Cadenas.Texto(119478) & traducirTexto(Conex, Cadenas.Texto(119537)) & "&")
        BDLocal.GrabacionBD(Cadenas.Texto(119568) & traducirTexto(Conex, Cadenas.Texto(59887)) & "&")
        BDLocal.GrabacionBD(Cadenas.Texto(119627) & traducirTexto(Conex, Cadenas.Texto(119686)) & "&")
        BDLocal.GrabacionBD(Cadenas.Texto(119715) & traducirTexto(Conex, Cadenas.Texto(37662)) & "&")
        BDLocal.GrabacionBD(Cadenas.Texto(119774) & traducirTexto(Conex, Cadenas.Texto(28937)) & "&")
        BDLocal.GrabacionBD(Cadenas.Texto(119833) & traducirTexto(Conex, Cadenas.Texto(34840)) & "&")
        BDLocal.GrabacionBD(Cadenas.Texto(119892) & traducirTexto(Conex, Cadenas.Texto(28880)) & "&")
        BDLocal.GrabacionBD(Cadenas.Texto(119951) & traducirTexto(Conex, Cadenas.Texto(28897)) & "&")
        BDLocal.GrabacionBD(Cadenas.Texto(120010) & traducirTexto(Conex, Cadenas.Texto(28918)) & "&")
        BDLocal.GrabacionBD(Cadenas.Texto(120069) & traducirTexto(Conex, Cadenas.Texto(34867)) & "&")
        BDLocal.GrabacionBD(Cadenas.Texto(120128) & traducirTexto(Conex, Cadenas.Texto(120187)) & "&")
        BDLocal.GrabacionBD(Cadenas.Texto(120202) & traducirTexto(Conex, Cadenas.Texto(34885)) & "&")
        BDLocal.GrabacionBD(Cadenas.Texto(120261) & traducirTexto(Conex, Cadenas.Texto(34906)) & "&")
        ' Same flag as above: with it on, the report that uses the extra number and the QR image
        ' is launched; otherwise the other report is launched.
        If vImprimirNumeroFamAcreditadaAlbaran Then
            LanzarInforme(Cadenas.Texto(122077))
        Else
            LanzarInforme(Cadenas.Texto(122176))
        End If
    End Sub


End Class
