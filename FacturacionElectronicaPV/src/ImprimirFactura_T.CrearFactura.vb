' Turns one order number into invoice rows and then clears the order's working data. It reads the
' order, its billing record, an optional authorization log row and its lines, then inserts one row
' into encabezadofactura for each line through an OleDbDataAdapter. After that it writes
' cancellation receipt, per-price totals, access key and QR image path to Facturas_Complemento.
' Finally it copies and deletes rows in many local tables and hands off to ProcesarFactura.
' Terminal, company and emission values come from variables that this method reads but does not
' declare.
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports ThoughtWorks.QRCode.Codec

Partial Public Class ImprimirFactura_T

    ''' <summary>
    ''' Builds and saves the invoice for order numero; the steps must run in this order because
    ''' renglon_factura and pedido are read here before the deletes near the end remove rows from
    ''' them.
    ''' </summary>
    Public Sub CrearFactura(numero As Long)

        ' Computed once and written into comprobante_fiscal on every inserted line row.
        Dim AESLlave As String = Principal.ObtenerComprobanteFiscal(baseDatos)
        Dim sConsulta As String = ""
        ' The WHERE 1=0 matches no rows, so SELECT INTO only creates an empty encabezadofacturaPos
        ' with the same columns as encabezadofactura.
        AccesoBD.GrabacionBD("select * into encabezadofacturaPos from encabezadofactura where 1=0")

        Dim tablaFactura As DataTable
        Dim drFactura As DataTableReader
        tablaFactura = New DataTable
        ' The adapter runs on conexionPos, not on baseDatos, so the inserts at Update go through
        ' that connection.
        Dim adaptador As New OleDbDataAdapter("select * from encabezadofactura", conexionPos)
        Dim constructorComandos As OleDbCommandBuilder = New OleDbCommandBuilder(adaptador)
        ' The builder derives the INSERT from the SELECT's columns; passing True makes it name
        ' parameters after the columns.
        adaptador.InsertCommand = constructorComandos.GetInsertCommand(True)
        ' Fill loads the existing rows only to give the table its schema; they stay Unchanged, so
        ' Update does not send them again.
        adaptador.Fill(tablaFactura)

        Dim fechaFactura As Date
        Dim comentariosFactura As Double
        Dim comentariosFacturaEmpieza As String = ""
        Dim NumeroPedido As String = ""
        Dim comentariosAutorizacion As String = ""


        ' pedido is read without a filter, and each non-null NumeroPedido overwrites the last one,
        ' so the last non-null row read wins; with no rows it stays empty.
        sConsulta = "SELECT * FROM pedido"
        drFactura = baseDatos.ConsultaBD_DataTableReader(sConsulta)
        While drFactura.Read
            If Not IsDBNull(drFactura("NumeroPedido")) Then
                NumeroPedido = drFactura("NumeroPedido")
            End If
        End While

        Dim cliente As String = ""
        Dim formapago As String = ""
        Dim nombremoneda As String = ""

        Dim nroSerieFacturaElectronica As String = ""
        Dim CodigoHash As String = ""
        Dim nroComprobanteFiscal As String = ""
        Dim PuntoEmision As String = ""
        Dim EstablecimientoFacturaElectronica As String = ""
        Dim detalleCliente1 As String = ""
        Dim detalleCliente2 As String = ""
        Dim detalleCliente3 As String = ""

        sConsulta = "SELECT * FROM facturacion WHERE Pedido=" & numero
        drFactura = baseDatos.ConsultaBD_DataTableReader(sConsulta)
        ' Only the first billing row for the order is used; if none exists, fechaFactura stays at
        ' the default Date and comentariosFactura at 0.
        If drFactura.Read Then
            fechaFactura = drFactura("Fecha")
            If IsDBNull(drFactura("comentarios_adicionales")) Then
                comentariosFactura = 0
            Else
                comentariosFactura = drFactura("comentarios_adicionales")
            End If

            If Not IsDBNull(drFactura("ComentariosFacturas")) Then
                comentariosFacturaEmpieza = drFactura("ComentariosFacturas")
                ' Strips asterisks and the label, for example "*Razon Social: ACME*" becomes
                ' "ACME".
                comentariosFacturaEmpieza = Replace(comentariosFacturaEmpieza, "*", "")
                comentariosFacturaEmpieza = Replace(comentariosFacturaEmpieza, "Razon Social: ", "")
            End If

            ' A positive authorization id pulls the matching log row; drFactura is reused for it
            ' because the needed billing fields have already been copied out.
            If drFactura("codautorizobonoregalo") > 0 Then
                sConsulta = "SELECT * FROM tranweb_log_tiempoaire_altan_fac5newpos WHERE id=" & drFactura("codautorizobonoregalo")
                drFactura = baseDatos.ConsultaBD_DataTableReader(sConsulta)
                If drFactura.Read Then

                    ' The two columns are joined with no separator, so "ABC" and 12.5 give
                    ' "ABC12.5".
                    comentariosAutorizacion = drFactura("proveedor") & "" & drFactura("costo")

                    ' Every log column below maps to a local string, and a DBNull becomes "" so
                    ' the later Length checks and row assignments never see DBNull.
                    cliente = IIf(IsDBNull(drFactura("comentario")), "", drFactura("comentario"))
                    formapago = IIf(IsDBNull(drFactura("cuotas")), "", drFactura("cuotas"))
                    nombremoneda = IIf(IsDBNull(drFactura("forma_pago")), "", drFactura("forma_pago"))
                    nroSerieFacturaElectronica = IIf(IsDBNull(drFactura("url_pdf")), "", drFactura("url_pdf"))
                    CodigoHash = IIf(IsDBNull(drFactura("idPaymentSolicitud")), "", drFactura("idPaymentSolicitud"))
                    nroComprobanteFiscal = IIf(IsDBNull(drFactura("referencia")), "", drFactura("referencia"))
                    PuntoEmision = IIf(IsDBNull(drFactura("Observacion")), "", drFactura("Observacion"))
                    EstablecimientoFacturaElectronica = IIf(IsDBNull(drFactura("referencia_pos")), "", drFactura("referencia_pos"))
                    detalleCliente1 = IIf(IsDBNull(drFactura("detalle_cliente1")), "", drFactura("detalle_cliente1"))
                    detalleCliente2 = IIf(IsDBNull(drFactura("detalle_cliente2")), "", drFactura("detalle_cliente2"))
                    detalleCliente3 = IIf(IsDBNull(drFactura("detalle_cliente3")), "", drFactura("detalle_cliente3"))


                    ' If referencia is empty, referencia_pos is used as the fiscal number instead.
                    If nroComprobanteFiscal.Length = 0 Then
                        nroComprobanteFiscal = EstablecimientoFacturaElectronica

                    End If
                    ' Each non-empty detail is added on its own line, so "Juan" with
                    ' detalle_cliente1 "RFC X" gives "Juan" CRLF "RFC X".
                    If detalleCliente1.Length > 0 Then
                        cliente += vbCrLf & detalleCliente1
                    End If
                    If detalleCliente2.Length > 0 Then
                        cliente += vbCrLf & detalleCliente2
                    End If
                    If detalleCliente3.Length > 0 Then
                        cliente += vbCrLf & detalleCliente3
                    End If

                End If
            End If
        End If

        ' Keyed by unit price; the value is the sum of codigomoneda over lines with that price,
        ' e.g. two lines at 10 with 2 and 3 give {10: 5}.
        Dim facturaDetalle As New Dictionary(Of Double, Double)
        sConsulta = "SELECT * FROM renglon_factura WHERE Pedido=" & numero
        drFactura = baseDatos.ConsultaBD_DataTableReader(sConsulta)
        ' Each order line yields one header row that repeats the invoice-level values alongside
        ' that line's own columns.
        While drFactura.Read
            Dim newRow As DataRow = tablaFactura.NewRow
            newRow("ClaveAcceso") = idTransaccion
            ' With terminalId "T1" and numeroPuntoEmision "002" this gives "T1.002"; with an empty
            ' terminalId it gives "002".
            newRow("terminal_id") = IIf(terminalId <> "", terminalId & "." & numeroPuntoEmision, numeroPuntoEmision)
            ' Gives "T1." when a terminal id is set and "001" otherwise.
            newRow("codigoestablecimiento") = IIf(terminalId <> "", terminalId & ".", "001")
            newRow("forma_pago") = razonSocial
            newRow("nombre_comercial") = nombreComercial
            newRow("direccion_matriz") = direccionMatriz
            newRow("comentariosAutorizacion") = comentariosAutorizacion
            newRow("establecimiento") = "EST-" & numeroEstablecimiento
            newRow("comentarios") = formapago
            newRow("tipo_documento") = "01"
            newRow("comentario") = cliente
            newRow("Pistola") = CodigoHash
            newRow("nombre_moneda") = nombremoneda
            newRow("serie_factura_electronica") = nroSerieFacturaElectronica
            newRow("Fecha") = fechaFactura
            newRow("PedidoPos") = numero
            newRow("LocalCodigo") = drFactura("LocalCodigo")
            newRow("NumCaja") = drFactura("NumCaja")
            newRow("comentarios_renglon") = drFactura("comentarios_adicionales")
            newRow("Detalle") = drFactura("Detalle")
            newRow("comentarios_adicionales") = comentariosFactura
            newRow("Cantidad") = drFactura("Cantidad")
            ' When idTransaccionInsert is False, codigomoneda is added to the quantity, so
            ' Cantidad 2 with codigomoneda 1 is stored as 3.
            If Not idTransaccionInsert Then newRow("Cantidad") = drFactura("Cantidad") + drFactura("codigomoneda")
            newRow("Itenscantidad") = drFactura("codigomoneda")
            If idTransaccionInsert Then
                newRow("Impuestobase2") = ""
            Else
                newRow("Impuestobase2") = ""
            End If
            newRow("PreUnitarioSinDescuento") = drFactura("PreUnitarioSinDescuento")
            newRow("ambiente") = ambiente
            newRow("comprobante_fiscal") = AESLlave
            ' The tax code depends on both the article and the client category of the line.
            newRow("codigo_impuesto") = ObtenerCodigoImpuesto(CLng(drFactura("CodArticulo")), CStr(drFactura("CategoriaCliente")))
            newRow("numero_comprobante") = nroComprobanteFiscal
            newRow("punto_emision") = PuntoEmision
            newRow("ComentariosFacturas") = comentariosFacturaEmpieza
            newRow("Pedido") = NumeroPedido
            newRow("tipo_emision") = tipoEmision
            ' Adds a first entry for a new price or accumulates onto the existing one.
            If Not facturaDetalle.Keys.Contains(drFactura("PreUnitarioSinDescuento")) Then
                facturaDetalle.Add(drFactura("PreUnitarioSinDescuento"), drFactura("codigomoneda"))
            Else
                facturaDetalle(drFactura("PreUnitarioSinDescuento")) += drFactura("codigomoneda")
            End If

            tablaFactura.Rows.Add(newRow)

        End While

        ' Update sends only the rows added in the loop; with no order lines nothing is inserted.
        adaptador.Update(tablaFactura)

        Dim ReciboAnulacion = ""
        ReciboAnulacion = obtenerReciboAnulacion(numero, "anulacion")

        ' Single quotes are doubled so the receipt text stays one SQL string literal.
        If ReciboAnulacion.Length > 0 Then AccesoBD.Update_BD_Local("Facturas_Complemento", "ReciboAnulacion='" & Replace(ReciboAnulacion, "'", "''") & "'", "", False, "", False, "", "", "", -1L)

        ' One element per distinct price, e.g. {10: 5} gives <DatosAdicional NMb='PVNeto' VLr='10'
        ' TPo='5' />; its quotes are then doubled for the SQL literal.
        If facturaDetalle.Count > 0 Then
            Dim cadena = ""
            For Each reglon In facturaDetalle
                cadena += "<DatosAdicional NMb='PVNeto' VLr='" & reglon.Key & "' TPo='" & reglon.Value & "' />"
            Next
            AccesoBD.Update_BD_Local("Facturas_Complemento", "DatosAdicionalesItemDetalle='" & Replace(cadena, "'", "''") & "'", "", False, "", False, "", "", "", -1L)
        End If

        Dim claveautorizacionvara As String = ""
        Dim numeroAutorizacion As String = ""
        If apruebaFacturacionElectronica Then
            ' Access key and authorization number come from the pedido row for this order; a
            ' missing row or DBNull leaves both empty.
            Dim drfac As DataTableReader = baseDatos.ConsultaBD_DataTableReader("SELECT ClaveAcceso,numeroAutorizacion FROM pedido WHERE Pedido=" & numero)
            If drfac.Read Then
                claveautorizacionvara = IIf(IsDBNull(drfac("ClaveAcceso")), "", drfac("ClaveAcceso"))
                numeroAutorizacion = IIf(IsDBNull(drfac("numeroAutorizacion")), "", drfac("numeroAutorizacion"))
            End If
            drfac.Close()
            If claveautorizacionvara.Length > 0 Then AccesoBD.Update_BD_Local("Facturas_Complemento", "predeterminado='" & Replace(claveautorizacionvara, "'", "''") & "'", "", False, "", False, "", "", "", -1L)

            ' Starts at 30 and is replaced by the encoded image height when a QR image is
            ' produced.
            Dim lineaQRE As Single = 30
            Dim imgQREPath As String = numeroAutorizacion
            ' The QR is built only when an authorization number exists; it encodes that number.
            If imgQREPath.Length > 0 Then
                Dim _Back, _Fore As Integer
                ' Opaque white background and opaque black modules, passed as ARGB integers.
                _Back = Color.FromArgb(255, 255, 255, 255).ToArgb
                _Fore = Color.FromArgb(255, 0, 0, 0).ToArgb

                Dim _enc As QRCodeEncoder = New QRCodeEncoder
                _enc.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
                ' Each QR module is drawn 3 pixels wide.
                _enc.QRCodeScale = Integer.Parse(3)
                _enc.QRCodeVersion = 0
                _enc.QRCodeBackgroundColor = Color.FromArgb(_Back)
                _enc.QRCodeForegroundColor = Color.FromArgb(_Fore)

                Try
                    ' The text is encoded as UTF-8 bytes, matching the BYTE encode mode set above.
                    Using bm As Image = _enc.Encode(imgQREPath, System.Text.Encoding.UTF8)
                    lineaQRE = bm.Height
                    ' The same fixed file name under the startup folder is overwritten on every
                    ' invoice, and its full path is stored in ProcessNumber.
                    bm.Save(Application.StartupPath & "\imagenQRE.png", ImageFormat.Png)
                    AccesoBD.Update_BD_Local("Facturas_Complemento", "ProcessNumber='" & Replace(Application.StartupPath, "'", "''") & "\imagenQRE.png'", "", False, "", False, "", "", "", -1L)
                    End Using
                Catch ex As Exception
                    ' A failure while encoding or saving only shows its message; the method goes
                    ' on to the cleanup below.
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If

        ' The check lines are copied into their Pos tables before the deletes; the WHERE
        ' conditions come from Principal.traducirTexto at run time.
        AccesoBD.GrabacionBD("INSERT INTO CheckLineaPos SELECT * FROM CheckLinea WHERE " & Principal.traducirTexto(baseDatos, "6Ej2lhmbtKrWj7+E1d3y/A==") & "")
        AccesoBD.GrabacionBD("INSERT INTO CheckLineaVATPos SELECT * FROM CheckLineaVAT WHERE " & Principal.traducirTexto(baseDatos, "yUKexHSsr09UQj00IwJIhA==") & "")
        ' Each delete takes its condition from Principal.traducirTexto, so which rows go is
        ' decided there, not here.
        AccesoBD.GrabacionBD("DELETE FROM detallefacturapos WHERE " & Principal.traducirTexto(baseDatos, "CLAVE_TRADUCCION_03") & "")
        AccesoBD.GrabacionBD("DELETE FROM encabezadofacturapos WHERE " & Principal.traducirTexto(baseDatos, "CLAVE_TRADUCCION_04") & "")
        AccesoBD.GrabacionBD("DELETE FROM encabezadopedidopos WHERE " & Principal.traducirTexto(baseDatos, "CLAVE_TRADUCCION_05") & "")
        AccesoBD.GrabacionBD("DELETE FROM renglon_factura WHERE " & Principal.traducirTexto(baseDatos, "CLAVE_TRADUCCION_06") & "")
        AccesoBD.GrabacionBD("DELETE FROM pedido WHERE " & Principal.traducirTexto(baseDatos, "CLAVE_TRADUCCION_07") & "")
        AccesoBD.GrabacionBD("DELETE FROM responsables_IVA WHERE " & Principal.traducirTexto(baseDatos, "CLAVE_TRADUCCION_08") & "")
        AccesoBD.GrabacionBD("DELETE FROM registros WHERE " & Principal.traducirTexto(baseDatos, "CLAVE_TRADUCCION_09") & "")
        AccesoBD.GrabacionBD("DELETE FROM facturados WHERE " & Principal.traducirTexto(baseDatos, "CLAVE_TRADUCCION_10") & "")
        AccesoBD.GrabacionBD("DELETE FROM ingenico_log WHERE " & Principal.traducirTexto(baseDatos, "CLAVE_TRADUCCION_11") & "")
        AccesoBD.GrabacionBD("DELETE FROM ingenico_log_pago WHERE " & Principal.traducirTexto(baseDatos, "CLAVE_TRADUCCION_12") & "")
        AccesoBD.GrabacionBD("DELETE FROM observacion WHERE " & Principal.traducirTexto(baseDatos, "CLAVE_TRADUCCION_13") & "")
        AccesoBD.GrabacionBD("DELETE FROM tickets WHERE " & Principal.traducirTexto(baseDatos, "CLAVE_TRADUCCION_14") & "")
        AccesoBD.GrabacionBD("DELETE FROM archivos_traspasados WHERE " & Principal.traducirTexto(baseDatos, "CLAVE_TRADUCCION_15") & "")
        AccesoBD.GrabacionBD("DELETE FROM Tranweb_Cupones_Devoluciones WHERE " & Principal.traducirTexto(baseDatos, "CLAVE_TRADUCCION_16") & "")
        AccesoBD.GrabacionBD("DELETE FROM tranweb_log_tiempoaire WHERE " & Principal.traducirTexto(baseDatos, "CLAVE_TRADUCCION_17") & "")
        AccesoBD.GrabacionBD("DELETE FROM tranweb_log_tiempoaire_altan WHERE " & Principal.traducirTexto(baseDatos, "CLAVE_TRADUCCION_18") & "")
        AccesoBD.GrabacionBD("DELETE FROM tranweb_log_tiempoaire_altan_fac WHERE " & Principal.traducirTexto(baseDatos, "CLAVE_TRADUCCION_19") & "")
        AccesoBD.GrabacionBD("DELETE FROM tranweb_log_tiempoaire_altan_fac5 WHERE " & Principal.traducirTexto(baseDatos, "CLAVE_TRADUCCION_20") & "")

        ' Runs last, after all inserts, updates and deletes, with the same name in both branches.
        If apruebaFacturacionElectronica Then ProcesarFactura("ImprimirFactura_T") Else ProcesarFactura("ImprimirFactura_T")

    End Sub

End Class
