' Loads the lines of one sale into gridVentas and keeps running money totals per product type on
' the form. VentasCliente builds a query over the sale, its active product lines, their products
' and workshop positions, and reads it through bd. It adds one grid row per result, showing nulls
' as empty text, and adds each row's price to one of four form-level totals. This method only ever
' adds to those totals and never clears them, so repeated calls keep accumulating.
Imports ConexionBD
Imports Utilidades

Partial Public Class frmHistorico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Connection object: its idCliente and tienda values narrow the query, and its reader call
    ''' supplies the rows.
    ''' </summary>
    Private bd As ConexionBD.ConexionBD

    ''' <summary>
    ''' Form-level sale type checked for every row; it is not read from the query, so all rows of
    ''' one call take the same branch.
    ''' </summary>
    Dim tipoProducto As String

    ''' <summary>
    ''' Running totals by product type; VentasCliente adds to them and never resets them.
    ''' </summary>
    Private cantVentasTotal As Double
    Private cantCompraTotales As Double
    Private cantVentasPendientes As Double
    Private cantVentasCobradas As Double

    ' Función que rellena el grid con las ventas
    Private Sub VentasCliente(ByVal idVenta As Long, generarVenta As Boolean, Optional ByVal esTicket As Boolean = False)
        Dim sqltipoVenta As String = ""
        Dim intLIMIT As String = cIntLimit

        ' The WHERE clause opens a parenthesis that is closed after the optional client and store
        ' filters. The LEFT JOINs keep a sale with no active product lines as a single row whose
        ' product columns are null.
        Dim sql As String = "SELECT ventas.id AS idVenta, ventas.fecha AS fechaVenta," + intLIMIT _
            + "	ventas.numFactura AS numFactura," + intLIMIT _
            + " 	productos.nombreProducto AS nombreProducto," + intLIMIT _
            + " 	productos_ventas.precio AS precioVenta," + intLIMIT _
            + " 	productos.tipo AS tipoProducto," + intLIMIT _
            + "	productos.iva AS iva," + intLIMIT _
            + "	productos.n_serie as NumSerie," + intLIMIT _
            + "	productos_ventas.matricula as Matricula," + intLIMIT _
            + " 	ventas.matriculasAdicionales as matAdic," + intLIMIT _
            + "	productos_ventas.id as idProductoVenta," + intLIMIT _
            + "	ventas.facturado as facturado," + intLIMIT _
            + "	ventas.tipoVenta as tipoVenta," + intLIMIT _
            + " posiciones_talleres.nombre_posicion as nombrePosTaller," + intLIMIT _
            + " ventas.requerimientos as requerimientos" + intLIMIT _
            + "	FROM ventas" + intLIMIT _
            + "	LEFT JOIN productos_ventas ON (productos_ventas.id_venta=ventas.id AND productos_ventas.id_tienda=ventas.id_tiendaVenta AND productos_ventas.activo=1)" + intLIMIT _
            + "	LEFT JOIN productos ON productos_ventas.idProducto=productos.id" + intLIMIT _
            + " LEFT JOIN posiciones_talleres ON posiciones_talleres.id = productos_ventas.idPosicionTaller" + intLIMIT _
            + " WHERE (ventas.id=" & idVenta


        ' The store filter is nested, so it applies only when a client is set; for example
        ' idCliente 5 and tienda 2 give WHERE (ventas.id=... AND ventas.idCliente=5 AND
        ' ventas.id_tiendaVenta=2).
        If bd.idCliente > 0 Then
            sql = sql & " AND ventas.idCliente=" & bd.idCliente
            If bd.tienda > 0 Then
                sql = sql & " AND ventas.id_tiendaVenta=" & bd.tienda
            End If
        End If

        sql = sql & ")" & intLIMIT _
        & " ORDER BY ventas.fecha DESC"

        Dim iFila As Integer = 0
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(sql)

        Do While dr.Read() = True

            ' Rows.Add returns the new row's index, which the With block uses to fill that row's
            ' cells.
            iFila = gridVentas.Rows.Add()

            With gridVentas.Rows(iFila)
                ' Each null column becomes an empty string, so the later ToString length checks
                ' work on every cell. The position name goes into nomProVenta and the product name
                ' into idCitaVenta.
                .Cells(colIdProductoVenta.Index).Value = IIf(IsDBNull(dr("idProductoVenta")), "", dr("idProductoVenta"))
                .Cells(colFechaVenta.Index).Value = IIf(IsDBNull(dr("fechaVenta")), "", dr("fechaVenta"))
                .Cells(colNumFacturaVenta.Index).Value = IIf(IsDBNull(dr("numFactura")), "", dr("numFactura"))
                .Cells(n_serVenta.Index).Value = IIf(IsDBNull(dr("NumSerie")), "", dr("NumSerie"))
                .Cells(matVenta.Index).Value = IIf(IsDBNull(dr("Matricula")), "", dr("Matricula"))
                .Cells(nomProVenta.Index).Value = IIf(IsDBNull(dr("nombrePosTaller")), "", dr("nombrePosTaller"))
                .Cells(idCitaVenta.Index).Value = IIf(IsDBNull(dr("nombreProducto")), "", dr("nombreProducto"))
                .Cells(PrecioVenta.Index).Value = IIf(IsDBNull(dr("precioVenta")), "", dr("precioVenta"))
                .Cells(ivaVenta.Index).Value = IIf(IsDBNull(dr("iva")), "", dr("iva"))
                .Cells(colMatAdicVenta.Index).Value = IIf(IsDBNull(dr("matAdic")), "", dr("matAdic"))
                .Cells(tipoProVenta.Index).Value = IIf(IsDBNull(dr("tipoProducto")), "", dr("tipoProducto"))
                .Cells(colRequerimientosVenta.Index).Value = IIf(IsDBNull(dr("requerimientos")), "", dr("requerimientos"))

                'Recuperamos el total de ventas que nos han devuelto.
                If tipoProducto = tiposventas.PRESUPUESTO Or tipoProducto = tiposventas.ANULADA _
                    Or tipoProducto = tiposventas.PEDIDO_VENTA Then
                    ' The invoiced flag and state are filled only when the form's sale type is
                    ' quote, cancelled or sales order; for any other type those cells stay empty.
                    .Cells(colFacturadoVenta.Index).Value = IIf(IsDBNull(dr("facturado")), "", dr("facturado"))
                    ' CLng needs a non-null idProductoVenta, so the state is only looked up when
                    ' the row has a product line.
                    If Not IsDBNull(dr("idProductoVenta")) Then
                        .Cells(colEstadoVenta.Index).Value = ObtenerEstadoVenta(tipoProducto, CLng(dr("idProductoVenta")))
                    End If

                End If

                ' An empty registration, including one that was null in the query, is shown as
                ' "Pendiente".
                If .Cells(matVenta.Index).Value.ToString.Length = 0 Then
                    .Cells(matVenta.Index).Value = "Pendiente"
                End If

                If .Cells(idCitaVenta.Index).Value.ToString.Length = 0 Then
                    .Cells(idCitaVenta.Index).Value = ""
                End If

                'Marcamos el color de las facturadas.
                .Cells(colFechaVenta.Index).Style.BackColor = Color.FromArgb(255, 255, 150)
                ' Both colours are set on every row, whatever the facturado value.
                .Cells(colFacturadoVenta.Index).Style.BackColor = Color.FromArgb(130, 200, 60)

                ' The type is uppercased before it is matched against the gc constants, and a type
                ' matching none of them adds nothing to any total. Example: two rows of type
                ' gcTipoServicio priced 10 and 25 add 35 to cantVentasCobradas and turn both type
                ' cells light green.
                Select Case UCase(.Cells(tipoProVenta.Index).Value)

                    Case gcTipoProducto
                        cantVentasTotal = cantVentasTotal + .Cells(PrecioVenta.Index).Value

                    Case gcTipoPendiente
                        cantVentasPendientes = cantVentasPendientes + .Cells(PrecioVenta.Index).Value

                    Case gcTipoCompra
                        cantCompraTotales = cantCompraTotales + .Cells(PrecioVenta.Index).Value

                    Case gcTipoServicio

                        cantVentasCobradas = cantVentasCobradas + .Cells(PrecioVenta.Index).Value
                        .Cells(tipoProVenta.Index).Style.BackColor = Color.LightGreen
                End Select

            End With


        Loop

        ' The reader is closed only after every row has been read.
        dr.Close()

    End Sub

End Class
