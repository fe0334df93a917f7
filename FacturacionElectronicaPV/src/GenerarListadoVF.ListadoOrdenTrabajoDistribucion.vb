' Builds the work-order listing for one sale as a list of DatosListados rows and places it in
' listaResultado. Three queries run in order. The first reads the line table to sum the VAT rates
' and to keep the supplier code and delivery counts. The second reads the header for observations
' and dates. The third reads the lines of sale primerPresupuesto from GAS_LINEAS_PEDIDOS_CLI and
' emits one row per line, combining that line's values with everything gathered earlier.
' esPresupuesto chooses between the order tables and the temporary sales tables, and
' primerPresupuesto and ultimoPresupuesto must be set before the call because they filter the
' queries.
Partial Public Class GenerarListadoVF

    Dim baseSTR As String
    Dim codEmpresa As String
    Dim hayDatosDistribucion As Boolean

    ''' <summary>
    ''' primerPresupuesto and ultimoPresupuesto bound NUMERO_VENTA in the first query when
    ''' primerPresupuesto is positive. primerPresupuesto also chooses the sale whose lines are
    ''' emitted, and ultimoPresupuesto is compared with DATOS_DISTRIBUCION in the header query.
    ''' </summary>
    Friend primerPresupuesto As Integer
    Friend ultimoPresupuesto As Integer

    Public Sub CrearListadoOrdenTrabajoDistribucion()

        ' Sets the shared flag that marks the output as a work-order listing before any row is
        ' built.
        esOrdenTrabajo = True
        Dim oBD As String = baseSTR
        Dim bDatosDistribucion As Boolean = False

        Dim listaVentaF As New List(Of DatosListados)
        'Para LINEAS DE VENTA
        Dim Codart As String = ""
        Dim MultiploArt As Double = 0
        Dim CantArt As Double = 0
        Dim importeSIva As Double = 0
        Dim ImporteConIVaSDto As Double = 0
        Dim fechaActual As DateTime = DateTime.Now
        Dim Desart As String = ""
        Dim DescripArtBase As String = ""
        Dim PorcentajeIVa As Double = 0
        Dim NombreProveedor As String = ""
        Dim observaciones As String = ""
        Dim NumeroEntregas As Long = 0
        Dim NumeroEntregaAct As Long = 0
        Dim FechaEntrega As DateTime
        Dim Fecha_Listo_Prep As DateTime

        Dim tabPedidosCli As String = "GAS_PEDIDOS_CLI"
        Dim tabLineasPedidosCli As String = "GAS_LINEAS_PEDIDOS_CLI"

        ' Outside a quote, the same columns are read from the temporary sale header and
        ' delivery-note line tables.
        If esPresupuesto = False Then
            tabPedidosCli = "GAS_VENTAS_TMP"
            tabLineasPedidosCli = "GAS_LINEAS_ALB_VENTAS_TMP"
        End If

        Dim tabAgentes As String = "GAS_AGENTES"
        If UCase(codEmpresa) = "01" Then tabAgentes = "AGENTES"

        hayDatosDistribucion = TieneDatosDistribucion(tabPedidosCli, NumeroVentaImprimir)

        Dim strSQLPedidosCli As String
        strSQLPedidosCli = "SELECT " & tabLineasPedidosCli & ".CODIGO_ARTICULO, " & tabLineasPedidosCli & ".DESCRIP_ARTBASE, " & _
                           tabLineasPedidosCli & ".USUARIO_CONSUMO, " & tabLineasPedidosCli & ".CENTRO_COSTE, " & _
                           tabLineasPedidosCli & ".NUMERO_PEDIDOCLI, " & tabLineasPedidosCli & ".FECHA_ENTREGA, " & _
                           tabLineasPedidosCli & ".FECHALISTOPREP, " & tabLineasPedidosCli & ".NUMERO_ENTREGAS, " & _
                           tabLineasPedidosCli & ".NUMERO_ENTREGAS_ACT, " & tabLineasPedidosCli & ".PORCENTAJE_IVA, " & _
                           tabLineasPedidosCli & ".TIPO_VENTA"
        ' NUMERO_ALBCLI is requested only from the temporary line table, and it is left
        ' unqualified.
        If esPresupuesto = False Then strSQLPedidosCli &= ", NUMERO_ALBCLI"
        strSQLPedidosCli = strSQLPedidosCli & " FROM " & tabLineasPedidosCli & " WHERE " & tabLineasPedidosCli & ".NUMERO_VENTA = " & NumeroVentaImprimir
        ' Both bounds apply only when primerPresupuesto is above zero. For example, sale 7 with
        ' bounds 5 and 9 passes, while bounds 8 and 9 make the query return nothing.
        If primerPresupuesto > 0 Then
            strSQLPedidosCli = strSQLPedidosCli & " AND " & tabLineasPedidosCli & ".NUMERO_VENTA >= " & primerPresupuesto
            strSQLPedidosCli = strSQLPedidosCli & " AND " & tabLineasPedidosCli & ".NUMERO_VENTA <= " & ultimoPresupuesto
        End If

        Dim dtrPedidosCli As DataTableReader = BD.ConsultaBD_DataTableReader(strSQLPedidosCli)
        ' Each returned line adds its rate, so rates 2 and 3 give 5. The supplier code and both
        ' delivery counts keep the values of the last row read, and a null count becomes 0.
        While dtrPedidosCli.Read
            PorcentajeIVa += dtrPedidosCli("PORCENTAJE_IVA")
            NombreProveedor = dtrPedidosCli("CODIGO_ARTICULO")
            NumeroEntregas = IIf(IsDBNull(dtrPedidosCli("NUMERO_ENTREGAS")), 0, dtrPedidosCli("NUMERO_ENTREGAS"))
            NumeroEntregaAct = IIf(IsDBNull(dtrPedidosCli("NUMERO_ENTREGAS_ACT")), 0, dtrPedidosCli("NUMERO_ENTREGAS_ACT"))
        End While
        dtrPedidosCli.Close()

        strSQLPedidosCli = "SELECT " & tabPedidosCli & ".OBSERVACIONES, " & tabPedidosCli & ".NOMBRE_AGENTE, " & _
                           tabPedidosCli & ".ALMACEN_DISTRIBUCION, " & tabPedidosCli & ".FECHA_ENTREGA, " & _
                           tabPedidosCli & ".NUMERO_PEDIDOCLI, " & tabPedidosCli & ".FECHALISTOPREP FROM " & _
                           tabPedidosCli & " WHERE " & tabPedidosCli & ".NUMERO_VENTA = " & NumeroVentaImprimir
        strSQLPedidosCli = strSQLPedidosCli & " AND " & tabPedidosCli & ".DATOS_DISTRIBUCION = " & ultimoPresupuesto

        dtrPedidosCli = BD.ConsultaBD_DataTableReader(strSQLPedidosCli)
        ' Only the first matching header row is used. With no match, observaciones stays empty and
        ' both dates keep their DateTime defaults. A null FECHALISTOPREP becomes the current time.
        If dtrPedidosCli.Read Then
            observaciones = IIf(IsDBNull(dtrPedidosCli("OBSERVACIONES")), "", dtrPedidosCli("OBSERVACIONES"))
            FechaEntrega = dtrPedidosCli("FECHA_ENTREGA")
            Fecha_Listo_Prep = IIf(IsDBNull(dtrPedidosCli("FECHALISTOPREP")), DateTime.Now, dtrPedidosCli("FECHALISTOPREP"))
        End If
        dtrPedidosCli.Close()

        ' Emitted rows come from the order-lines table whichever table pair was chosen above,
        ' keyed on primerPresupuesto rather than on NumeroVentaImprimir.
        strSQLPedidosCli = "SELECT * FROM GAS_LINEAS_PEDIDOS_CLI WHERE NUMERO_VENTA = " & primerPresupuesto

        dtrPedidosCli = BD.ConsultaBD_DataTableReader(strSQLPedidosCli)

        Dim datosTicket As DatosListados
        While dtrPedidosCli.Read

            datosTicket = New DatosListados

            ' Every row carries the sale number being printed, even though its line belongs to
            ' primerPresupuesto.
            datosTicket.Numerico1 = NumeroVentaImprimir
            datosTicket.Texto18 = dtrPedidosCli("LINEA")
            datosTicket.Texto19 = dtrPedidosCli("CODIGO_ARTICULO")

            datosTicket.Numerico3 = dtrPedidosCli("PORCENTAJE_IVA")

            ' The summed rate from the first query is the same on every row.
            datosTicket.Numerico2 = PorcentajeIVa
            ' Same product that Numerico7 below subtracts from the line amount.
            datosTicket.Numerico4 = dtrPedidosCli("PORCENTAJE_IVA") * PorcentajeIVa
            datosTicket.Texto22 = "ODT"

            'NOMBRE PROVEEDOR
            datosTicket.Texto21 = NombreProveedor

            datosTicket.Texto8 = observaciones

            datosTicket.Numerico5 = NumeroEntregas
            datosTicket.Numerico6 = NumeroEntregaAct

            datosTicket.Fecha1 = FechaEntrega

            ' The ready-for-preparation date is stored as day/month/year text, not as a date.
            datosTicket.Texto23 = Format(Fecha_Listo_Prep, "dd/MM/yyyy")

            Dim origen As String = IIf(IsDBNull(dtrPedidosCli("USUARIO_CONSUMO")), "", dtrPedidosCli("USUARIO_CONSUMO")) & " - " & _
                                   IIf(IsDBNull(dtrPedidosCli("CENTRO_COSTE")), "", dtrPedidosCli("CENTRO_COSTE")) & " - " & _
                                   IIf(IsDBNull(dtrPedidosCli("DEPARTAMENTO")), "", dtrPedidosCli("DEPARTAMENTO"))

            Dim ImporteEuros As Double = dtrPedidosCli("IMPORTE_EUROS")
            ' The listing shows the line's IMPORTE_EUROS less its own rate times the summed rate,
            ' e.g. 100 - 2 * 5 = 90. The stored amount is left as it is.
            datosTicket.Numerico7 = ImporteEuros - dtrPedidosCli("PORCENTAJE_IVA") * PorcentajeIVa

            listaVentaF.Add(datosTicket)
        End While

        ' Replaces the shared result; the list is empty when the third query returns no lines.
        listaResultado = listaVentaF

    End Sub

End Class
