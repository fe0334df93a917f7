' Loads receipt data for a client or contact into DataGridViews. Both routines choose the table,
' key column and join column by whether IdEntidad is "contacto". Each builds a query that joins
' receipts, sales invoices and stores against that entity, narrowed by the connection's idCliente
' and tienda when those are above -1. CargarTablaPendientes fills its own DataTable with a summary
' row and per-receipt rows, computes a running balance, sets the ByRef header total and status,
' then binds the grid. CargarTablaFacturado binds the query result directly.
Imports ConexionBD
Imports ConexionODBC
Imports Utilidades

Namespace Global.Clientes
Partial Public Class frmClientes
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    ''' <summary>
    ''' When set, both queries select distinct rows with idVista/Vista aliases instead of
    ''' idEntidad/Entidad.
    ''' </summary>
    Private _crearVista As Boolean
    Private _conexion As ConexionBD.ConexionBD
    Private _IdEntidad As String
#End Region

#Region "Metodos"
    ''' <summary>
    ''' Fills dg with receipts that are not in controversy, and returns through the ByRef parameters
    ''' the header amount and a status of "Impagado" or "Al corriente".
    ''' </summary>
    Friend Sub CargarTablaPendientes(conexion As ConexionBD.ConexionBD, IdEntidad As String, idCliente As Long, ByVal dg As DataGridView, ByRef Total As Double, ByRef FechaFin As String)

        Dim TablaEntidad As String = "clientes"
        Dim idEntidad_Old As String = "cliente"
        Dim idColumna As String = "idCliente"

        ' Any value other than "contacto" keeps the clients table and columns.
        If IdEntidad = "contacto" Then
            TablaEntidad = "contactos"
            idEntidad_Old = "contacto"
            idColumna = "idContacto"
        End If

        Dim sql As String = ""
        ' Without GROUP BY this aggregate yields one row even when nothing matches, so suma and
        ' fecha1 may come back as DBNull. Unlike the detail query, it is not narrowed by the
        ' connection's client or store.
        sql = "select sum(importe) as suma, max(idFacturaVenta) as idFacturaVenta, max(falta) as fecha1 from recibos" +
            " where fechaControversia is null and idFacturaVenta is not null and " + idColumna + " = " + CStr(idCliente)

        'cargamos las columnas y el nombre para la cabecera
        Dim DT As New DataTable
        Dim Dc As DataColumn = Nothing
        Dc = DT.Columns.Add("idControversia")
        Dc = DT.Columns.Add("Tienda")
        Dc = DT.Columns.Add("Recibos pendientes")
        Dc = DT.Columns.Add("Total")
        DT.Columns.Add("Importe")
        Dc = DT.Columns.Add("Acumulado")
        Dc = DT.Columns.Add("Fecha1")
        Dc = DT.Columns.Add("N. Factura")
        DT.Columns.Add("idRecibo")
        Dc = DT.Columns.Add("Fecha")
        DT.Columns.Add("fechaVto")

        ' The reader is closed before the variable is reused for the detail query.
        Dim dr As OleDb.OleDbDataReader = conexion.ConsultaBD(sql)
        Dim sqlFiltro As String
        Dim sqlCampos As String

        If dr.Read Then
            'agregamos los otros recibos
            Dim drA As DataRow = DT.NewRow

            ' Null checks guard against no matching receipts; the first query leaves
            ' idFacturaVenta null in that case too.
            If Not IsDBNull(dr("suma")) Then drA("Total") = Math.Round(dr("suma"), DL, MidpointRounding.AwayFromZero)
            drA("idControversia") = dr("idFacturaVenta")
            If Not IsDBNull(dr("fecha1")) Then drA("fecha1") = Format(dr("fecha1"), "dd/MM/yyyy")
            ' A zero Importe and -1 markers set this summary row apart from real receipts.
            drA("Importe") = Math.Round(0, DL, MidpointRounding.AwayFromZero)
            drA("N. factura") = -1
            drA("idRecibo") = -1
            DT.Rows.Add(drA)
        End If
        dr.Close()

        ' The subquery is left open here and closed by the ") and" in the main query, so appended
        ' filters stay inside it; "1 = 1" lets every filter start with "and".
        sqlFiltro = " and fac.idTienda in (select idTienda from tiendas where 1 = 1"
        ' The store filter applies only when a client filter is also present.
        If conexion.idCliente > -1 Then
            sqlFiltro = sqlFiltro + " and idCliente = " + CStr(conexion.idCliente)
            If conexion.tienda > -1 Then sqlFiltro = sqlFiltro + " and idTienda = " + CStr(conexion.tienda)
        End If

        sqlCampos = TablaEntidad + "." + idEntidad_Old + " as idEntidad, " + TablaEntidad + ".nombre as Entidad"
        If _crearVista Then sqlCampos = "distinct " + TablaEntidad + "." + idEntidad_Old + " as idVista, " + TablaEntidad + ".nombre as Vista"

        ' Receipts are cross-joined with the entity table through the WHERE clause only, so every
        ' receipt from the allowed stores is paired with the one matching entity row.
        sql = "select " + sqlCampos + ", " + TablaEntidad + ".direccion, " + TablaEntidad + ".poblacion, " +
            TablaEntidad + ".provincia, " + TablaEntidad + ".email, " + TablaEntidad + ".telefono, " +
            TablaEntidad + ".movil, " + TablaEntidad + ".nif, " + TablaEntidad +
            ".observaciones, fac.idFacturaVenta as idControversia, rec.falta as fecha1" +
            ", rec.importe - rec.importeCobrado as `recibos pendientes`, rec.importe as Importe, 0 as acumulado" +
            ", tie.Nombre as Tienda, concat('(',fac.numserie,') ',fac.numfactura) as `n. factura`" +
            ", rec.idRecibo, rec.falta as Fecha, rec.fechaVto" +
            " from recibos rec inner join facturasVenta fac on fac.idFacturaVenta = rec.idFacturaVenta" +
            " inner join tiendas tie on tie.idTienda = fac.idTienda, " +
            TablaEntidad + " where rec.fechaControversia is null" + sqlFiltro + ") and " +
            TablaEntidad + ".activo = 1 and " + TablaEntidad + "." + idEntidad_Old + " = " + CStr(idCliente) +
            " and ifnull(" + TablaEntidad + ".baja, 0) = 0"
        If conexion.idCliente > -1 Then
            sql = sql + " and " + TablaEntidad + ".idCliente = " + CStr(conexion.idCliente)
            If conexion.tienda > -1 Then sql = sql + " and " + TablaEntidad + ".idTienda = " + CStr(conexion.tienda)
        End If

        ' Ordering by due date makes the running balance below accumulate in due-date order.
        sql = sql + " order by " + TablaEntidad + ".nombre, fechaVto"

        dr = conexion.ConsultaBD(sql)

        'cargamos el resto de los datos
        Dim drDetalle As DataRow
        Do While dr.Read
            drDetalle = DT.NewRow
            drDetalle("idControversia") = dr("idControversia")
            ' DataRow column lookups fall back to a case-insensitive match, so "fecha1" and "n.
            ' factura" resolve to the columns added above.
            drDetalle("fecha1") = Format(dr("fecha1"), "dd/MM/yyyy")
            drDetalle("recibos pendientes") = Math.Round(dr("recibos pendientes"), DL, MidpointRounding.AwayFromZero)
            drDetalle("Importe") = Math.Round(dr("Importe"), DL, MidpointRounding.AwayFromZero)
            drDetalle("Acumulado") = dr("acumulado")
            drDetalle("Tienda") = dr("Tienda")
            drDetalle("n. factura") = dr("n. factura")
            drDetalle("idrecibo") = dr("idRecibo")
            drDetalle("Fecha") = dr("Fecha")
            drDetalle("fechaVto") = dr("fechaVto")
            DT.Rows.Add(drDetalle)
        Loop
        dr.Close()

        'calculamos el acumulado
        Dim imporA As Double = 0
        Dim Acumulado As Double = 0
        ' The summary row has no pending amount, so it is skipped and gets the current balance of
        ' 0. For receipts of 100 with 40 pending and then 50 with 0 pending, Acumulado goes 100
        ' then 150, and imporA goes 100 - 40 = 60 and then 60 + 50 = 110.
        For Each r As DataRow In DT.Rows
            If Not IsDBNull(r("recibos pendientes")) Then
                Acumulado = Acumulado + r("Importe")
                If r("recibos pendientes") > 0 Then
                    imporA = Acumulado - r("recibos pendientes")
                Else
                    imporA = imporA + r("Importe")
                End If
            End If
            ' imporA carries over from the previous row, so a row without a pending amount shows
            ' the last balance.
            r("acumulado") = Math.Round(imporA, DL, MidpointRounding.AwayFromZero)
            If Not IsDBNull(r("IdRecibo")) Then
                ' This overwrites the Total column, including the summed value on the summary row,
                ' because its idRecibo is -1 and not null.
                r("total") = TotalRecibo(r("IdRecibo"))
            End If
        Next

        'calculamos el total utilizado en la cabecera
        Dim ImpFact As Double = 0
        ImpFact = TotalFacturacion(idCliente, IdEntidad)
        Dim ImpCta As Double = 0
        ImpCta = Importe_cta_cliente(idCliente, IdEntidad, conexion)
        ' The header amount comes from the two helper results and is independent of the grid rows.
        Total = ImpFact - ImpCta

        dg.DataSource = DT
        ' The status depends only on the balance left after the last row in due-date order.
        If imporA < 0 Then
            FechaFin = "Impagado"
        Else
            FechaFin = "Al corriente"
        End If

    End Sub
    ''' <summary>
    ''' This uses the same receipt query, but it filters the entity by fechaBaja being null and
    ''' bloqueado = 0 instead of baja, and shows the raw rows without a summary row, running balance
    ''' or header values.
    ''' </summary>
    Friend Sub CargarTablaFacturado(conexion As ConexionBD.ConexionBD, IdEntidad As String, idCliente As Long, ByVal dg As DataGridView)

        Dim TablaEntidad As String = "clientes"
        Dim idEntidad_Old As String = "cliente"
        Dim idColumna As String = "idCliente"

        If IdEntidad = "contacto" Then
            TablaEntidad = "contactos"
            idEntidad_Old = "contacto"
            idColumna = "idContacto"
        End If

        Dim sql As String = ""
        ' As above, the parenthesis opened here is closed inside the main query string.
        Dim sqlFiltro As String = " and fac.idTienda in (select idTienda from tiendas where 1 = 1"
        If conexion.idCliente > -1 Then
            sqlFiltro = sqlFiltro + " and idCliente = " + CStr(conexion.idCliente)
            If conexion.tienda > -1 Then sqlFiltro = sqlFiltro + " and idTienda = " + CStr(conexion.tienda)
        End If

        Dim sqlCampos As String = TablaEntidad + "." + idEntidad_Old + " as idEntidad, " + TablaEntidad + ".nombre as Entidad"
        If _crearVista Then sqlCampos = "distinct " + TablaEntidad + "." + idEntidad_Old + " as idVista, " + TablaEntidad + ".nombre as Vista"

        sql = "select " + sqlCampos + ", " + TablaEntidad + ".direccion, " + TablaEntidad + ".poblacion, " +
            TablaEntidad + ".provincia, " + TablaEntidad + ".email, " + TablaEntidad + ".telefono, " +
            TablaEntidad + ".movil, " + TablaEntidad + ".nif, " + TablaEntidad +
            ".observaciones, fac.idFacturaVenta as idControversia, rec.falta as fecha1" +
            ", rec.importe - rec.importeCobrado as `recibos pendientes`, rec.importe as Importe, 0 as acumulado" +
            ", tie.Nombre as Tienda, concat('(',fac.numserie,') ',fac.numfactura) as `n. factura`" +
            ", rec.idRecibo, rec.falta as Fecha, rec.fechaVto" +
            " from recibos rec inner join facturasVenta fac on fac.idFacturaVenta = rec.idFacturaVenta" +
            " inner join tiendas tie on tie.idTienda = fac.idTienda, " +
            TablaEntidad + " where rec.fechaControversia is null" + sqlFiltro + ") and " +
            TablaEntidad + ".activo = 1 and " + TablaEntidad + "." + idEntidad_Old + " = " + CStr(idCliente) +
            " and " + TablaEntidad + ".fechaBaja is null and " + TablaEntidad + ".bloqueado = 0"
        If conexion.idCliente > -1 Then
            sql = sql + " and " + TablaEntidad + ".idCliente = " + CStr(conexion.idCliente)
            If conexion.tienda > -1 Then sql = sql + " and " + TablaEntidad + ".idTienda = " + CStr(conexion.tienda)
        End If

        sql = sql + " order by " + TablaEntidad + ".nombre, fechaVto"

        ' The query result is bound as it is, so the acumulado column stays at the 0 the SQL
        ' selects.
        Dim DT As DataTable = conexion.ConsultaBD_DataTable(sql)
        dg.DataSource = DT

    End Sub

#End Region

End Class
End Namespace
