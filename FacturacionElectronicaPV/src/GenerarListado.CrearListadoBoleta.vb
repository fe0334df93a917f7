' Builds the data lists for the invoice report of NumeroVentaImprimir, working through shared
' fields of GenerarListado. A first query over Cabeceras makes one DatosListados row per matching
' record and adds up the totals. A second query over V_Ventas then copies the same discount,
' address, company and series values onto every one of those rows. Receipt rows for the subreport
' come from Cabeceras again. For non-presupuesto sales, Facturas_Multiples payments and the
' TicketBAI record add observations, an identifier and a QR image path. Results are left in
' listaResultado, listaSubInforme, listaObservaciones and TieneIRPF for the caller to read after
' this returns.
Imports FacturacionElectronicaPV.clases
Imports ThoughtWorks.QRCode.Codec

Partial Public Class GenerarListado

    Sub CrearListadoBoleta()

        Dim NIF As String = empresaNif

        Dim esDoctorTFHKA As Boolean = False
        Dim esDoctorPREMIUMWIN As Boolean = False
        Dim listadoDatosCliente As New List(Of DatosListados)
        Dim tipoDescuento As String = ""
        Dim valorDescuento As Double = 0
        Dim Total_Base_Imponible As Double = 0
        Dim Total As Double = 0
        Dim Total_IVA As Double = 0
        Dim fechaconsumo As DateTime = Date.Now
        Dim TipoDeCliente As String = ""
        Dim textoDeposito As String = ""
        Dim UsarTfactura As Boolean = False

        ' descDirec is later used as the table prefix for every address and footer column in the
        ' V_Ventas query. It stays "Empresa" in presupuesto mode and becomes "Cliente" otherwise,
        ' which also decides the Procesado filter on Facturas_Multiples.
        Dim descDirec As String = "Empresa"
        Dim TraduccionCabeceras As String = "Cabeceras"

        Dim TablaVentas As String
        Dim ConsultaSQL As String

        If esPresupuesto = False Then
            descDirec = "Cliente"
            TraduccionCabeceras = "Cabeceras"
        End If

        If esPresupuesto = True Then
            ' Read only in presupuesto mode. It is combined with esPresupuesto when choosing how
            ' the Pie columns are copied.
            UsarTfactura = UsarDatosEnvio()
        End If

        TablaVentas = "V_ventas"
        ' The table name chosen here reaches the report only through Texto36; the queries below
        ' name V_Ventas directly.
        If UCase(ConstanteVL_SQL_LITE) = constSI Then
            TablaVentas = "V_VENTAS"
        End If

        ' esCorrecta switches several later branches. These are how Numerico6 is computed, whether
        ' the euro discount is taken off the totals, the Texto31 label and the column order of the
        ' receipts query.
        esCorrecta = ComprobarEsCorrecta(descDirec, NumeroVentaImprimir)

        ConsultaSQL = "SELECT Cliente,numero_factura,codigopostal as txtCodigoPostal,TipoIVA1, " &
                        "base_imponible1  as base_imponible,  tipo_iva1, cuota_iva1, " &
                        "base_imponible2  as basecalculo,  tipo_iva2, cuota_iva2, " &
                        "Inicio_servicio," &
                        "Fin_servicio"
        ConsultaSQL = ConsultaSQL & " FROM " & TraduccionCabeceras &
                        " LEFT JOIN Clientes ON Clientes.Numero_Cliente=" & TraduccionCabeceras & ".Numero_cliente" &
                        " WHERE numero_factura = " & NumeroVentaImprimir

        Dim Reader As DataTableReader

        Reader = ConsultaDB.ConsultaBD_DataTableReader(ConsultaSQL)

        ' Each Cabeceras row for the invoice becomes one report row. The running totals add up
        ' over all rows, so they must be complete before the V_Ventas pass copies them onto each
        ' row.
        While Reader.Read

            Dim DatosCliente As New DatosListados
            DatosCliente.Numerico1 = NumeroVentaImprimir
            DatosCliente.Texto18 = Reader.Item("txtCodigoPostal")

            DatosCliente.Texto19 = Reader.Item("Cliente")

            If Not esDoctorTFHKA Then
                If Reader.Item("Cliente").ToString.Contains("TFHKA") Then
                    esDoctorTFHKA = True
                End If
            End If

            If Not esDoctorPREMIUMWIN Then
                If UCase(Reader.Item("Cliente")).ToString.Contains("PREMIUMWIN") Then
                    esDoctorPREMIUMWIN = True
                End If
            End If

            DatosCliente.Numerico2 = Reader.Item("cuota_iva1")
            DatosCliente.Numerico3 = Reader.Item("base_imponible")
            DatosCliente.Numerico4 = Reader.Item("tipo_iva1")

            DatosCliente.Numerico5 = Reader.Item("cuota_iva2")
            DatosCliente.Numerico6 = Reader.Item("basecalculo")

            If Not esCorrecta Then
                ' When the record is not esCorrecta, the second base also carries the first IVA
                ' amount. For example, basecalculo 100 and cuota_iva1 21 give Numerico6 121.
                DatosCliente.Numerico6 = Reader.Item("basecalculo") + Reader.Item("cuota_iva1")
            End If

            DatosCliente.Texto30 = ""

            'sumas para el total
            Total_Base_Imponible += Reader.Item("basecalculo")

            ' Total adds basecalculo and tipo_iva1 for each row, and Total_IVA keeps only the
            ' tipo_iva1 part. A row with 100 and 21 adds 121 to Total, 21 to Total_IVA and 100 to
            ' Total_Base_Imponible.
            Total += Reader.Item("basecalculo") + Reader.Item("tipo_iva1")

            Total_IVA += Reader.Item("tipo_iva1")

            listadoDatosCliente.Add(DatosCliente)
        End While
        Reader.Close()

        ' Defaults to the images folder itself. The company logo file replaces it only when that
        ' file exists on disk.
        Dim Icono As String = System.Windows.Forms.Application.StartupPath + constImagenes
        If Not (IsDBNull(logotipoEmpresa)) OrElse logotipoEmpresa.Length > 0 Then
            If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath + constImagenes + logotipoEmpresa) Then Icono = System.Windows.Forms.Application.StartupPath + constImagenes + logotipoEmpresa
        End If

        ' Every address and Pie column is prefixed with descDirec, so the same query reads either
        ' Empresa or Cliente data. Cliente2 is only selected in presupuesto mode.
        ConsultaSQL = "SELECT Clientes.Cliente As Cliente, numero_factura as numero_factura, " & IIf(esPresupuesto = True, descDirec & ".Cliente As Cliente2,", "") &
            descDirec & ".CodigoPostal As codigopostal, " & descDirec & ".Municipio As Municipio, " & descDirec & ".Poblacion AS Poblacion, " &
            descDirec & ".Provincia As Provincia, " & descDirec & ".CIF As CIF, v_ventas.Descuento_Porcentaje As Descuento_Porcentaje, v_ventas.Descuento As Descuento, " & descDirec & ".Pie1 AS Pie1, " &
            descDirec & ".Pie2 AS Pie2, " & descDirec & ".Pie3 AS Pie3, " & descDirec & ".Pie4 AS Pie4, " & descDirec & ".Pie5 As Pie5, v_ventas.Texto1 As Texto1, v_ventas.Texto2 As Texto2, " &
            descDirec & ".Bloque As Bloque, " & descDirec & ".Escalera as Escalera,  " & descDirec & ".Piso as Piso,  " & descDirec & ".Puerta as Puerta,  " &
            descDirec & ".Direccion2 As Direccion, v_ventas.Numfactura As Numfactura, v_ventas.FechaFa, v_ventas.Numero_Operacion L,v_ventas.Numero_Operacion as Num_Recibo " &
            ",v_ventas.aRetener as aRetener " &
            ",v_ventas.idClienteVinculado as idClienteVinculado " &
            ",v_ventas.Comentario_VL as Comentario_VL " &
            ",v_ventas.Numero_Orden as Numero_Orden " &
            ",v_ventas.Id_Orden as Id_Orden " &
            ",v_ventas.contadorTablas as contadorTablas " &
            " FROM V_Ventas" &
            " LEFT JOIN Clientes ON Clientes.Numero_Cliente=V_Ventas.Numero_cliente" &
            " WHERE numero_factura = " & NumeroVentaImprimir

        Reader = ConsultaDB.ConsultaBD_DataTableReader(ConsultaSQL)

        ' Only the first V_Ventas row is used, and its values are copied onto every row built from
        ' Cabeceras.
        If Reader.Read Then

            If IsDBNull(Reader.Item("Descuento_Porcentaje")) = False Then
                If Reader.Item("Descuento_Porcentaje") <> 0 Then
                    tipoDescuento = constPorcentaje
                    valorDescuento = Reader.Item("Descuento_Porcentaje")
                End If
            End If

            ' The euro discount is checked after the percentage, so when both are non-zero the
            ' euro value wins. Descuento_Porcentaje 10 with Descuento 5 leaves tipoDescuento
            ' constEuros and valorDescuento 5.
            If IsDBNull(Reader.Item("Descuento")) = False Then
                If Reader.Item("Descuento") <> 0 Then
                    tipoDescuento = constEuros
                    valorDescuento = Reader.Item("Descuento")
                End If
            End If

            ' Only for esCorrecta records is the euro discount taken off the totals. The base is
            ' rounded half away from zero to eliminarDecimalesTotal decimals; with 2 decimals, 100
            ' minus 12.345 gives 87.66.
            If esCorrecta = True Then

                Dim descuentoEuros As Double = CDbl(IIf(IsDBNull(Reader.Item("Descuento")), 0, Reader.Item("Descuento")))
                Total = Total - descuentoEuros
                Total_Base_Imponible = Math.Round(Total_Base_Imponible - descuentoEuros, eliminarDecimalesTotal, MidpointRounding.AwayFromZero)

            End If

            For Each DatosCliente As DatosListados In listadoDatosCliente

                DatosCliente.Texto31 = IIf(esCorrecta = True, constSoporte, constVenta)
                DatosCliente.Numerico30 = eliminarDecimalesTotal

                DatosCliente.Numerico7 = Total
                DatosCliente.Numerico8 = Total_IVA

                DatosCliente.Numerico9 = Total_Base_Imponible
                DatosCliente.Numerico10 = IIf(IsDBNull(Reader.Item("Descuento")), 0, Reader.Item("Descuento"))
                DatosCliente.Numerico11 = IIf(IsDBNull(Reader.Item("Descuento_Porcentaje")), 0, Reader.Item("Descuento_Porcentaje"))

                DatosCliente.Texto21 = tipoDescuento
                DatosCliente.Numerico20 = valorDescuento
                DatosCliente.Fecha1 = Reader.Item("FechaFa")
                DatosCliente.Texto20 = medico

                ' A positive contadorTablas takes client and footer texts from ventas_multicliente
                ' or V_Ventas. Otherwise Texto8 gets constPPC and the other address fields are
                ' blanked.
                If Reader.Item("contadorTablas") > 0 Then
                    Dim datosFacturas_cliente As String = "", datosFacturas_mediador As String = "", datosFacturas_cliente1 As String = "", datosFacturas_mediador1 As String = ""
                    Dim datosFacturas_municipio As String = "", datosFacturas_provincia As String = "", datosFacturas_cliente2 As String = "", datosFacturas_pie3 As String = ""
                    Dim datosFacturas_pie2 As String = ""
                    Dim DatosFacturas As Boolean = False
                    ' ventas_multicliente is only consulted when esMultiCliente is set. If that
                    ' query returns no row, DatosFacturas stays False and the V_Ventas columns are
                    ' used instead.
                    If esMultiCliente Then
                        Dim sqlDatosFactura As String = "SELECT * FROM ventas_multicliente WHERE numfactura=" & NumeroVentaImprimir
                        Dim ReaderDatosFact As DataTableReader = ConsultaDB.ConsultaBD_DataTableReader(sqlDatosFactura)
                        If ReaderDatosFact.Read Then
                            datosFacturas_cliente = IIf(IsDBNull(ReaderDatosFact.Item("Cliente")), "", ReaderDatosFact.Item("Cliente"))
                            datosFacturas_mediador = IIf(IsDBNull(ReaderDatosFact.Item("Mediador")), "", ReaderDatosFact.Item("Mediador"))
                            datosFacturas_cliente1 = IIf(IsDBNull(ReaderDatosFact.Item("Cliente1")), "", ReaderDatosFact.Item("Cliente1"))
                            datosFacturas_mediador1 = IIf(IsDBNull(ReaderDatosFact.Item("Mediador1")), "", ReaderDatosFact.Item("Mediador1"))
                            datosFacturas_municipio = IIf(IsDBNull(ReaderDatosFact.Item("Municipio")), "", ReaderDatosFact.Item("Municipio"))
                            datosFacturas_provincia = IIf(IsDBNull(ReaderDatosFact.Item("Provincia")), "", ReaderDatosFact.Item("Provincia"))
                            datosFacturas_cliente2 = IIf(IsDBNull(ReaderDatosFact.Item("Cliente2")), "", ReaderDatosFact.Item("Cliente2"))
                            datosFacturas_pie3 = IIf(IsDBNull(ReaderDatosFact.Item("Pie3")), "", ReaderDatosFact.Item("Pie3"))
                            datosFacturas_pie2 = IIf(IsDBNull(ReaderDatosFact.Item("Pie2")), "", ReaderDatosFact.Item("Pie2"))
                            DatosFacturas = True
                        End If
                        ReaderDatosFact.Close()
                    End If

                    If DatosFacturas = True Then
                        DatosCliente.Texto8 = datosFacturas_cliente
                        DatosCliente.Texto9 = datosFacturas_municipio
                        DatosCliente.Texto10 = datosFacturas_mediador
                        DatosCliente.Texto11 = datosFacturas_provincia
                        DatosCliente.Texto12 = datosFacturas_pie3
                        DatosCliente.Texto13 = datosFacturas_cliente2
                        DatosCliente.Texto14 = datosFacturas_cliente1
                        DatosCliente.Texto15 = datosFacturas_mediador1
                        DatosCliente.Texto45 = datosFacturas_pie2
                    Else
                        'CLIENTE
                        DatosCliente.Texto8 = IIf(IsDBNull(Reader.Item("Cliente")) = True, "", Reader.Item("Cliente"))
                        DatosCliente.Texto9 = IIf(IsDBNull(Reader.Item("Municipio")) = True, "", Reader.Item("Municipio"))
                        DatosCliente.Texto11 = IIf(IsDBNull(Reader.Item("Provincia")) = True, "", Reader.Item("Provincia"))

                        Dim usar_datosEnvio As Boolean = esPresupuesto And UsarTfactura
                        If usar_datosEnvio Then
                            DatosCliente.Texto10 = IIf(IsDBNull(Reader.Item("Pie1")) = True, "", Reader.Item("Pie1"))
                            DatosCliente.Texto12 = IIf(IsDBNull(Reader.Item("Pie3")) = True, "", Reader.Item("Pie3"))
                            DatosCliente.Texto13 = IIf(IsDBNull(Reader.Item("Pie4")) = True, "", Reader.Item("Pie4"))
                            DatosCliente.Texto14 = IIf(IsDBNull(Reader.Item("Pie5")) = True, "", Reader.Item("Pie5"))
                            DatosCliente.Texto15 = IIf(IsDBNull(Reader.Item("Pie2")) = True, "", Reader.Item("Pie2"))
                        Else
                            'DIRECCION_ENVIO
                            DatosCliente.Texto10 = IIf(IsDBNull(Reader.Item("Pie1")) = True, "", Reader.Item("Pie1"))
                            DatosCliente.Texto12 = IIf(IsDBNull(Reader.Item("Pie3")) = True, "", Reader.Item("Pie3"))
                            DatosCliente.Texto13 = IIf(IsDBNull(Reader.Item("Pie4")) = True, "", Reader.Item("Pie4"))
                            DatosCliente.Texto14 = IIf(IsDBNull(Reader.Item("Pie5")) = True, "", Reader.Item("Pie5"))
                            DatosCliente.Texto15 = IIf(IsDBNull(Reader.Item("Pie2")) = True, "", Reader.Item("Pie2"))
                        End If

                        DatosCliente.Texto45 = IIf(IsDBNull(Reader.Item("Pie2")) = True, "", Reader.Item("Pie2"))

                    End If
                Else

                    DatosCliente.Texto8 = constPPC
                    DatosCliente.Texto9 = ""
                    DatosCliente.Texto10 = ""
                    DatosCliente.Texto11 = ""
                    DatosCliente.Texto12 = ""
                    DatosCliente.Texto13 = ""
                    DatosCliente.Texto14 = ""
                    DatosCliente.Texto15 = ""

                End If

                DatosCliente.Texto16 = IIf(esPresupuesto = True, "Presupuesto", "factura")
                ' Each empty company value is replaced by a fixed literal key string rather than
                ' left blank. The email alone falls back to an empty string.
                DatosCliente.Texto1 = IIf(NIF.Length = 0, "NIFAltaFact", NIF)
                DatosCliente.Texto2 = IIf(empresaDireccion.Length = 0, "empresaDireccionFact", empresaDireccion)
                DatosCliente.Texto7 = IIf(empresaPoblacion.Length = 0, "empresaPoblacionFact", empresaPoblacion)
                DatosCliente.Texto3 = IIf(empresaTelefono.Length = 0, "empresaTelefonoFact", empresaTelefono)
                DatosCliente.Texto6 = IIf(empresaFax.Length = 0, "empresaFaxFact", empresaFax)
                DatosCliente.Texto4 = IIf(empresaEmail.Length = 0, "", empresaEmail)

                DatosCliente.Texto5 = IIf(empresaWeb.Length = 0, "empresaWebFact", empresaWeb)

                DatosCliente.Texto25 = IIf(tickecolor_Principal.Length = 0, "", tickecolor_Principal)
                DatosCliente.Texto26 = IIf(tickecolor_Secundario.Length = 0, "", tickecolor_Secundario)
                DatosCliente.Texto27 = IIf(tickecolor_Tercario.Length = 0, "", tickecolor_Tercario)

                DatosCliente.Texto34 = NIF
                DatosCliente.Texto35 = Icono

                DatosCliente.Texto36 = TablaVentas

                ' Texto17 starts as the invoice year plus "Serie" when empresaMostrarSerie is set,
                ' or empty otherwise.
                DatosCliente.Texto17 = IIf(empresaMostrarSerie, Year(Reader.Item("FechaFa")) & "Serie", "")

                If esPresupuesto = False Then
                    DatosCliente.Texto17 = DatosCliente.Texto17 & empresaserieTPV
                    If DatosCliente.Texto17.Length > 0 Then

                        DatosCliente.Texto17 = DatosCliente.Texto17 & "Serie"
                        ' Str gives a positive number a leading space, so it counts one more than
                        ' its digits. For 123, Str is " 123" of length 4, the loop runs 0 to 4,
                        ' and five zeros are appended.
                        For i = 0 To 8 - Str(NumeroVentaImprimir).Length
                            DatosCliente.Texto17 = DatosCliente.Texto17 & "0"
                        Next
                    End If

                End If

                DatosCliente.Texto22 = colorLinea
                DatosCliente.Texto28 = colorLetra
                DatosCliente.Numerico29 = anchoLinea
                DatosCliente.Numerico28 = anchoBorde

                If IsDBNull(Reader.Item("aRetener")) = False Then
                    ' An aRetener of -1 marks the sale as a deposit. The current Total is kept as
                    ' text for the deposit observation written later.
                    If Reader.Item("aRetener") = (-1) Then
                        TipoDeCliente = constEn_deposito
                        textoDeposito = CStr(Total)
                    End If
                End If

                If numeroPedidoVL.Length > 0 Then
                    DatosCliente.Memo1 = numeroPedidoVL
                End If

            Next

        End If

        ' Subreport rows are receipts, one per Cabeceras record of the invoice, and each carries
        ' NIF and the decimal setting.
        Dim listadoSubinfome As New List(Of DatosListados)

        ' The two queries differ only in column order. Values are read by column name, so either
        ' result fills DatosSub the same way.
        If esCorrecta = False Then
            ConsultaSQL = "select " & TraduccionCabeceras & ".numero_operacion as idRecibo, Clientes.Numero_Cliente as Numero_Cliente, Clientes.Cliente As cliente ," & TraduccionCabeceras & ".Importe,Vencimiento FROM " & TraduccionCabeceras &
                " LEFT JOIN Clientes ON Clientes.Numero_Cliente = " & TraduccionCabeceras & ".Numero_Cliente WHERE numero_factura = " & NumeroVentaImprimir
        Else
            ConsultaSQL = "SELECT Clientes.Numero_Cliente as Numero_Cliente, Clientes.Cliente As cliente ,  " & TraduccionCabeceras & ".numero_operacion as idRecibo,  Vencimiento,  Importe  FROM " & TraduccionCabeceras &
                "  LEFT JOIN Clientes ON Clientes.Numero_Cliente = " & TraduccionCabeceras & ".Numero_Cliente WHERE numero_factura = " & NumeroVentaImprimir
        End If

        Reader = ConsultaDB.ConsultaBD_DataTableReader(ConsultaSQL)

        While Reader.Read

            Dim DatosSub As New DatosListados
            DatosSub.Numerico1 = Reader.Item("Numero_Cliente")
            DatosSub.Numerico2 = Reader.Item("idRecibo")
            DatosSub.Numerico3 = Reader.Item("importe")

            DatosSub.Numerico4 = Reader.Item("Vencimiento")
            DatosSub.Texto34 = NIF
            DatosSub.Numerico30 = eliminarDecimalesTotal

            listadoSubinfome.Add(DatosSub)

        End While

        ObtenerFacturasRetenidas()

        Dim GenerarTotalCero As Boolean = False

        If esPresupuesto = False Then

            ' Indexing the first row requires the first query to have returned at least one
            ' Cabeceras row; an empty list makes this throw. The pending amount starts from that
            ' row's Numerico11.
            Dim importePendiente As Double = listadoDatosCliente(0).Numerico11
            Dim consultarPagos As Boolean = False

            ConsultaSQL = "SELECT V_Ventas.numero_factura as Numfactura,V_Ventas.FechaFa as Fecha,importefactura as Importe,aRetener " &
                " FROM V_Ventas" &
                " LEFT JOIN CLIENTES ON CLIENTES.Numero_Cliente=V_Ventas.Numero_Cliente WHERE V_Ventas.numero_factura = " & NumeroVentaImprimir

            Reader = ConsultaDB.ConsultaBD_DataTableReader(ConsultaSQL)

            If Reader.Read Then
                ' A zero aRetener leads to the payments lookup. Any other value sets
                ' GenerarTotalCero, which suppresses the deposit and discount observations below.
                If Reader.Item("aRetener") = 0 Then
                    consultarPagos = True
                Else
                    GenerarTotalCero = True
                End If
            End If

            If consultarPagos Then

                Dim Procesado As Boolean = True
                If descDirec = "Empresa" Then
                    Procesado = False
                Else
                    Procesado = True
                End If

                ' The Boolean Procesado is concatenated into the SQL text as True or False.
                ' Payments come ordered by numero_vencimiento so the running pending amount falls
                ' in instalment order.
                ConsultaSQL = "SELECT Facturas_Multiples.numero_factura as Numfactura2, Facturas_Multiples.Importe as Importe2, numero_vencimiento, V_Ventas.FechaFa as FechaFa FROM Facturas_Multiples" &
                    " INNER JOIN V_Ventas ON V_Ventas.Numfactura2 = Facturas_Multiples.Numero_Factura WHERE V_Ventas.numero_factura = " & NumeroVentaImprimir & " AND Facturas_Multiples.Procesado = " & Procesado & " "
                ConsultaSQL = ConsultaSQL & "ORDER BY numero_vencimiento"

                Reader = ConsultaDB.ConsultaBD_DataTableReader(ConsultaSQL)
                Dim tablaPagos As DataTable = ConsultaDB.ConsultaBD_DataTable(ConsultaSQL)

                If tablaPagos.Rows.Count > 0 Then
                    GenerarTotalCero = True
                    For Each fila As DataRow In tablaPagos.Rows
                        ' Each payment is subtracted and rounded half away from zero. Starting
                        ' from 100, payments of 30 and 25.5 leave 70 and then 44.5, each written
                        ' as its own observation line.
                        importePendiente = Math.Round(importePendiente - fila.Item("Importe2"), eliminarDecimalesTotal, MidpointRounding.AwayFromZero)
                        Dim Obj_msg As New DatosListados
                        Obj_msg.Texto1 = fila.Item("FechaFa") & " - Importe pagado: " & fila.Item("Importe2") & " - " & fila.Item("numero_vencimiento") & " - Importe pendiente: " & importePendiente
                        listaObservaciones.Add(Obj_msg)
                    Next
                End If

                ' With MuestraPagos set, every row's Texto16 becomes "Pagos", replacing the label
                ' assigned earlier.
                If MuestraPagos Then
                    For Each DatosCliente As DatosListados In listadoDatosCliente
                        DatosCliente.Texto16 = "Pagos"
                    Next
                End If

            End If

        End If

        ' Deposit and discount notes are only added when no payments were listed and aRetener was
        ' zero or the lookup found no row. A deposit takes precedence over the discount note.
        If Not GenerarTotalCero Then
            If TipoDeCliente.Length > 0 Then
                Dim Observacion As New DatosListados
                Observacion.Texto1 = constAbono_deposito & TipoDeCliente
                listaObservaciones.Add(Observacion)
                Observacion = New DatosListados
                Observacion.Texto1 = "Importe en depósito: " & textoDeposito
                listaObservaciones.Add(Observacion)
            Else
                ' The discount note depends on the first row's Numerico11, the percentage discount
                ' read from V_Ventas.
                If listadoDatosCliente(0).Numerico11 <> 0 Then
                    Dim Observacion As New DatosListados
                    Observacion.Texto1 = IIf(esPresupuesto = True, "Presupuesto", "factura") & " con descuento aplicado"
                    listaObservaciones.Add(Observacion)
                End If
            End If
        End If

        If esPresupuesto = False Then
            If TicketbaiActivado = True Then

                Dim IdentificadorTBAI As String = ""
                Dim textoQR As String = ""

                If TicketbaiActivado = True Then

                    ' Only the first TicketBAI row for the invoice is read. Null columns become
                    ' empty strings, so neither the identifier nor the QR step runs for them.
                    Dim ReaderTBAI As DataTableReader = ConsultaDB.ConsultaBD_DataTableReader("SELECT * FROM TicketBAI WHERE numero_factura = " & NumeroVentaImprimir)
                    If ReaderTBAI.Read Then
                        IdentificadorTBAI = IIf(IsDBNull(ReaderTBAI.Item("IdentificadorTBAI")), "", ReaderTBAI.Item("IdentificadorTBAI"))
                        textoQR = IIf(IsDBNull(ReaderTBAI.Item("UrlQR")), "", ReaderTBAI.Item("UrlQR"))
                    End If
                    ReaderTBAI.Close()

                    If IdentificadorTBAI.Length > 0 Then
                        For Each DatosCliente As DatosListados In listadoDatosCliente
                            DatosCliente.Texto32 = IdentificadorTBAI
                        Next
                    End If

                    Dim alturaQR As Single = 30
                    Dim datosQR As String = textoQR

                    If datosQR.Length > 0 Then
                        ' The colours are built as opaque white and black ARGB integers, then
                        ' turned back into Color values for the encoder.
                        Dim colorFondo As Integer = Color.FromArgb(255, 255, 255, 255).ToArgb()
                        Dim colorQR As Integer = Color.FromArgb(255, 0, 0, 0).ToArgb()

                        Dim qrEncoder As New QRCodeEncoder
                        ' Byte mode with UTF8 encoding carries the URL text unchanged into the QR.
                        qrEncoder.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
                        qrEncoder.QRCodeScale = Integer.Parse(3)
                        qrEncoder.QRCodeVersion = 0
                        qrEncoder.QRCodeBackgroundColor = Color.FromArgb(colorFondo)
                        qrEncoder.QRCodeForegroundColor = Color.FromArgb(colorQR)

                        Try
                            ' The image is written to a fixed file name in the startup folder,
                            ' overwriting any earlier QR. It is disposed once saved, so the report
                            ' only gets the path.
                            Using imagenQR As Image = qrEncoder.Encode(datosQR, System.Text.Encoding.UTF8)
                                alturaQR = imagenQR.Height
                                imagenQR.Save(System.Windows.Forms.Application.StartupPath & "\QRTicketBAI.png", System.Drawing.Imaging.ImageFormat.Png)
                            End Using

                            ' Rows get the QR path only after encoding and saving succeed. Any
                            ' exception is caught with no action, leaving Texto33 unset and the
                            ' report without a QR.
                            For Each DatosCliente As DatosListados In listadoDatosCliente
                                DatosCliente.Texto33 = System.Windows.Forms.Application.StartupPath & "\QRTicketBAI.png"
                            Next
                        Catch ex As Exception
                        End Try
                    End If

                End If

            End If
        End If

        ' Translated labels are assigned last. Texto31 and Texto45 therefore end with these texts,
        ' whatever was stored in them earlier.
        For Each DatosCliente As DatosListados In listadoDatosCliente
            DatosCliente.Texto48 = traducirTexto(ConsultaDB, "formadePago")
            DatosCliente.Texto51 = traducirTexto(ConsultaDB, "formadePagoCorta")
            DatosCliente.Texto29 = traducirTexto(ConsultaDB, "CondicionPago")
            DatosCliente.Texto31 = traducirTexto(ConsultaDB, "NumeroVencimiento")
            DatosCliente.Texto52 = traducirTexto(ConsultaDB, "TipoVenta")
            DatosCliente.Texto53 = traducirTexto(ConsultaDB, "CIF_Cliente")
            DatosCliente.Texto45 = traducirTexto(ConsultaDB, "Banco")
            DatosCliente.Texto44 = traducirTexto(ConsultaDB, "Reclamacion")
            DatosCliente.Texto47 = traducirTexto(ConsultaDB, "Cliente")
            DatosCliente.Texto46 = traducirTexto(ConsultaDB, "Mediador")
            DatosCliente.Texto37 = traducirTexto(ConsultaDB, "Cobrador")
            DatosCliente.Texto38 = traducirTexto(ConsultaDB, "Convenio_BBVA")
            DatosCliente.Texto39 = traducirTexto(ConsultaDB, "Recibo Credito")
            DatosCliente.Texto40 = traducirTexto(ConsultaDB, "TarjetaCredito")
            DatosCliente.Texto43 = traducirTexto(ConsultaDB, "Conjunta")
            DatosCliente.Texto41 = traducirTexto(ConsultaDB, "CapitalFinanciado")
            DatosCliente.Texto42 = traducirTexto(ConsultaDB, "N_Dias_Plazo")
            DatosCliente.Texto50 = traducirTexto(ConsultaDB, "PrimerPlazo")
        Next

        ' The shared result lists are replaced here, so a caller reading them before this point
        ' sees the previous report's data.
        listaResultado = listadoDatosCliente
        listaSubInforme = listadoSubinfome

        ' Any non-zero discount, in euros or percent, sets TieneIRPF. The flag is only ever set to
        ' True here, never reset.
        If valorDescuento <> 0 Then
            TieneIRPF = True
        End If

    End Sub

End Class
