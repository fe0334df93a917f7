Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.Text
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Printing
Imports ComprobacionQR
Imports System.Data.SqlClient
Imports System.Net.Http
Imports Newtonsoft.Json

Partial Public Class ImprimirFactura_R

    ''' <summary>
    ''' Main connection, used to read the company, the sale header, the tip data, the detail lines
    ''' and the QR values.
    ''' </summary>
    Private ConexionBD As ConexionNet

    ''' <summary>
    ''' Second connection, used for the log entries from GrabacionBD and the writes through
    ''' Update_BD_Local.
    ''' </summary>
    Private BD_Extra As ConexionNet

    ''' <summary>
    ''' Every value from serieComprobante through nombre_comercial is copied unchanged into each
    ''' staging row that CrearFacturaA5 writes.
    ''' </summary>
    Private serieComprobante As String
    Private respuesta_dian As String
    Private telefono As String
    Private logo_grande As String
    Private razon_social As String
    Private email As String
    Private texto_empresa As String
    Private nombre_comercial As String

    ''' <summary>
    ''' When False, each row's cantidades also includes cantidadfraccion.
    ''' </summary>
    Private usodes As Boolean

    ''' <summary>
    ''' Number of decimals that FormatNumber rounds the pre-discount total to before the tip is
    ''' computed.
    ''' </summary>
    Private cantidad_decimales As Integer
    ''' <summary>
    ''' Connection used by the adapter that fills puntero1 and then inserts rows into it.
    ''' </summary>
    Private con As OleDbConnection

    ''' <summary>
    ''' Compared to "prosegursv" regardless of case, so it must be set before a non-boleta is
    ''' printed, because ToLower is called on it.
    ''' </summary>
    Private admin_cuf As String

    ''' <summary>
    ''' When True, the QR section reads the stored response and cufe and writes the QR image.
    ''' </summary>
    Private aplicadoHacienda As Boolean

    ''' <summary>
    ''' Writes one row into puntero1 for each detail line of sale or boleta numero, adds the QR
    ''' image when aplicadoHacienda is set, and then calls ActualizarImpFactura.
    ''' </summary>
    Public Sub CrearFacturaA5(ByVal numero As Long, esBoleta As Boolean)

        Dim sComprobante As String = ObtenerComprobanteFiscal(ConexionBD)

        ' For a non-boleta whose admin_cuf is "prosegursv", ObtenerComprobanteRD gives the voucher
        ' for this number instead of the general one.
        If esBoleta = False Then
            If Me.admin_cuf.ToLower() = "prosegursv" Then

                'Extraemos el comprobante
                sComprobante = ObtenerComprobanteRD(ConexionBD, numero)

            End If
        End If

        Dim sql As String = ""
        Dim dtr As DataTableReader
        Dim tabla_venta As String = "pvVentas"
        Dim tabla_detalle As String = "pvDetalleVenta"
        ' esBoleta switches both tables together, so True reads pvBoletas and pvDetalleBoleta.
        If esBoleta Then
            tabla_venta = "pvBoletas"
            tabla_detalle = "pvDetalleBoleta"
        End If

        'Ejecutamos la grabacion de la BD
        BD_Extra.GrabacionBD("que se graba en disco el ticket de factura para imprimir ")

        Dim datos As DataTable
        Dim da As OleDbDataAdapter
        Dim cb As OleDbCommandBuilder

        datos = New DataTable
        da = New OleDbDataAdapter("SELECT * FROM puntero1 where llave='llave' ", con)
        cb = New OleDbCommandBuilder(da)
        ' Update runs only inserts here, because every row in datos is added through NewRow and
        ' Rows.Add.
        da.InsertCommand = cb.GetInsertCommand(True)
        da.Fill(datos)
        Dim fecha As Date
        Dim valor_descuento As Double
        Dim cortesia As String = ""
        Dim descripcion_tipoident As String = ""

        sql = "SELECT * FROM pvEmpresas WHERE empresa_id = "
        dtr = ConexionBD.ConsultaBD_DataTableReader(sql)

        Dim otro_dato_cliente As String
        Dim email_cliente As String
        Dim telefono_cliente As String
        Dim destinatario As String
        Dim dircliente As String
        Dim cuentadestinatario_id As String
        Dim poblaciondestinatario As String
        Dim rifdestinatario As String
        Dim provincia As String
        Dim codigo_postal As String
        Dim campo_libre As String

        ' If several company rows come back, the last non-null descripcion_tipoident wins; with
        ' none, it stays empty.
        Do While dtr.Read = True
            Dim fila_empresa As DataRow
            fila_empresa = datos.NewRow
            If IsDBNull(dtr.Item("descripcion_tipoident")) = False Then
                descripcion_tipoident = dtr.Item("descripcion_tipoident")
            End If
        Loop

        ' All client fields start empty, so the rows carry empty strings when no courtesy account
        ' is loaded.
        otro_dato_cliente = ""
        email_cliente = ""
        telefono_cliente = ""
        destinatario = ""
        dircliente = ""
        cuentadestinatario_id = ""
        poblaciondestinatario = ""
        rifdestinatario = ""
        provincia = ""
        codigo_postal = ""
        campo_libre = ""

        sql = "SELECT * FROM " & tabla_venta & " WHERE venta_id=" & numero

        dtr = ConexionBD.ConsultaBD_DataTableReader(sql)

        ' If the sale row is missing, fecha keeps its default Date and valor_descuento stays 0.
        If dtr.Read = True Then
            fecha = dtr.Item("fecha")
            If IsDBNull(dtr.Item("descuento")) Then
                valor_descuento = 0
            Else
                valor_descuento = dtr.Item("descuento")
            End If

            If IsDBNull(dtr.Item("cuentacliente_id")) = False Then
                ' The account id has "icor" removed and then "abo" turned into "zcor", e.g.
                ' "abo12icor" becomes "abo12" and then "zcor12".
                cortesia = dtr.Item("cuentacliente_id")
                cortesia = Replace(cortesia, "icor", "")
                cortesia = Replace(cortesia, "abo", "zcor")
            End If

            ' Client data is loaded only when the courtesy discount is above zero, and dtr is
            ' replaced here, so the sale header is not read after this point.
            If dtr.Item("total_descuento_cortesia") > 0 Then

                sql = "SELECT * FROM pvCuentasCorteClientes WHERE cuentacliente_id ='" & dtr.Item("cartera_clientes_id") & "'"
                dtr = ConexionBD.ConsultaBD_DataTableReader(sql)

                If dtr.Read Then

                    destinatario = dtr.Item("nombre") & "" & dtr.Item("")
                    dircliente = IIf(IsDBNull(dtr.Item("direccion")), "", dtr.Item("direccion"))
                    cuentadestinatario_id = IIf(IsDBNull(dtr.Item("cuentacliente_id")), "", dtr.Item("cuentacliente_id"))
                    poblaciondestinatario = IIf(IsDBNull(dtr.Item("poblacion")), "", dtr.Item("poblacion"))
                    rifdestinatario = IIf(IsDBNull(dtr.Item("ruc")), "", dtr.Item("ruc"))
                    provincia = IIf(IsDBNull(dtr.Item("Provincia")), "", dtr.Item("Provincia"))
                    codigo_postal = IIf(IsDBNull(dtr.Item("codigo_postal")), "", dtr.Item("codigo_postal"))
                    ' An empty postal code falls back to the poblacion value.
                    If codigo_postal.Length = 0 Then
                        codigo_postal = IIf(IsDBNull(dtr.Item("poblacion")), "", dtr.Item("poblacion"))
                    End If
                    email_cliente = IIf(IsDBNull(dtr.Item("email")), "", dtr.Item("email"))
                    telefono_cliente = IIf(IsDBNull(dtr.Item("telefono1")), "", dtr.Item("telefono1"))
                    otro_dato_cliente = IIf(IsDBNull(dtr.Item("")), "", dtr.Item(""))
                End If

            End If

        End If

        Dim descuento_venta As Double
        Dim conceptodto As String
        Dim nombre_propina As String
        Dim valor_propina As Double
        Dim costo1 As Double
        Dim propina As Double

        conceptodto = ""

        nombre_propina = ""

        valor_propina = 0

        ' The percentage applied is descuento_venta, not propina; valor_propina is computed only
        ' when a tip concept name comes back and that percentage is above zero.
        propina = ObtenerPropina(ConexionBD, numero)

        If propina > 0 Then
            nombre_propina = "propina:"
            nombre_propina = ObtenerConceptoPropina(descuento_venta, conceptodto)
            If Len(nombre_propina) > 0 And descuento_venta > 0 Then
                If Me.usodes = False Then
                    ' Both branches make the same call: the total before discounts, rounded to
                    ' cantidad_decimales.
                    costo1 = FormatNumber(ObtenerTotalSinDescuentos(ConexionBD, numero, tabla_detalle), cantidad_decimales, , , )
                Else
                    costo1 = FormatNumber(ObtenerTotalSinDescuentos(ConexionBD, numero, tabla_detalle), cantidad_decimales, , , )
                End If

                ' The tip is a percentage of that total, e.g. costo1 10000 with descuento_venta 10
                ' gives 1000.
                valor_propina = costo1 * (descuento_venta / 100)
            End If
        End If

        sql = "SELECT * FROM " & tabla_detalle & " WHERE venta_id=" & numero

        dtr = Me.ConexionBD.ConsultaBD_DataTableReader(sql)

        ' One staging row is written per detail line, and the company, client, sale and tip fields
        ' are repeated on every row.
        Do While dtr.Read = True

            Dim fila As DataRow
            fila = datos.NewRow
            fila("respuestaDian") = Me.respuesta_dian

            ' With a trade name, empresa holds it and the legal name on two lines (CR LF);
            ' otherwise it holds only the legal name.
            fila("empresa") = IIf(Me.nombre_comercial <> "", Me.nombre_comercial & Chr(13) & Chr(10) & Me.razon_social, Me.razon_social)

            fila("nombre_comercial") = IIf(Me.nombre_comercial <> "", Me.nombre_comercial & Chr(13) & Chr(10), "")

            fila("tele_fax") = Me.telefono

            fila("email_empresa") = Me.email

            fila("logo_grande") = Me.logo_grande

            fila("principioactivo") = destinatario
            fila("") = "" & Me.texto_empresa
            fila("laboratorio_id") = cuentadestinatario_id
            fila("") = ""

            fila("direccion") = dircliente
            fila("provincia") = provincia
            fila("poblacionlaboratorio") = poblaciondestinatario
            fila("ruc") = rifdestinatario
            fila("email") = email_cliente
            fila("") = otro_dato_cliente
            fila("telefono1") = telefono_cliente
            fila("fecha") = fecha
            fila("venta_id") = numero

            fila("laboratorioreceta") = dtr.Item("pv_producto_id")
            fila("imei") = dtr.Item("imei")
            fila("viaadmon") = dtr.Item("descuento")
            fila("numerocolegiado") = dtr.Item("")
            fila("casa") = valor_descuento

            fila("cantidades") = dtr.Item("cantidades")
            ' For non-usodes data, the quantity adds the fraction, e.g. cantidades 2 and
            ' cantidadfraccion 1 store 3.
            If Me.usodes = False Then
                fila("cantidades") = dtr.Item("cantidades") + dtr.Item("cantidadfraccion")
            End If
            fila("cantidadesfraccion") = dtr.Item("cantidadfraccion")

            If Me.usodes Then
                fila("") = ""
            Else
                fila("") = ""
            End If

            fila("caja") = dtr.Item("")
            fila("serieComprobante") = Me.serieComprobante
            fila("tipocomprobanteFiscal") = sComprobante

            fila("cod_caja") = dtr.Item("")

            fila("codigo_postal") = codigo_postal
            fila("") = campo_libre
            fila("") = cortesia

            fila("tipo_documento_identidad_descripcion") = descripcion_tipoident

            fila("tipovale_id") = dtr.Item("tipovale_id")
            fila("venta_detalle_id_mixto") = dtr.Item("condicion")

            fila("propina") = valor_propina
            fila("concepto_propina") = nombre_propina

            datos.Rows.Add(fila)

        Loop
        ' All rows added above are inserted in one call.
        da.Update(datos)

        'SECCION QR
        Dim respuestaDian As String = ""
        Dim cufe As String = ""


        ' The QR step and the stored response update run only when aplicadoHacienda is True.
        If aplicadoHacienda = True Then
            Dim dtr_paramt As DataTableReader

            dtr_paramt = Me.ConexionBD.ConsultaBD_DataTableReader("" & numero)
            If dtr_paramt.Read Then
                respuestaDian = IIf(IsDBNull(dtr_paramt.Item("respuestaDian")), "", dtr_paramt.Item("respuestaDian"))
                cufe = IIf(IsDBNull(dtr_paramt.Item("cufe")), "", dtr_paramt.Item("cufe"))
            End If

            dtr_paramt.Close()

            ' The stored response is written only when it is non-empty.
            If (respuestaDian.Length > 0) Then
                BD_Extra.Update_BD_Local("", "" & respuestaDian & "", "", False, "", False, "", "", "", -1)
            End If

            Dim width As Single = 30

            Dim imgQR As String = cufe

            ' No image is made when cufe is empty, and the row image path is then left unset.
            If imgQR.Length > 0 Then

                'Definicion de los colores de fondo y letra de la imagen
                Dim bg_color As Integer = Drawing.Color.FromArgb(255, 255, 255, 255).ToArgb()
                ' These colours give a white background with black modules.
                Dim fg_color As Integer = Drawing.Color.FromArgb(255, 0, 0, 0).ToArgb()
                'Creacion del objeto para crear la imagen del codigo
                Dim encoder As QRCodeEncoder = New QRCodeEncoder()
                encoder.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
                ' Each module is drawn 3 pixels wide, and version 0 lets the encoder pick the
                ' size.
                encoder.QRCodeScale = Integer.Parse(3)
                encoder.QRCodeVersion = 0
                encoder.QRCodeBackgroundColor = Color.FromArgb(bg_color)
                encoder.QRCodeForegroundColor = Color.FromArgb(fg_color)

                ' Encoding or saving errors are shown as a warning, and the method still goes on
                ' to ActualizarImpFactura.
                Try
                    'Creacion de la imagen del codigo QR
                    Using imagenQR As Image = encoder.Encode(imgQR, Encoding.UTF8)
                        width = imagenQR.Height
                        ' The same file name in the startup folder is overwritten on every call.
                        imagenQR.Save(Application.StartupPath & "\codigoQR.png", ImageFormat.Png)
                    End Using
                    BD_Extra.Update_BD_Local("", "" & Application.StartupPath & "\codigoQR.png" & "' where venta_id = ", "", False, "", False, "", "", "", -1)
                Catch ex As Exception
                    MessageBox.Show("No se pudo generar el codigo QR de la factura " & numero & ": " & ex.Message, "Codigo QR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            End If

        End If

        ' This runs even when no detail rows were found or the QR step failed.
        ActualizarImpFactura("que se grabo en disco el ticket de caja para imprimir ")
    End Sub

End Class
