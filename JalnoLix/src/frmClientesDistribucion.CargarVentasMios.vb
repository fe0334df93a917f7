Imports System.Data.OleDb
Imports System.IO
Imports Utilidades.Llamadas
Imports Utilidades.Conversor
Imports Utilidades.GestionFicheros
Imports ConexionBD.ConexionBD
Imports System.Security.Cryptography
Imports EnvioEmail
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Drawing2D
Imports System.ServiceModel
Imports Comprobaciones.Cifrar_Descifrar
Imports ConexionODBC.ConexionODBC

Partial Public Class frmClientesDistribucion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills gridVentas with the sales for the current codigo and then merges in the order
    ''' annotations. Each sale row is enriched through extra queries before binding. After that,
    ''' columns are ordered and cells are coloured according to tipoVentana.
    ''' </summary>
    Private Sub Cargar_DataGridView_Ventas_Mios()
        lblFormaPago.Text = ""
        ' Errors are ignored only while these two columns are hidden, so a missing column cannot
        ' stop the load. Normal error handling resumes right after.
        On Error Resume Next
        gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "suministroCompleto")).Visible = False
        gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "estadoFactura")).Visible = False
        On Error GoTo 0

        ' These are the defaults for the stock field names and the stock table. The sale types
        ' below replace them before the per-sale query at 630 uses them.
        Dim campoMostrar As String = "codigoStock"
        Dim campoMostrarDescripcion As String = "descripcion"
        Dim tablastock As String = "stockAlmacen"
        Dim whereExtra As String = ""
        Dim desde As String = ""
        Dim desdeBD As String = ""


        ' A codigo of -1 means nothing is loaded, so the grid is unbound at 760. The column layout
        ' and colouring below still run in both cases.
        If codigo > -1 Then

            If sololectura AndAlso varGeneral.idCliente = 1 Then ' DEL CLIENTE ABIERTO
                whereExtra = "and solotengovehiculo=1"
            End If

            ' Later settings override earlier ones for the same column, so agencia and
            ' estadoFactura end up hidden unless a sale-type branch shows them again.
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "fechaDatosTarjeta")).Visible = True
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "agencia")).Visible = True
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "fechaHora")).Visible = True
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "observaciones")).Visible = True
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "codigoCliente")).Visible = False
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "npedido")).Visible = True
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "bloqueada")).Visible = True
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "codigoContrato")).Visible = False
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "completada")).Visible = False
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "codigoAlmacenFallo")).Visible = False
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "codigoAlmacenPedido")).Visible = False
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "estadoFactura")).Visible = False
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "agencia")).Visible = False

            ' += keeps any read-only filter already set and adds the requirement that
            ' estadoFactura is not empty.
            If tipoVentana = "VENTAS BRATAVEX" Then

                campoMostrar = "codigoStock"
                campoMostrarDescripcion = "descripcion"
                tablastock = "stockAlmacen2"
                whereExtra += " and estadoFactura<>''"

                gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "suministroCompleto")).Visible = True
                gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "bloqueada")).Visible = False
                gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "agencia")).Visible = False
                gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "fechaHora")).Visible = False
                gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "estadoFactura")).Visible = True
                gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "fechaDatosTarjeta")).Visible = False
                gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "observaciones")).Visible = False
                ' desde and desdeBD are joined with no separator, directly before "=" and codigo
                ' in the where clause at 608.
                desde = "Bratavex Albaran Venta"
                desdeBD = "VentasBratavex"

            ElseIf tipoVentana = "VENTAS MINETIX" Then

                campoMostrar = "codigoStock"
                campoMostrarDescripcion = "descripcion"
                tablastock = "stockAlmacen3"
                whereExtra = whereExtra & " and estadoFactura<>''"

                gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "suministroCompleto")).Visible = True
                gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "observaciones")).Visible = False
                gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "agencia")).Visible = False
                gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "fechaHora")).Visible = False
                gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "fechaDatosTarjeta")).Visible = False
                gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "estadoFactura")).Visible = True

                desde = "Branorio Albaran Venta"
                desdeBD = "VentasMineTix"
            ElseIf tipoVentana = "MIS VENTAS" Then

                ' The same combined code-and-description field serves as both key and description.
                ' The stock table becomes a derived subquery, which 630 aliases as stockTabla and
                ' joins on codigoStock.
                campoMostrar = "codigoDescripcionStock"
                campoMostrarDescripcion = "codigoDescripcionStock"
                tablastock = "(select stockAlmacen.codigo as codigoStock, stockAlmacenproveedores.nombre as descripcionProveedor, stockAlmacen.descripcion as descripcion ,CONCAT(stockAlmacen.codigo,' ', stockAlmacen.descripcion) as codigoDescripcionStock from stockAlmacenProveedores inner join stockAlmacen on stockAlmacenProveedores.codigo=stockAlmacen.codigoProveedor)"

            End If

            Dim observacionesVenta = txtNombre.Text
            ' Backslashes and single quotes are doubled so the name fits inside the quoted LIKE
            ' literal: it's becomes it''s. No wildcards are added, so it matches exactly unless
            ' the text holds % or _.
            observacionesVenta = observacionesVenta.Replace("\", "\\").Replace("'", "''")
            Dim consultaSql As String
            consultaSql = "select idTarjeta,archivoAdjunta, fechaDatosTarjeta, agencia, formapago.formapago as nombrepago, clientes.fechabaja as clientefechabaja, clientes.nombre as nombrecliente, ventas.codigo as codigoventa, concat(left(descripcionVenta,50),'') as descripcionVenta,ventas.fechaHora as fechahoraventaformateada, " &
            "ventas.fechahora as fechahoraventa, ventas.codigoCliente as codigoCliente, bloqueada, empleados.nombre as nombreEmpleado, npedido, codigoContrato, observaciones, ventas.completada," &
            " ventas.codigoAlmacenFallo as idAlmacenFallo, ventas.codigoAlmacenFallo as codigoAlmacenFallo, ventas.codigoAlmacenpedido as idAlmacenPedido, ventas.codigoalmacenpedido as codigoAlmacenPedido, ventas.suministroCompleto, ventas.estadoFactura " &
            "from Ventas left join formapago on ventas.idFormaPago=formapago.idFormaPago inner join empleados on empleados.idEmpleado=ventas.empleado left join clientes on ventas.codigoCliente=clientes.codigo " &
            "where observaciones like '" & observacionesVenta & "' AND " & desde & desdeBD & "=" & codigo

            ' The client filter applies only for ids above -1, and the store filter only together
            ' with it.
            If varGeneral.idCliente > -1 Then ' EN CUALQUIER CASO MOSTRARÁ LAS VENTAS
                consultaSql += " and clientes.codigo=" & varGeneral.idCliente

                If varGeneral.tienda > -1 Then ' EN CUALQUIER CASO MOSTRARÁ LAS VENTAS
                    consultaSql += " and clientes.idtienda=" & varGeneral.tienda
                End If
            End If

            ' whereExtra goes last, and at most 500 sales are returned, ordered by idtarjeta.
            consultaSql = consultaSql & " " & whereExtra & " order by idtarjeta ASC limit 500"
            ' A DataTable is used so the rows can be changed before they are bound to the grid.
            Dim dtVentas = varGeneral.ConsultaBD_DataTable(consultaSql)
            For Each row As DataRow In dtVentas.Rows

                Dim numUnidadesServidas As Long = 0
                Dim numUnidadesPendientes As Long = 0
                Dim descripcionArticulos As String = ""

                ' Reads the article lines of one sale by joining cajascompo to the chosen stock
                ' table on campoMostrar.
                consultaSql = "SELECT caja," & campoMostrarDescripcion & "," & campoMostrar & " FROM " & tablastock & " AS stockTabla INNER JOIN cajascompo ON CajasCompo." & campoMostrar & "=stockTabla.codigoStock WHERE(cajascompo.idVentas =" & row("codigoventa") & ")"
                Using dtr As OleDbDataReader = varGeneral.ConsultaBD(consultaSql)


                While dtr.Read

                    descripcionArticulos += dtr("caja") & "*" & dtr(campoMostrarDescripcion) & "*"

                    If tipoVentana = "VENTAS BRATAVEX" Or tipoVentana = "VENTAS MINETIX" Or tipoVentana = "MIS VENTAS" Then

                        ' Each line overwrites the count, so the last line read decides it. A null
                        ' gives 0.
                        numUnidadesServidas = IIf(IsDBNull(dtr("completada")), 0, dtr("completada"))
                    End If

                    If tipoVentana = "VENTAS BRATAVEX" Or tipoVentana = "MIS VENTAS" Then

                        ' VENTAS MINETIX is left out here, so its pending count stays 0.
                        numUnidadesPendientes = IIf(IsDBNull(dtr("bloqueada")), 0, dtr("bloqueada"))
                    End If

                End While
                dtr.Close()
                End Using

                If tipoVentana = "VENTAS BRATAVEX" Or tipoVentana = "VENTAS MINETIX" Or tipoVentana = "MIS VENTAS" Then

                    ' Only a positive count replaces the row's value; 0 leaves the value read from
                    ' ventas.
                    If numUnidadesServidas > 0 Then
                        row("completada") = numUnidadesServidas

                        If tipoVentana = "VENTAS BRATAVEX" Then
                            ' The order number is looked up from the served count, and only a
                            ' positive result replaces codigoAlmacenFallo.
                            Dim NumeroOT As Long = ObtenerNumOT(numUnidadesServidas)

                            If NumeroOT > 0 Then
                                row("codigoAlmacenFallo") = NumeroOT
                            End If
                        End If
                    End If
                End If

                If tipoVentana = "VENTAS BRATAVEX" Or tipoVentana = "MIS VENTAS" Then
                    If numUnidadesPendientes > 0 Then
                        row("codigoAlmacenPedido") = numUnidadesPendientes
                    End If
                End If

                ' Short results are ignored: "2*A*" (length 4) becomes "2*A", but a string of 3
                ' characters or fewer leaves observaciones unchanged.
                If descripcionArticulos.Length > 3 Then
                    row("observaciones") = descripcionArticulos.Substring(0, descripcionArticulos.Length - 1)
                End If

                If tipoVentana = "VENTAS BRATAVEX" Or tipoVentana = "MIS VENTAS" Then

                    Dim nombreArchivoFichero As String = NombreFicheroAdjunto(tipoVentana, row("codigoventa"))

                    ' An empty attachment name is shown as "NO".
                    row("archivoAdjunta") = IIf(nombreArchivoFichero.Length = 0, "NO", nombreArchivoFichero)

                End If

                If tipoVentana = "VENTAS MINETIX" Then

                    descripcionArticulos = ""
                    consultaSql = "select cajas.caja from cajas where cajas.idVentas=" & row("codigoventa") & " limit 0,1"
                    Dim dtr As OleDbDataReader = varGeneral.ConsultaBD(consultaSql)

                    If dtr.Read Then
                        descripcionArticulos = IIf(IsDBNull(dtr("caja")), "", dtr("caja"))
                    End If
                    dtr.Close()

                    ' Longer values keep 99 characters: 150 characters are cut to 99, while
                    ' exactly 100 are kept whole.
                    If descripcionArticulos.Length > 100 Then
                        descripcionArticulos = descripcionArticulos.Substring(0, 99)
                    End If
                    row("observaciones") = descripcionArticulos

                End If

                ' Only in the read-only view for client 1 are status codes turned into text. Code
                ' 1 becomes "PEDIDO PENDIENTE" in estadoFactura, and code 2 writes "BLOQUEADO" to
                ' suministroCompleto while estadoFactura stays as it was.
                If sololectura AndAlso varGeneral.idCliente = 1 Then

                    If tipoVentana = "VENTAS BRATAVEX" Then
                        If Not IsDBNull(row("estadoFactura")) Then
                            If row("estadoFactura") = 1 Then
                                row("estadoFactura") = "PEDIDO PENDIENTE"
                            ElseIf row("estadoFactura") = 2 Then
                                row("suministroCompleto") = "BLOQUEADO"
                            End If
                        End If

                    End If

                End If
            Next

            ' Reads the annotations linked to the sales that match the same name pattern, exposing
            ' campoMostrar and campoMostrarDescripcion under fixed aliases.
            consultaSql = "select observaciones ," & campoMostrar & " as codigoStock, " & campoMostrarDescripcion & " as descripcionArticulo,concat(tiposalidas.tiposalida,' ', anotacionesordenes.descripcion) as descripcion, numordenpreparacion as numOrden, file as fichero, anotacionesordenes.fechaHora,empleados.nombre as nombreEmpleado " &
            "from  (((((anotacionesordenes left join ventas on anotacionesordenes.ventas=ventas.codigo) left join clientes on ventas.codigocliente=clientes.codigo)inner join empleados on empleados.idEmpleado=anotacionesordenes.idEmpleado)  left join tiposalidas on anotacionesordenes.codigo=tiposalidas.codigo)) " &
            "where ventas.observaciones like '" & observacionesVenta & "'and observaciones like '" & observacionesVenta & "'"
            If varGeneral.idCliente > -1 Then
                consultaSql = consultaSql & " and clientes.codigo=" & varGeneral.idCliente
                If varGeneral.tienda > -1 Then
                    consultaSql = consultaSql & " and clientes.idtienda=" & varGeneral.tienda
                End If
            End If

            ' For BRATAVEX, loose ventasbratavex rows are added through UNION with blank
            ' placeholder columns and no ordering. The other types are sorted by fechahora.
            If tipoVentana = "VENTAS BRATAVEX" Then
                consultaSql = consultaSql & " UNION select observaciones ,  '' as codigoStock,'' as descripcionArticulo,'' as descripcion, '' as numOrden,  '' as file, " &
                    "fechahoraventa as fechahora,'' as nombreEmpleado from ventasbratavex where codigoalmacenFallo=0 and observaciones like '" & observacionesVenta & "' and numordenpreparacion=0 and idarticulo=0 and idvariante=0"
            Else
                consultaSql = consultaSql & " ORDER BY fechahora ASC"
            End If

            Dim dtAnotaciones = varGeneral.ConsultaBD_DataTable(consultaSql)

            For Each row As DataRow In dtAnotaciones.Rows

                Dim nombresProveedor As String = ""
                ' Finds the supplier names whose anotacionesordenpreparacion.codigo equals this
                ' row's descripcion, passed as a quoted literal.
                consultaSql = "SELECT anotacionesordenpreparacion.idProveedor, proveedores.nombre FROM proveedores INNER JOIN anotacionesordenpreparacion ON proveedores.codigo = anotacionesordenpreparacion.idProveedor " & "WHERE anotacionesordenpreparacion.codigo=" & LiteralTextoSql(row("descripcion"))
                Dim dtr As OleDbDataReader = varGeneral.ConsultaBD(consultaSql)

                While dtr.Read
                    ' Names are collected as "name* ". For example "Norte* Sur* " loses its last
                    ' two characters and becomes "Norte* Sur".
                    nombresProveedor += dtr("nombre") & "* "
                End While
                dtr.Close()

                ' A single name of one character gives length 3, so descripcion keeps its original
                ' value.
                If nombresProveedor.Length > 3 Then
                    row("descripcion") = nombresProveedor.Substring(0, nombresProveedor.Length - 2)
                End If

            Next

            ' Annotation rows are appended after the sales, and columns that only the annotations
            ' have are added to the table.
            dtVentas.Merge(dtAnotaciones)

            gridVentas.DataSource = dtVentas

        Else
            gridVentas.DataSource = Nothing
        End If

        ' Display order is set by column name for each sale type. Each branch places the OT column
        ' first and the article column last.
        If tipoVentana = "VENTAS BRATAVEX" Then

            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "codigoAlmacenFallo")).DisplayIndex = 0 'OT
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "codigo")).DisplayIndex = 1 'Código
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "estadoFactura")).DisplayIndex = 2 'estadoFactura
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "codigoAlmacenpedido")).DisplayIndex = 3 'Pendientes
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "completada")).DisplayIndex = 4 'Completada=Servido
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "bloqueada")).DisplayIndex = 5 'Bloqueada=Suministro
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "suministroCompleto")).DisplayIndex = 6 'Suministro
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "nombreEmpleado")).DisplayIndex = 7 'Empleado
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "observaciones")).DisplayIndex = 8 'Artículo

        ElseIf tipoVentana = "VENTAS MINETIX" Then

            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "codigoAlmacenFallo")).DisplayIndex = 0 'OT
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "codigo")).DisplayIndex = 1 'Código
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "estadoFactura")).DisplayIndex = 2 'estadoFactura
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "bloqueada")).DisplayIndex = 3 'Suministro
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "codigoAlmacenpedido")).DisplayIndex = 4 'Pendientes
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "nombreEmpleado")).DisplayIndex = 5 'Empleado
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "observaciones")).DisplayIndex = 6 'Artículo

        ElseIf tipoVentana = "VENTAS CONFORT" Then

            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "codigoAlmacenFallo")).DisplayIndex = 0 'OT
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "codigo")).DisplayIndex = 1 'Código
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "estadoFactura")).DisplayIndex = 2 'estadoFactura
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "codigoAlmacenpedido")).DisplayIndex = 3 'Pendientes
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "bloqueada")).DisplayIndex = 4 'Bloqueada
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "suministroCompleto")).DisplayIndex = 5 'Suministro
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "nombreEmpleado")).DisplayIndex = 6 'Empleado
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "observaciones")).DisplayIndex = 7 'Artículo

        ElseIf tipoVentana = "MIS VENTAS" Then

            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "codigoAlmacenFallo")).DisplayIndex = 0 'OT
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "codigo")).DisplayIndex = 1 'Código
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "estadoFactura")).DisplayIndex = 2 'estadoFactura
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "codigoAlmacenpedido")).DisplayIndex = 3 'Pendientes
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "completada")).DisplayIndex = 4 'Completada=Servido
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "bloqueada")).DisplayIndex = 5 'Bloqueada=Suministro
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "nombreEmpleado")).DisplayIndex = 6 'Empleado
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "observaciones")).DisplayIndex = 7 'Artículo

        Else

            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "codigoAlmacenFallo")).DisplayIndex = 0 'OT
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "codigo")).DisplayIndex = 1 'Código
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "estadoFactura")).DisplayIndex = 2 'estadoFactura
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "suministroCompleto")).DisplayIndex = 3 'Suministro
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "bloqueada")).DisplayIndex = 4 'Bloqueada
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "nombreEmpleado")).DisplayIndex = 5 'Empleado
            gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "observaciones")).DisplayIndex = 6 'Artículo

        End If

        ' In the read-only view for client 1, every estadoFactura cell that does not start with
        ' "PEDIDO PENDIENTE" turns yellow. Rows converted at 708 therefore keep the default
        ' colour.
        If sololectura AndAlso varGeneral.idCliente = 1 Then

            For Each r As DataGridViewRow In gridVentas.Rows
                If Not Strings.Left(Convert.ToString(r.Cells("estadoFactura").Value), 16) = "PEDIDO PENDIENTE" Then
                    r.Cells("estadoFactura").Style.BackColor = Color.Yellow
                End If
            Next

        End If

        For Each row As DataGridViewRow In gridVentas.Rows
            ' This runs after the yellow pass, so observaciones starting with "***" or "A*" turns
            ' estadoFactura green even over yellow.
            If Strings.Left(Convert.ToString(row.Cells("observaciones").Value), 3) = "***" Or Strings.Left(Convert.ToString(row.Cells("observaciones").Value), 2) = "A*" Then
                row.Cells("estadoFactura").Style.BackColor = Color.LightGreen
            End If
        Next

        For Each col As DataGridViewColumn In gridVentas.Columns

            ' Every header is centred except the observaciones and nombreEmpleado headers.
            If col.Index = gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "observaciones")).Index Or gridVentas.Columns(DamePosicionColumnaMia(gridVentas.Columns, "nombreEmpleado")).Index = col.Index Then
                Continue For
            End If

            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

    End Sub

    ''' <summary>
    ''' Wraps the value in single quotes after doubling backslashes and single quotes, so it's
    ''' becomes 'it''s'. A null or DBNull value gives ''.
    ''' </summary>
    Private Shared Function LiteralTextoSql(valor As Object) As String
        Return "'" & Convert.ToString(valor).Replace("\", "\\").Replace("'", "''") & "'"
    End Function


End Class
