' CrearFactura prepares the print data for one sale document, either a factura or a boleta, and
' then fills the report. It reads the header record, the linked staff and store record, and the
' detail lines through BD. It adds one row per detail line to a table loaded from
' DOCUMENTO_COMPROBANTE_FISCAL_II, then saves those rows through an OleDb adapter. When
' ImprimirResumen is set, it also writes the comprobante number and a QR image path to CONTROL_FE
' through BDLocal. The class fields (order data, caja, rutaImagen, fuente_14_anchoTotal) are
' copied into every row, so they must be set before the call.
Imports FacturacionElectronicaPV.Conexion
Imports System.Drawing.Printing
Partial Public Class ImprimirFactura_R
    ''' <summary>
    ''' Main connection used for every read in CrearFactura; BDLocal receives the status writes.
    ''' </summary>
    Dim BD As ConexionNet
    Dim BDLocal As ConexionNet 'conexión a la base de datos de datos local SQL
    Dim rutaImagen As String
    Dim pedidoOrganizacion As String
    Dim fechaPedido As String
    Dim pedidoBarra As String
    Dim pedidoDeliverySystem As String
    Dim pedidoMarca As String
    Dim pedidoSucursal As String
    Dim nombreOperador As String
    ''' <summary>
    ''' Changes how rows are built: when false, Total_neto_oferta adds the discount back and
    ''' ADICIONAL_II is empty; when true, ADICIONAL_II is "0".
    ''' </summary>
    Dim caja As Boolean
    ''' <summary>
    ''' Passed to FormatNumber as the number of digits after the decimal point when the undiscounted
    ''' total is rounded.
    ''' </summary>
    Dim fuente_14_anchoTotal As Integer
    ''' <summary>
    ''' Connection for the OleDb adapter that loads and inserts the print rows; it must be usable
    ''' before CrearFactura runs.
    ''' </summary>
    Dim oOleDBConn As System.Data.OleDb.OleDbConnection
    Dim LetraRetail As String
    ''' <summary>
    ''' When true, CrearFactura looks up the CAE data and may generate the QR image.
    ''' </summary>
    Dim ImprimirResumen As Boolean
    Public Sub CrearFactura(numero As Long, esBoleta As Boolean)
        ' The global comprobante is replaced by the RD-specific one only for non-boletas when
        ' LetraRetail matches "letra_factura_rd" case-insensitively, since ToLower is applied
        ' first.
        Dim comprobanteFiscalGlobal As String = ObtenerComprobanteFiscal(BD)
        If Not esBoleta Then
            If LetraRetail.ToLower = "letra_factura_rd" Then
                comprobanteFiscalGlobal = ObtenerComprobanteRD(BD, numero)
            End If
        End If

        Dim ConsultaBD_Local As String = ""
        Dim dtrMensaje As DataTableReader
        ' These two values pick the tables: the header comes from Concepto_ENCABEZADO or
        ' Boleta_ENCABEZADO, and the detail from DETALLE_Letra_Factura or DETALLE_Letra_Boleta.
        Dim conceptoOficial As String = "Concepto"
        Dim letraDocumento As String = "Letra_Factura"
        If esBoleta Then
            conceptoOficial = "Boleta"
            letraDocumento = "Letra_Boleta"
        End If

        BDLocal.GrabacionBD("UPDATE CONTROL_FE SET ESTADO = 'Generada', FECHA_CREACION = @FECHA WHERE ID = ")

        Dim tablacomprobante_fiscalII As New DataTable
        ' The command builder creates the INSERT from the SELECT's schema, with column-named
        ' parameters. Rows loaded by Fill count as unchanged, so the later Update sends only the
        ' rows added below.
        Dim conCFII As New OleDb.OleDbDataAdapter("SELECT * FROM DOCUMENTO_COMPROBANTE_FISCAL_II", oOleDBConn)
        Dim cmdCFII As New OleDb.OleDbCommandBuilder(conCFII)
        conCFII.InsertCommand = cmdCFII.GetInsertCommand(True)
        conCFII.Fill(tablacomprobante_fiscalII)

        Dim fechaBase As Date
        Dim importeTotal As Double
        Dim Negocio As String = ""
        ' The default " " stays when no row or only null FUENTE values come back; with several
        ' rows, the last non-null value wins.
        Dim fuente As String = " "
        ConsultaBD_Local = "SELECT NEGOCIO, FUENTE FROM CC_COMPROBANTE_FISCAL WHERE Id = "
        dtrMensaje = BD.ConsultaBD_DataTableReader(ConsultaBD_Local)
        While dtrMensaje.Read
            If Not IsDBNull(dtrMensaje.Item("FUENTE")) Then
                fuente = dtrMensaje.Item("FUENTE")
            End If
        End While

        Dim importePropina As Double
        Dim conceptoPropina As String = "Servicio"
        Dim porcentajePropina As String = ""
        Dim totalPropina As Double = 0
        Dim totalSinDescuento As Double
        Dim propina As Double = ObtenerPropina(BD, numero)
        ' The tip charge is the undiscounted total rounded to fuente_14_anchoTotal decimals, times
        ' the percentage. For example, 200 with importePropina 10 gives totalPropina 20. It stays
        ' 0 when there is no tip or no concept text.
        If propina > 0 Then
            porcentajePropina = "Propina"
            porcentajePropina = ObtenerConceptoPropina(importePropina, conceptoPropina)
            If Len(porcentajePropina) > 0 And importePropina > 0 Then
                If Not caja Then
                    totalSinDescuento = FormatNumber(ObtenerTotalSinDescuentos(BD, numero, letraDocumento), fuente_14_anchoTotal, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                Else
                    totalSinDescuento = FormatNumber(ObtenerTotalSinDescuentos(BD, numero, letraDocumento), fuente_14_anchoTotal, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                End If
                totalPropina = totalSinDescuento * (importePropina / 100)
            End If
        End If

        Dim nombreNegocio As String = ""
        Dim fechaCanje As String = ""
        Dim DocumentoIdentificacionCliente As String = ""
        Dim vendedor As String = ""
        Dim nombreTiendaOficial As String = ""
        Dim direccionTiendaOficial As String = ""
        Dim RUCTiendaOficial As String = ""
        Dim telefonoTiendaOficial As String = ""
        Dim nroCajera As String = ""
        Dim completeNoCaja As String = ""
        Dim numeroMaquina As String = ""

        ConsultaBD_Local = "SELECT * FROM " & conceptoOficial & "_ENCABEZADO WHERE ID = " & numero
        dtrMensaje = BD.ConsultaBD_DataTableReader(ConsultaBD_Local)
        If dtrMensaje.Read Then
            fechaBase = dtrMensaje.Item("FECHA")
            ' A null header total becomes 0, and this same total is written to every detail row.
            If IsDBNull(dtrMensaje.Item("TOTAL_NORMAL")) Then
                importeTotal = 0
            Else
                importeTotal = dtrMensaje.Item("TOTAL_NORMAL")
            End If
            'cambios añadido para imprimir en el comprobante el negocio
            If Not IsDBNull(dtrMensaje.Item("CLIENTE")) Then
                Negocio = dtrMensaje.Item("CLIENTE")
                ' The client text is reformatted for printing, e.g. "A/B+C" becomes "A, B C".
                Negocio = Replace(Negocio, "/", ", ")
                Negocio = Replace(Negocio, "+", " ")
            End If
            ' The staff lookup reuses dtrMensaje, so the header reader is gone afterwards and no
            ' more header columns can be read past this point.
            If dtrMensaje.Item("personal") > 0 Then
                ConsultaBD_Local = "SELECT * FROM FORMARECUPERAR_PERSONAL WHERE Id = " & dtrMensaje.Item("id_personal")
                dtrMensaje = BD.ConsultaBD_DataTableReader(ConsultaBD_Local)
                If dtrMensaje.Read Then
                    vendedor = dtrMensaje.Item("NOMBRE") & " " & dtrMensaje.Item("APELLIDO_PATERNO")
                    ' IIf evaluates both arguments but returns only the chosen one, so a DBNull
                    ' column yields "" instead of a failed string conversion.
                    nombreTiendaOficial = IIf(IsDBNull(dtrMensaje.Item("NOMBRE_COMERCIAL")), "", dtrMensaje.Item("NOMBRE_COMERCIAL"))
                    direccionTiendaOficial = IIf(IsDBNull(dtrMensaje.Item("RAZON_SOCIAL")), "", dtrMensaje.Item("RAZON_SOCIAL"))
                    RUCTiendaOficial = IIf(IsDBNull(dtrMensaje.Item("NUMERO_SERIE")), "", dtrMensaje.Item("NUMERO_SERIE"))
                    telefonoTiendaOficial = IIf(IsDBNull(dtrMensaje.Item("TELEFONO")), "", dtrMensaje.Item("TELEFONO"))
                    nroCajera = IIf(IsDBNull(dtrMensaje.Item("puesto_pagador")), "", dtrMensaje.Item("puesto_pagador"))
                    completeNoCaja = IIf(IsDBNull(dtrMensaje.Item("PUESTO")), "", dtrMensaje.Item("PUESTO"))
                    ' When PUESTO is empty, the cash-register code falls back to Puesto_Pagador.
                    If completeNoCaja.Length = 0 Then
                        completeNoCaja = IIf(IsDBNull(dtrMensaje.Item("Puesto_Pagador")), "", dtrMensaje.Item("Puesto_Pagador"))
                    End If
                    fechaCanje = IIf(IsDBNull(dtrMensaje.Item("FECHA_EMISION")), "", dtrMensaje.Item("FECHA_EMISION"))
                    DocumentoIdentificacionCliente = IIf(IsDBNull(dtrMensaje.Item("DOCUMENTO_IDENTIFICACION")), "", dtrMensaje.Item("DOCUMENTO_IDENTIFICACION"))
                    nombreNegocio = IIf(IsDBNull(dtrMensaje.Item("NEGOCIO")), "", dtrMensaje.Item("NEGOCIO"))
                End If
            End If
        End If

        ConsultaBD_Local = "SELECT * FROM DETALLE_" & letraDocumento & " WHERE ID = " & numero
        dtrMensaje = BD.ConsultaBD_DataTableReader(ConsultaBD_Local)
        ' Each detail line becomes one print row. Header, store and order values repeat on every
        ' row, so the report can group them.
        While dtrMensaje.Read
            Dim filaTablaCC As DataRow = tablacomprobante_fiscalII.NewRow
            filaTablaCC.Item("numero_comprobante") = pedidoOrganizacion
            ' The operator name is followed by three spaces and then the delivery-system value;
            ' without an operator, only the delivery-system value is used.
            filaTablaCC.Item("numero_de_serie") = IIf(nombreOperador <> "", nombreOperador & "   " & pedidoDeliverySystem, pedidoDeliverySystem)
            filaTablaCC.Item("Nombre_Campo_CC_5") = IIf(nombreOperador <> "", nombreOperador & "   ", "")
            filaTablaCC.Item("Fecha_Fiscal") = fechaPedido
            filaTablaCC.Item("marca") = pedidoMarca
            filaTablaCC.Item("CODIGO_BARRAS") = pedidoBarra
            filaTablaCC.Item("Vendedor") = vendedor
            filaTablaCC.Item("sucursal") = "Suc: " & pedidoSucursal
            filaTablaCC.Item("direccion_tienda") = direccionTiendaOficial
            filaTablaCC.Item("Taxcode") = "-"
            filaTablaCC.Item("nombre_tienda") = nombreTiendaOficial
            filaTablaCC.Item("NUMERO_PEDIDO") = nroCajera
            filaTablaCC.Item("RUC_tienda") = RUCTiendaOficial
            filaTablaCC.Item("telefono_tienda") = telefonoTiendaOficial
            filaTablaCC.Item("fecha_transaccion") = fechaCanje
            filaTablaCC.Item("nombre_negocio") = nombreNegocio
            filaTablaCC.Item("DNI") = DocumentoIdentificacionCliente
            filaTablaCC.Item("fecha") = fechaBase
            filaTablaCC.Item("numero_pedido_site") = numero
            filaTablaCC.Item("cantidad") = dtrMensaje.Item("CANTIDAD")
            filaTablaCC.Item("item") = dtrMensaje.Item("ITEM")
            filaTablaCC.Item("detalle") = dtrMensaje.Item("TOTAL_NORMAL")
            filaTablaCC.Item("precio_unitario") = dtrMensaje.Item("PRECIO")
            filaTablaCC.Item("total_normal") = importeTotal
            filaTablaCC.Item("Total_neto_oferta") = dtrMensaje.Item("SUBTOTAL")
            If Not caja Then
                ' When caja is false, the net figure shows the discount added back; e.g. SUBTOTAL
                ' 90 with DESCUENTO 10 shows 100.
                filaTablaCC.Item("Total_neto_oferta") = dtrMensaje.Item("SUBTOTAL") + dtrMensaje.Item("DESCUENTO")
            End If
            filaTablaCC.Item("descuento") = dtrMensaje.Item("DESCUENTO")
            If caja Then
                filaTablaCC.Item("ADICIONAL_II") = "0"
            Else
                filaTablaCC.Item("ADICIONAL_II") = ""
            End If
            filaTablaCC.Item("letra") = dtrMensaje.Item("letra")
            filaTablaCC.Item("ruta_imagen") = rutaImagen
            filaTablaCC.Item("comprobante_fiscal_II") = comprobanteFiscalGlobal
            filaTablaCC.Item("modificadores") = dtrMensaje.Item("MODIFICADORES")
            filaTablaCC.Item("codigo_maquina") = completeNoCaja
            filaTablaCC.Item("numero_maquina") = numeroMaquina
            filaTablaCC.Item("negocio") = Negocio
            filaTablaCC.Item("fuente") = fuente
            filaTablaCC.Item("SKU") = dtrMensaje.Item("SKU")
            filaTablaCC.Item("nota") = dtrMensaje.Item("NOTA")
            filaTablaCC.Item("importe_cargo") = totalPropina
            filaTablaCC.Item("concepto_cargo") = porcentajePropina
            tablacomprobante_fiscalII.Rows.Add(filaTablaCC)
        End While
        ' Inserts the new rows into DOCUMENTO_COMPROBANTE_FISCAL_II before the report is filled,
        ' so the report can read them.
        conCFII.Update(tablacomprobante_fiscalII)

        Dim numero_comprobante_argentina As String = ""
        Dim numero_cae_argentina As String = ""
        If ImprimirResumen Then
            ' The CAE data is keyed by order number; missing columns become empty strings, which
            ' skips the steps below.
            Dim dtrCAE As DataTableReader = BD.ConsultaBD_DataTableReader("SELECT numero_comprobante,numero_cae FROM QR_argentina WHERE numero_de_pedido=" & numero)
            If dtrCAE.Read Then
                numero_comprobante_argentina = IIf(IsDBNull(dtrCAE.Item("numero_comprobante")), "", dtrCAE.Item("numero_comprobante"))
                numero_cae_argentina = IIf(IsDBNull(dtrCAE.Item("numero_cae")), "", dtrCAE.Item("numero_cae"))
            End If
            dtrCAE.Close()
            If numero_comprobante_argentina.Length > 0 Then
                ' Single quotes in the number are doubled so they stay valid inside the SQL string
                ' literal.
                BDLocal.Update_BD_Local("LOCAL_LOCAL", "UPDATE CONTROL_FE SET RESPUESTA = 'NUMERO S-E-5DIGITOS: " & Replace(numero_comprobante_argentina, "'", "''") & "' WHERE FACTURA = ", "", False, "", False, "", "", "", -1)
            End If
            Dim ancho_qr_argentina As Single = 30
            Dim contenido_qr As String = numero_cae_argentina
            If contenido_qr.Length > 0 Then
                ' White background and black modules, passed as ARGB integers and turned back into
                ' colors for the encoder.
                Dim backgroundColor As Integer = Color.FromArgb(255, &HFF, &HFF, &HFF).ToArgb()
                Dim foregroundColor As Integer = Color.FromArgb(255, 0, 0, 0).ToArgb()
                Dim newBarcodeEncoder As ThoughtWorks.QRCode.Codec.QRCodeEncoder = New ThoughtWorks.QRCode.Codec.QRCodeEncoder
                newBarcodeEncoder.QRCodeEncodeMode = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.BYTE
                ' Each QR module is drawn as 3 pixels, in byte mode, so the UTF-8 bytes of the CAE
                ' text are encoded as they are.
                newBarcodeEncoder.QRCodeScale = Integer.Parse(3)
                newBarcodeEncoder.QRCodeVersion = 0
                newBarcodeEncoder.QRCodeBackgroundColor = Color.FromArgb(backgroundColor)
                newBarcodeEncoder.QRCodeForegroundColor = Color.FromArgb(foregroundColor)
                ' Failures are shown in a message. No image is saved, RESPUESTA is not set to the QR path,
                ' and the report is still filled.
                Try
                    ' Using disposes the image after saving. The PNG has a fixed name under the
                    ' application folder, so each call overwrites the previous one.
                    Using encodingImage As Image = newBarcodeEncoder.Encode(contenido_qr, System.Text.Encoding.UTF8)
                        ancho_qr_argentina = encodingImage.Height
                        encodingImage.Save(Application.StartupPath & "\facturaArgentina.png", System.Drawing.Imaging.ImageFormat.Png)
                    End Using
                    ' Runs only if encoding and saving succeeded, and replaces the RESPUESTA value
                    ' set above with the QR file path.
                    BDLocal.Update_BD_Local("LOCAL_LOCAL", "UPDATE CONTROL_FE SET RESPUESTA = 'QR:" & Replace(Application.StartupPath, "'", "''") & "\facturaArgentina.png' WHERE FACTURA = ", "", False, "", False, "", "", "", -1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If
        ' Called last, after the rows are inserted and the QR file is written, so the report sees
        ' both.
        Call llenarReportSubReport("cuerpo_facturas")
    End Sub
End Class
