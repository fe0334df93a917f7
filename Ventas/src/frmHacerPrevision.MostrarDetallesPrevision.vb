' Loads the detail lines of one forecast record into gridDetalles and handles the Enter key inside
' that grid. The fields tipoPrev, idPrev and miConexion must be set before
' mostrarDetallesPrevision runs, because all three go straight into the query it builds. tipoPrev
' is used in two ways: it is compared with the open-state codes of several document classes, and
' it is inserted as the header table name in the FROM clause. Each row read is passed to
' AnadirLineaDetalle, which fills the grid.
Imports ConexionBD
Imports Utilidades
Imports FacturacionElectronicaPV
Imports ImpresionVentas
Imports Caja
Imports Ventas_Clientes
Imports Productos
Imports Servicios
Imports Clientes
Imports Vehiculos
Imports Listados
Imports Bancos
Imports EnvioEmail
Imports Agenda
Imports Tarifas
Imports Estadisticas

Partial Public Class frmHacerPrevision
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Connection that runs the detail query and returns its rows as a DataTableReader.
    ''' </summary>
    Private miConexion As ConexionBD.ConexionBD
    ''' <summary>
    ''' Compared against each class's codEstadoAbierto to choose the state filter and grid flags,
    ''' and also used as the name of the header table in the query.
    ''' </summary>
    Private tipoPrev As String
    ''' <summary>
    ''' Id of the header row, concatenated directly into the WHERE clause.
    ''' </summary>
    Private idPrev As Long

    ''' <summary>
    ''' Builds the state filter and the SQL, clears the grid, adds one row per detail line and
    ''' finally shows cmdGuardar only for open budgets.
    ''' </summary>
    Private Sub mostrarDetallesPrevision()
        ' Both start empty and the chain below assigns at most one of them; if tipoPrev matches
        ' none of the codes, both stay empty in the filter.
        Dim estadoAbierto As String = ""
        Dim estadoCerrado As String = ""

        'determinar estado a mostrar en cada grid
        If tipoPrev = New Presupuestos.clsPresupuestos().codEstadoAbierto Then
            estadoCerrado = New Presupuestos.clsPresupuestos().codEstadoCerradoPagado
        ElseIf tipoPrev = New Reservas.clsPedidos().codEstadoAbierto Then
            estadoCerrado = New Reservas.clsPedidos().codEstadoPendiente
        ElseIf tipoPrev = New Reservas.clsReservas().codEstadoAbierto Then
            estadoCerrado = New Reservas.clsReservas().codEstadoCerradoPagado
        ElseIf tipoPrev = New Reservas.clsPresupuestosReserva().codEstadoAbierto Then
            estadoAbierto = New Reservas.clsPresupuestosReserva().codEstadoCerradoPagado
        ElseIf tipoPrev = New Ventas.PendienteEntregar().codEstadoAbierto Then
            estadoCerrado = New Ventas.PendienteEntregar().codEstadoCerradoPagado
        End If

        'añadimos a cada parte los distintos estados según la prev a ver
        Dim strCriterioEstado As String = "AND (HP.estado = " & estadoAbierto & " OR HP.estado = " & estadoCerrado
        ' Reservations and reservation budgets replace the basic filter with a wider one that also
        ' accepts state codes from other document classes.
        If tipoPrev = New Reservas.clsReservas().codEstadoAbierto Then
            strCriterioEstado = "AND (HP.estado = " & estadoAbierto & " OR HP.estado = " & estadoCerrado &
                " OR HP.estado = " & New Presupuestos.clsPresupuestos().codEstadoCerradoPagado & ")"
        ElseIf tipoPrev = New Reservas.clsPresupuestosReserva().codEstadoAbierto Then
            strCriterioEstado = "AND (HP.estado = " & estadoAbierto & " OR HP.estado = " & estadoCerrado &
                " OR HP.estado = " & New Reservas.clsPedidos().codEstadoAbierto &
                " OR HP.estado = " & New Reservas.clsPedidos().codEstadoCerradoPagado &
                " OR HP.estado = " & New Reservas.clsReservas().codEstadoAbierto &
                " OR HP.estado = " & New Reservas.clsReservas().codEstadoCerradoPagado & ")"
        End If
        ' Appends the parenthesis that closes the group opened by "AND (".
        strCriterioEstado = strCriterioEstado & ")"

        ' Inner join to Detalles_Prev on the header id, with optional offer and delivery-note
        ' lines. A sale number and date come back only when the delivery-note line has a
        ' liquidation date. Ordering by numeroLineaPrev keeps grid rows in forecast line order.
        Dim cons As String = "SELECT tipoRef, idRef, refProducto, descripcion, cantidad, precioUd, descuento, " &
                                "ivaUd, subtotal, totalIva, total, numeroLineaPrev, aplicadoPromocion, aplicadoPromoAbonado, idPromocion, " &
                                "IIF(ISNULL(LA.fechaLiquidacion), NULL, LA.numeroVenta) AS numVenta, " &
                                "IIF(ISNULL(LA.fechaLiquidacion), NULL, LA.fechaLiquidacion) AS fechaVenta " &
                                "FROM ((" & tipoPrev & " AS HP " &
                                    "INNER JOIN Detalles_Prev AS DP ON HP.id=DP.idPrev) " &
                                    "LEFT JOIN Ofertas AS OF ON DP.idOferta= OF.id) " &
                                    "LEFT JOIN lineasAlbaranVenta AS LA ON LA.idLineaPrev=DP.numeroLineaPrev " &
                                "WHERE HP.id=" & idPrev & " " & strCriterioEstado & " " &
                                "ORDER BY numeroLineaPrev"
        Dim reader As DataTableReader = miConexion.ConsultaBD_DataTableReader(cons)
        ' Clearing first stops a repeated call from duplicating rows.
        gridDetalles.Rows.Clear()
        While reader.Read
            ' Zero and the default Date mean no linked sale; for reservation budgets they stay at
            ' these defaults even when the query returns a sale.
            Dim idAlbaran As Long = 0
            Dim fechaHoraAlbaran As New Date
            If tipoPrev <> New Reservas.clsPresupuestosReserva().codEstadoAbierto Then
                If IsDBNull(reader("numVenta")) = False Then idAlbaran = reader("numVenta")
                If IsDBNull(reader("fechaVenta")) = False Then fechaHoraAlbaran = reader("fechaVenta")
            End If
            ' Two flag arguments depend on tipoPrev. The first is aplicadoPromoAbonado for
            ' reservations and False otherwise. The second is cantidad for budgets,
            ' aplicadoPromoAbonado for orders and False otherwise. IIf evaluates both branches, so
            ' every referenced column is read for each row.
            AnadirLineaDetalle(reader("numeroLineaPrev"), reader("tipoRef"), reader("refProducto"), reader("descripcion"),
                               Ofertas.QuitarTextoPromo(IIf(IsDBNull(reader("InfoPromocion")), "", reader("InfoPromocion"))), reader("cantidad"), reader("precioUd"),
                               reader("descuento"), reader("ivaUd"), reader("subtotal"), reader("totalIva"), reader("total"), reader("idRef"),
                               reader("aplicadoPromocion"), reader("idPromocion"),
                               IIf(tipoPrev = New Reservas.clsReservas().codEstadoAbierto,
                                   reader("aplicadoPromoAbonado"), False),
                               IIf(tipoPrev = New Presupuestos.clsPresupuestos().codEstadoAbierto,
                                   reader("cantidad"), IIf(tipoPrev = New Reservas.clsPedidos().codEstadoAbierto, reader("aplicadoPromoAbonado"), False)),
                               idAlbaran, fechaHoraAlbaran
            )
        End While

        'si es presupuesto abierto se debe poder añadir a la prevision seleccionada
        cmdGuardar.Visible = (tipoPrev = New Presupuestos.clsPresupuestos().codEstadoAbierto)
    End Sub

    ''' <summary>
    ''' Handles Enter only when the current cell of gridDetalles is in the cantidad column, moving
    ''' the current cell to the next visible column to the right.
    ''' </summary>
    Private Sub gridDatos_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Convert.ToChar(System.Windows.Forms.Keys.Enter) Then
            'si la columna seleccionada es cantidad, saltamos a la siguiente de todas formas
            If gridDetalles.CurrentCell.ColumnIndex = gridDetalles.Columns("cantidad").Index Then
                ' The offset starts at 1, the column just after cantidad, and grows while the
                ' candidate cell is hidden.
                Dim contColumnas As Integer = 1
                'buscamos una columna N hasta la derecha que sea visible
                While gridDetalles.CurrentRow.Cells(gridDetalles.CurrentCell.ColumnIndex + contColumnas).Visible = False
                    contColumnas = contColumnas + 1
                End While
                ' Setting CurrentCell and then Focus leaves the grid ready for input in the new
                ' cell.
                gridDetalles.CurrentCell = gridDetalles.CurrentRow.Cells(gridDetalles.CurrentCell.ColumnIndex + contColumnas)
                gridDetalles.Focus()
            Else
            End If
        End If
    End Sub

End Class
