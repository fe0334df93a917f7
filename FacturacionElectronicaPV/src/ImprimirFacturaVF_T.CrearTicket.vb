' Collects everything needed to print one customer invoice as a ticket and inserts it into the web
' ticket history table. CrearTicket reads the billing parameters, the invoice and its customer,
' then adds one row for each matching invoice header. Each row mixes that data with the company
' details kept in this class's fields, which are read as they stand. When bVeriFactu is set, it
' also reads the invoice seal, records the mode in the seal table and saves a QR image of the
' seal. Finally it calls InformacionEmpresa. LineasDIarioCliente supplies the till and journal
' names for the rows.
Imports System.IO
Imports ThoughtWorks.QRCode.Codec

Partial Public Class ImprimirFacturaVF_T

    ''' <summary>
    ''' All reads go through conexBD: parameters, invoice, customer, seal and journal data.
    ''' </summary>
    Private conexBD As ConexionNet
    ''' <summary>
    ''' Writes go through conexBDHostA: the analytics flag and the seal table updates.
    ''' </summary>
    Private conexBDHostA As ConexionNet


    ''' <summary>
    ''' Set here only when the company logo file is missing and the default logo exists.
    ''' </summary>
    Private laCadenaRutaLOGO As String
    Private laCadenaRutaLOGOEmpresa As String
    Private laCadenaEmpresa As String
    Private laCadenaDireccion As String
    Private elCIFEmpresa As String
    Private laCadenaPoblacion As String
    Private laCadenaFax As String
    Private laCadenaProvincia As String
    Private laCadenaTelefono As String
    Private laCadenaCodigoPostal As String

    ''' <summary>
    ''' When True, Importe_Total leaves out RECARGO and the label reads "Importe sin recargo".
    ''' </summary>
    Private bViejo As Boolean

    Private laCadenaWeb As String

    ''' <summary>
    ''' The history table's adapter reads and inserts through this connection, not conexBD.
    ''' </summary>
    Private TWEB As OleDb.OleDbConnection

    ''' <summary>
    ''' Turns on the seal lookup, the mode update and the QR image step at the end of CrearTicket.
    ''' </summary>
    Private bVeriFactu As Boolean


    ''' <summary>
    ''' numero is the invoice document number and is concatenated as a number into every query. If
    ''' no invoice header matches, no row is inserted, but the seal step still runs.
    ''' </summary>
    Public Sub CrearTicket(ByVal numero As Long)

        'actualizamos tabla envio de analytics 


        Dim TipoComprobante As String = Principal.ObtenerComprobanteFiscal(conexBD)

        Dim laCadenaSql As String = ""

        ' marcamos la tabla anaylitics para que no se envie mas en el intervalo de Impresion 
        '-------------------------------------------------------------------------------
        conexBDHostA.GrabacionBD("UPDATE ENVIO_ANALYTICS SET ENVIADO = 1")


        ' creamos la conexion a la tabla de historico de tickets WEB
        '-------------------------------------------------------------------------------

        Dim drTick As Data.DataTableReader
        Dim tabltickw As Data.DataTable

        Dim DAtickw As OleDb.OleDbDataAdapter
        Dim DCtickw As OleDb.OleDbCommandBuilder
        Dim CMtickw As OleDb.OleDbCommand

        tabltickw = New Data.DataTable



        ' SELECT * gives the command builder the full column list it needs to build the insert
        ' command.
        DAtickw = New OleDb.OleDbDataAdapter("SELECT * FROM HISTORICO_TICKETS_WEB", TWEB)
        DCtickw = New OleDb.OleDbCommandBuilder(DAtickw)
        ' The True argument makes the generated insert parameters take the column names.
        CMtickw = DCtickw.GetInsertCommand(True)

        DAtickw.InsertCommand = CMtickw
        ' Fill supplies the schema that NewRow needs. Rows loaded here stay Unchanged, so Update
        ' inserts only the rows added later.
        DAtickw.Fill(tabltickw)


        Dim dFechaTicket As Date
        Dim nTotalFra As Double
        Dim DesCliente As String = ""
        ' Starts as a single space, so Cliente_Desde_Num holds " " when the parameter table has no
        ' row or only nulls.
        Dim CodClienteDesde As String = " "

        laCadenaSql = "SELECT DesdeCliente FROM PARAMETROS_FACTURACION"

        '---------------------------------------------------------------

        drTick = conexBD.ConsultaBD_DataTableReader(laCadenaSql)
        ' If several parameter rows exist, the last non-null DesdeCliente is kept.
        While drTick.Read


            Dim WRowTick As DataRow
            WRowTick = tabltickw.NewRow

            If Not IsDBNull(drTick("DesdeCliente")) Then CodClienteDesde = drTick("DesdeCliente")

        End While

        Dim cNombreCliente As String = ""
        Dim codpos As String = ""
        Dim cDireccion As String = ""
        Dim cPoblacion As String = ""
        Dim csubRegion As String = ""
        Dim cRegion As String = ""
        Dim cTelefono As String = ""
        Dim cDNI As String = ""
        Dim cCaja As String = ""


        ' ------------PEDIDOS DE RECARGOS DE EQUIVALENCIAS -------------.


        laCadenaSql = "SELECT * from FACTURA_CLIENTES where NUMERO_DOCUMENTO= " & numero
        '---------------------------------------------------------------

        drTick = conexBD.ConsultaBD_DataTableReader(laCadenaSql)

        ' Only the first matching invoice row is used. With none, the customer fields stay empty
        ' and dFechaTicket keeps Date's default value.
        If drTick.Read Then
            ' The till name is looked up with "CAJA" as the series, which LineasDIarioCliente
            ' matches against DIARIO, SERIE or CODIGO.
            cCaja = LineasDIarioCliente(drTick("NUMERO_CAJA"), "CAJA")
            dFechaTicket = drTick("FECHA_DOCUMENTO")

            If IsDBNull(drTick("RECA_EQUIVALENCIA")) Then
                nTotalFra = 0
            Else
                nTotalFra = drTick("RECA_EQUIVALENCIA")
            End If

            If Not IsDBNull(drTick("NOM_COMERCIAL")) Then
                DesCliente = drTick("NOM_COMERCIAL")
                ' Quotes are doubled, so O'Neil becomes O''Neil. A double quote also becomes two
                ' single quotes.
                DesCliente = Replace(DesCliente, "'", "''")
                DesCliente = Replace(DesCliente, Chr(34), "''")

            End If

            ' The customer lookup runs only when CODIGO_CLIENTE is above zero, and it joins by
            ' NCLIENTE. drTick is reused for the customer reader.
            If drTick("CODIGO_CLIENTE") > 0 Then
                laCadenaSql = "SELECT C.NOMBRE, C.APELLIDOS, D.TELEFONO,C.NIF, C.CODIGO_POSTAL, D.DIRECCION, D.LOCALIDAD, D.SUBREGION,D.REGION from CIF C INNER JOIN DIRECCION_CLIENTES D  ON D.NCLIENTE = C.NCLIENTE WHERE C.NCLIENTE = " & drTick("NCLIENTE")
                drTick = conexBD.ConsultaBD_DataTableReader(laCadenaSql)

                If drTick.Read Then
                    cNombreCliente = drTick("NOMBRE") & " " & drTick("APELLIDOS")
                    ' Each IIf turns a DBNull column into "", so the row columns get text rather
                    ' than nulls.
                    codpos = IIf(IsDBNull(drTick("CODIGO_POSTAL")), "", drTick("CODIGO_POSTAL"))
                    cDireccion = IIf(IsDBNull(drTick("DIRECCION")), "", drTick("DIRECCION"))
                    cPoblacion = IIf(IsDBNull(drTick("LOCALIDAD")), "", drTick("LOCALIDAD"))
                    csubRegion = IIf(IsDBNull(drTick("SUBREGION")), "", drTick("SUBREGION"))
                    cRegion = IIf(IsDBNull(drTick("REGION")), "", drTick("REGION"))
                    cTelefono = IIf(IsDBNull(drTick("TELEFONO")), "", drTick("TELEFONO"))
                    cDNI = IIf(IsDBNull(drTick("NIF")), "", drTick("NIF"))
                End If
            End If

        End If

        laCadenaSql = "SELECT * from CABECERA_FACTURA_CLIENTES where NUMERO_DOCUMENTO = " & numero
        drTick = conexBD.ConsultaBD_DataTableReader(laCadenaSql)

        ' Adds one row per header carrying this document number.
        While drTick.Read

            Dim WRowTick As DataRow

            WRowTick = tabltickw.NewRow

            WRowTick("Nombre_Empresa") = laCadenaEmpresa
            WRowTick("Direccion") = laCadenaDireccion
            ' A postal code of 28001 is stored as "28001-". An empty one is stored as "-".
            WRowTick("Codigo_Postal") = IIf(laCadenaCodigoPostal <> "", laCadenaCodigoPostal + "-", "-")
            WRowTick("Cif_Empresa") = elCIFEmpresa
            WRowTick("Provincia_Empresa") = laCadenaProvincia
            WRowTick("Poblacion_Empresa") = laCadenaPoblacion & " " & laCadenaProvincia
            WRowTick("Cliente_Desde") = cNombreCliente
            WRowTick("Telefono_Empresa") = "Tlf: " & laCadenaTelefono & " " & laCadenaFax
            WRowTick("Direccion_Cliente") = cDireccion
            WRowTick("Web_Empresa") = laCadenaWeb
            WRowTick("Web_Empresa_Pie") = laCadenaWeb
            WRowTick("Codigo_Postal_Cliente") = codpos
            WRowTick("Region_Cliente") = cRegion
            WRowTick("Poblacion_Cliente") = cPoblacion
            WRowTick("SubRegion_Cliente") = csubRegion
            WRowTick("Fecha_Documento") = dFechaTicket
            WRowTick("Numero_Documento") = numero
            WRowTick("Serie") = drTick("SERIED")
            WRowTick("Numero") = drTick("NUMERO_DOCUMENTO")
            WRowTick("Tiene_Recargo") = drTick("RECA_EQUIVALENCIA")
            WRowTick("Tipo_Descuento") = drTick("TIPO_DESCUENTO")
            WRowTick("Recargo_Equivalencia") = nTotalFra
            WRowTick("Importe_Total") = drTick("IMPORTE")
            ' With IMPORTE 100 and RECARGO 5.2, Importe_Total becomes 105.2 when bViejo is False
            ' and stays 100 when it is True.
            If Not bViejo Then WRowTick("Importe_Total") = drTick("IMPORTE") + drTick("RECARGO")
            WRowTick("Recargo") = drTick("RECARGO")
            If bViejo Then
                WRowTick("Texto_Importe") = "Importe sin recargo"
            Else
                WRowTick("Texto_Importe") = "Importe con recargo"
            End If
            WRowTick("Tipo_Pago") = drTick("FORMA_PAGO")
            ' The company logo wins. Otherwise the default Imagenes/logo.jpg is used. If neither
            ' file exists, Ruta_Logo is left unset.
            If File.Exists(laCadenaRutaLOGOEmpresa) Then
                WRowTick("Ruta_Logo") = laCadenaRutaLOGOEmpresa
            ElseIf File.Exists(Application.StartupPath & "/Imagenes/logo.jpg") Then
                laCadenaRutaLOGO = Application.StartupPath & "/Imagenes/logo.jpg"
                WRowTick("Ruta_Logo") = laCadenaRutaLOGO
            End If
            WRowTick("Tipo_Comprobante") = TipoComprobante
            WRowTick("Nombre_Diario") = LineasDIarioCliente(drTick("NUMERO_CLIENTE"), drTick("DIARIO"))
            WRowTick("Telefono_Cliente") = cTelefono
            WRowTick("Cif_Cliente") = cDNI
            WRowTick("Nombre_Comercial") = DesCliente
            WRowTick("Caja") = cCaja
            WRowTick("Cliente_Desde_Num") = CodClienteDesde

            tabltickw.Rows.Add(WRowTick)

        End While

        drTick.Close()

        ' Sends only the newly added rows to the history table through TWEB.
        DAtickw.Update(tabltickw)

        Dim chainCode As String
        chainCode = ""
        If bVeriFactu = True Then

            Dim drCodigoHash As Data.DataTableReader
            ' Only the first seal row whose CLAVE1 equals the invoice number is read. A null SELLO
            ' becomes "", which skips the QR step.
            drCodigoHash = conexBD.ConsultaBD_DataTableReader("SELECT SELLO from SELLO_FACTURA_CLIENTES where CLAVE1 = " & numero)
            If drCodigoHash.Read Then
                chainCode = IIf(IsDBNull(drCodigoHash("SELLO")), "", drCodigoHash("SELLO"))

            End If
            drCodigoHash.Close()

            ' Records in SITUACION_HUELLA which mode VeriFactuModoOnline reports, whether or not a
            ' seal was found.
            If FuncionesComunes.VeriFactuModoOnline(conexBD) = True Then
                conexBDHostA.Update_BD_Local("SELLO_FACTURA_CLIENTES", "SITUACION_HUELLA='Modo Online'", "", False, "", False, "", "", "", -1L)
            Else
                conexBDHostA.Update_BD_Local("SELLO_FACTURA_CLIENTES", "SITUACION_HUELLA='Modo New-Online'", "", False, "", False, "", "", "", -1L)
            End If

            ' Starts at 30 and is replaced by the image height once encoding succeeds.
            Dim textHeight As Single = 30
            Dim chain = chainCode
            If chain.Length > 0 Then
                Dim qrCodeImage As Bitmap
                Dim MyQR_COLOR_WHITE As Integer = System.Drawing.Color.FromArgb(255, 255, 255, 255).ToArgb()
                Dim MyQR_COLOR_BLACK As Integer = System.Drawing.Color.FromArgb(255, 0, 0, 0).ToArgb()
                Dim qrCodeEncoder = New QRCodeEncoder()
                qrCodeEncoder.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
                qrCodeEncoder.QRCodeScale = Integer.Parse(3)
                qrCodeEncoder.QRCodeVersion = 0
                qrCodeEncoder.QRCodeBackgroundColor = System.Drawing.Color.FromArgb(MyQR_COLOR_WHITE)
                qrCodeEncoder.QRCodeForegroundColor = System.Drawing.Color.FromArgb(MyQR_COLOR_BLACK)
                ' Any failure while encoding, saving or recording the path is shown in a message. PATH_QR1 is
                ' written only after the image has been saved.
                Try
                    ' The seal text is encoded as UTF-8 bytes, matching the BYTE encode mode set
                    ' above.
                    qrCodeImage = qrCodeEncoder.Encode(chain, System.Text.Encoding.UTF8)
                    textHeight = qrCodeImage.Height
                    ' The image always goes to the same file under Imagenes, so each ticket
                    ' overwrites the previous QR image.
                    qrCodeImage.Save(Application.StartupPath & "/Imagenes/code.jpeg", System.Drawing.Imaging.ImageFormat.Png)
                    qrCodeImage.Dispose()
                    ' Quotes in the startup path are doubled so the path stays a valid SQL
                    ' literal.
                    conexBDHostA.Update_BD_Local("SELLO_FACTURA_CLIENTES", "PATH_QR1='" & Replace(Application.StartupPath, "'", "''") & "/Imagenes/code.jpeg'", "", False, "", False, "", "", "", -1L)
                Catch ex As Exception
                    MessageBox.Show("No se pudo generar el código QR: " & ex.Message)
                End Try


            End If
        End If

        ' Called last, after the history insert and the QR step have finished.
        InformacionEmpresa("ETIQUETAS")

    End Sub


    ''' <summary>
    ''' Returns NOMBRE from the first DIARIO_CLIENTES row for NumCliente whose DIARIO, SERIE or
    ''' CODIGO equals nNumSerie. Returns "" when nothing matches.
    ''' </summary>
    Private Function LineasDIarioCliente(ByVal NumCliente As Long, ByVal nNumSerie As String) As String

        Dim cNombre As String = ""
        ' Doubles quotes so a series such as A'B stays inside the SQL literal.
        Dim cSerie As String = Replace(nNumSerie, "'", "''")
        Dim consCliente As String = " SELECT * FROM DIARIO_CLIENTES WHERE (DIARIO = '" & cSerie & "' OR SERIE = '" & cSerie & "' OR CODIGO = '" & cSerie & "') AND NCLIENTE = " & NumCliente
        Dim drCliente As DataTableReader = conexBD.ConsultaBD_DataTableReader(consCliente)

        If drCliente.Read Then
            cNombre = drCliente("NOMBRE")

            ' The check ignores case, so a name like "CAJA CENTRAL" is returned as "Caja 1".
            If LCase(cNombre).Contains("caja") Then
                cNombre = "Caja 1"
            End If

            drCliente.Close()
        End If

        Return cNombre

    End Function

End Class
