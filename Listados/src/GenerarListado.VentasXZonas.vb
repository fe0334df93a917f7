Imports System.Data.OleDb 'Libreria OLEDB para conectar con Access

Imports ConexionBD.AccesoBaseDatos
Imports ConexionBD.BasesDeDatos
Imports ConexionBD.Entidades
Imports Utilidades.Varios
Imports Comprobaciones.ComprobarListados
Imports PermisosEmpleado.PermisosEmpresa
Imports Clientes.GestionClientes

Partial Public Class GenerarListado
    ''' <summary>
    ''' Fills the temporary zone-sales table in four passes, each over the same date range and
    ''' filters. After each pass it reads one service amount into TotalServicios. It then inserts
    ''' all collected rows in one Update and runs a final command on the same connection.
    ''' </summary>
    Sub CrearListadoVentasXZonas()
        ' Zona is shared by every loop below. It is overwritten for each row before being copied
        ' into that row's Zona column, so no value carries over from one row to the next.
        Dim Zona As String = ""
        Dim Tienda As Double = 0

        Dim Cliente As Double = 0
        Dim ConKitsYDescfin As Double = 0
        ' TotalServicios starts at 0. The service reads after the first and fourth line passes
        ' assign it, while the reads after the second and third add to it. The value that reaches
        ' the final command therefore depends on which of these reads found a row.
        Dim TotalServicios As Double = 0
        Dim ZonaNecesaira As Long = 0
        ' sqlX is rebuilt with a fresh assignment before each query and then extended with " and
        ' ..." fragments. Filters appended for one query therefore never carry into the next one.
        Dim sqlX As String
        ' Comm is created only after the adapter has written its rows. It is used solely for the
        ' command that ends the method.
        Dim Comm As OleDbCommand


        ' The same connection object goes to VaciarTablaTemporal, to the adapter and to the final
        ' OleDbCommand. The line and service queries do not use it, because they go through
        ' Cliente_activo.ConsultaBD_DataTableReader.
        Dim miConexion As OleDbConnection = AbrirConexion()

        ' Runs on the same connection before the adapter's Fill, so the Fill below sees the table
        ' after this call.
        VaciarTablaTemporal(miConexion)

        ' Every row from all passes is held in this in-memory table until the single Update near
        ' the end. Memory use therefore grows with the number of sale lines in the date range and
        ' filters.
        Dim TablaTemporalGnerar As New DataTable

        'Creamos un adaptador de datos
        Dim DaVTZ As OleDbDataAdapter = New OleDbDataAdapter("", miConexion)
        ' The command builder derives the INSERT from the adapter's SelectCommand. Passing True
        ' names the parameters after the columns.
        Dim cmdSave As OleDbCommandBuilder = New OleDbCommandBuilder(DaVTZ)
        ' Update later sends each Added row through this command. Each generated parameter is
        ' bound to the row column whose name it carries, so a column missing from the row schema
        ' leaves its parameter without a source.
        DaVTZ.InsertCommand = cmdSave.GetInsertCommand(True)

        ' Fill gives TablaTemporalGnerar its columns. Every column name assigned below must exist
        ' in what this Fill loads, and NewRow takes its schema from it.
        DaVTZ.Fill(TablaTemporalGnerar)

        ' For a kit component line (Kit true and KitPadre set), ImporteFicticio is
        ' ceiling(CoalSum(...) / Unidades) * Unidades, so the per-unit amount is rounded up to a
        ' whole number before being multiplied back. For example, a CoalSum result of 10 with
        ' Unidades 3 gives ceiling(3.33) = 4, and so 12. A kit header line (KitPadre null) uses
        ' PCoste * Unidades, and a non-kit line keeps its stored Importeficticio.
        sqlX = "SELECT ventas.`FechaEntregado`," &
               "if(linventas.`Kit`  , if(isnull(linventas.`kitPadre`),Productos.`CodigoBarras`,kitpadre.`CodigoBarras`), Productos.`CodigoBarras`) as `CodigoBarras`," &
               "if(linventas.`Kit`  , if(isnull(linventas.`kitPadre`),Productos.`Producto`,concat(Kitpadre.`Producto`,' (',productos.`Producto`,' x',linventas.`unidades`,')')), concat(Kitpadre.`Producto`)) as `Producto` ," &
               "linventas.`Kit` as `K` ," &
               "c.`nombreProducto` as `NombreNodo`," &
               "Productos.`Losa` as `L`," &
               "productos.`PCoste` as `PCoste`, " &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`),productos.`PCoste`* linventas.`Unidades`,ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`),linventas.`Importeficticio`) as `ImporteFicticio` ," &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`),  Linventas.`importeficticio` - (linventas.`Unidades` * productos.`PCoste`)  , iif(iif( IsNull([kitpadre.pCoste])," &
               "productos.`PCoste`* linventas.`Unidades`,ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`) >1 and iif( IsNull([kitpadre.pCoste])," &
               "productos.`PCoste`* linventas.`Unidades`,ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`),Linventas.`importeficticio` - (linventas.`Unidades` * productos.`PCoste`),0)) ,linventas.`Importeficticio` - (linventas.`Unidades` * productos.`PCoste`)) as `Margen`," &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`), productos.`PCoste`* linventas.`Unidades`  , iif(productos.`PCoste`* linventas.`Unidades`=0,   ((ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`) ),(productos.`PCoste`* linventas.`Unidades`)  ) ),(productos.`PCoste`* linventas.`Unidades`))  as `CosteTotal` , " &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`),  linventas.`Importeficticio`  - if(isnull(`linventas.`UnidadesDevueltas`),0,((`linventas.`Unidades`+linventas.`UnidadesDevueltas`) * productos.`PCoste`) ) , iif(iif(IsNull(kitpadre.pCoste)," &
               "productos.`PCoste`* linventas.`Unidades`,ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`) >1 and iif(IsNull(kitpadre.pCoste)," &
               "productos.`PCoste`* linventas.`Unidades`,ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`)>1,linventas.`Importeficticio` - IIf(IsNull(`UnidadesDevueltas`),0  ,((`Unidades`+`UnidadesDevueltas`) * productos.`PCoste`) ) ,0)), " &
               "Linventas.`importeficticio` - IIf(IsNull(`UnidadesDevueltas`),0  ,((`Unidades`+`UnidadesDevueltas`) * productos.`PCoste`)) ) as`MargenMenosDevoluciones`, " &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`),  (linventas.`Unidades`* productos.`PCoste`)  , iif((iif(IsNull(kitpadre.pCoste),productos.`PCoste`* linventas.`Unidades`," &
               "ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`))=0 and Not IsNull(kitpadre.pCoste)," &
               "ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`,productos.pcoste*linventas.Unidades)),  (linventas.`Unidades`*productos.`PCoste`))ccccccc`Unidades`," &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`), (linventas.`Unidades`+linventas.`UnidadesDevueltas`) , iif((linventas.`Unidades`*productos.`PCoste`)=0,(linventas.`Unidades`+linventas.`UnidadesDevueltas`),(linventas.`Unidades`+linventas.`UnidadesDevueltas`))), " &
               "if(linventas.`Unidades`=0,linventas.`UnidadesDevueltas`,(linventas.`Unidades`+linventas.`UnidadesDevueltas`))) as `UnidadesMenoDev`" &
               ", ventas.`idCliente`      , ventas.`idTienda`      , ventas.`idComercial`      ,iif(Not IsNull(ComercialCliente.idcomercial), ComercialCliente.Nombre , ComercialCliente1.Nombre     )  as Comercial, if(linventas.`Kit`  , if(isnull(linventas.`KitPadre`), cajas.`Caja`,iif(cajaskit.id is not null, cajaskit.caja, cajas.`Caja` )), 0) as Caja" &
               ", linventas.`NºRegistro` as nRegistro" &
               ", cobros.id as NumCobro" &
               " from (((((((((((((((((((ventas   LEFT JOIN LinVentas ON ventas.numserie=linventas.numserie and ventas.numFactura=linventas.NumFactura)  LEFT JOIN Productos ON linventas.idArticulo=Productos.idArticulo)" &
               "     LEFT JOIN Composiciones ON linventas.KitPadre=Composiciones.idArticuloPadre and Productos.idArticulo=Composiciones.idArticuloHijo)" &
               " LEFT JOIN (Productos AS kitpadre) ON Composiciones.`idArticuloPadre`=kitpadre.`idArticulo`)" &
               "LEFT JOIN Cobros on Ventas.NumSerie=cobros.NumSerieVenta and Ventas.NumFactura=Cobros.FacturaSerieVenta  )" &
               "LEFT JOIN ComercialCliente ON Ventas.idCliente = ComercialCliente.idCliente)" &
               " LEFT JOIN ComercialCliente AS ComercialCliente1 ON Ventas.idComercial = ComercialCliente1.idComercial)" &
               "  LEFT JOIN contabilidad as C ON ventas.`CodigoNodoFinal`=C.`CodigoNodo`)" &
               "   LEFT JOIN Cajas ON linventas.NumSerieCaja = cajas.NumSerie)" &
               "LEFT JOIN CAJAS as cajaskit on KitPadre.NumeroSerieCaja = Cajaskit.Numserie)" &
               " WHERE" &
               " ventas.`FechaEntregado`>=#" & Format(desde, FormatoFecha) & "# and ventas.`FechaEntregado`<=#" & Format(hasta, FormatoFecha) & "#"

        ' The section filter is added only when codFiltroSeccion is above 0. Zero or a negative
        ' value leaves all sections in.
        If codFiltroSeccion > 0 Then
            ' Example: codFiltroSeccion 3 appends " and  contabilidad.`Seccion`= 3". It is joined
            ' with AND, so it can only narrow the rows that already passed the date range.
            sqlX = sqlX & " and  contabilidad.`Seccion`= " & codFiltroSeccion

        End If

        ' An idCliente of -1 or below means no customer filter. Otherwise a sale matches on either
        ' the delivery customer or the billing customer (ClienteFacturar).
        If Cliente_activo.idCliente > -1 Then
            ' The id is written into the SQL text as a number. Example: with idCliente 25, a sale
            ' billed to customer 25 but delivered to another customer still passes, because either
            ' column may match.
            sqlX = sqlX & " and (ventas.`idCliente`= " & Cliente_activo.idCliente & " or ventas.`ClienteFacturar`= " & Cliente_activo.idCliente
            ' The store filter applies only inside a customer filter and only when tienda is above
            ' -1. It matches either idTienda or TiendaFacturar.
            If Cliente_activo.tienda > -1 Then
                ' Example: idCliente 25 with tienda 2 requires a customer match on 25 and also a
                ' store match on 2, through either idTienda or TiendaFacturar.
                sqlX = sqlX & " and (ventas.`idTienda`= " & Cliente_activo.tienda & " or ventas.`TiendaFacturar`= " & Cliente_activo.tienda
            End If
        End If

        ' A DataTableReader walks a DataTable already held in memory. Reading it below keeps no
        ' database cursor open while each row also calls ConsultarZonaPadreParaOrdenar.
        Dim dtrX As DataTableReader = Cliente_activo.ConsultaBD_DataTableReader(sqlX)
        ' From here until On Error GoTo 0, a statement that fails is skipped and the next one
        ' runs. A row whose field assignment fails is still added, holding only the fields that
        ' were set.
        On Error Resume Next
        ' When the query returns no rows, Read is False at once and this pass adds nothing to the
        ' table. The service read that follows still runs.
        While dtrX.Read = True
            ' A new row belongs to the table's schema but does not join the table until Rows.Add.
            Dim VentasZonas As DataRow = TablaTemporalGnerar.NewRow
            ' The CodArticulo tag marks which pass produced a row. The tags are "-" here, "-Anu"
            ' for the third pass, "-Rectf" for the fourth, and "-" or "KitNS" for the second.
            VentasZonas("CodArticulo") = "-"
            ' IdVenta receives the CodigoBarras the query chose. A kit component line gets the
            ' parent kit's barcode, and a kit header line or a non-kit line gets the product's own
            ' barcode.
            VentasZonas("IdVenta") = dtrX("CodigoBarras")
            ' Fecha is FechaEntregado, the column the WHERE clause bounds with desde and hasta.
            ' Every stored date therefore lies in that range, both ends included.
            VentasZonas("Fecha") = dtrX("FechaEntregado")
            ' Producto is stored as product name, " - ", node name and a trailing space.
            VentasZonas("Producto") = dtrX.Item("Producto") & " - " & dtrX.Item("NombreNodo") & " "

            ' Comercial is the name from the ComercialCliente row matched on the sale's idCliente
            ' when that row's idcomercial is not null. Otherwise it is the name from the row
            ' matched on the sale's idComercial, and with neither match the value is null.
            VentasZonas("Comercial") = dtrX.Item("Comercial")
            ' Cliente stores ventas.idCliente even when the sale was selected through
            ' ClienteFacturar. A filtered listing can therefore show a customer id other than
            ' Cliente_activo.idCliente.
            VentasZonas("Cliente") = dtrX.Item("idCliente")
            ' For kit lines, Neto is the margin after returns and Total is ImporteFicticio minus
            ' CosteTotal.
            VentasZonas("Neto") = dtrX.Item("MargenMenosDevoluciones")
            ' For a kit component, CosteTotal is PCoste times Unidades unless that product is 0,
            ' in which case the rounded-up kit share is used. Example: PCoste 0, Unidades 2 and a
            ' CoalSum result of 7 give ceiling(3.5) = 4 per unit, so the cost is 8.
            VentasZonas("PrecioCosteHistorico") = dtrX.Item("CosteTotal")
            ' Example for a kit component: PCoste 3 and Unidades 3 give CosteTotal 9, and with
            ' ImporteFicticio 12 the row gets Total 3. A kit header line always gets Total 0 here,
            ' because the query gives it PCoste times Unidades in both columns.
            VentasZonas("Total") = dtrX.Item("ImporteFicticio") - dtrX.Item("CosteTotal")
            ' For non-kit lines the two are swapped around the margin. With margin 40 and cost 60,
            ' Total becomes 40 and Neto becomes 100.
            If dtrX.Item("K") = False Then
                VentasZonas("Total") = dtrX.Item("MargenMenosDevoluciones")
                VentasZonas("Neto") = dtrX.Item("MargenMenosDevoluciones") + dtrX.Item("CosteTotal")
            End If

            ' A null CodigoNodoFinal is passed as -1 so that CLng always receives a number.
            Zona = ConsultarZonaPadreParaOrdenar(CLng(IIf(IsDBNull(dtrX.Item("CodigoNodoFinal")), -1, dtrX.Item("CodigoNodoFinal"))))
            ' The final command compares Zona with contabilidad's CodigoNodo. The string returned
            ' by the lookup is what ties each stored row to a node there.
            VentasZonas("Zona") = Zona

            ' Added rows stay in the Added state until Update, which is what lets the
            ' InsertCommand write them.
            TablaTemporalGnerar.Rows.Add(VentasZonas)
        End While
        ' Restores normal error handling so that failures after the loop are raised.
        On Error GoTo 0

        ' Only the first returned row is read below, so TotalServicios takes that row's Importe,
        ' not a sum over all rows.
        sqlX = "SELECT ventas.`FechaEntregado`," &
               "servicio.* ," &
               " ventas.`idCliente`      , ventas.`idTienda`      , ventas.`idComercial`      ,iif(Not IsNull(ComercialCliente.idcomercial), ComercialCliente.Nombre , ComercialCliente1.Nombre     )  as Comercial, if(linventas.`Kit`  , if(isnull(linventas.`KitPadre`), cajas.`Caja`,iif(cajaskit.id is not null, cajaskit.caja, cajas.`Caja` )), 0) as Caja" &
               " from" &
               "(" &
               "((((" &
               "servicio inner join ventas on servicio.factura=ventas.numFactura )" &
               "LEFT JOIN ComercialCliente ON Ventas.idCliente = ComercialCliente.idCliente)" &
               " LEFT JOIN ComercialCliente AS ComercialCliente1 ON Ventas.idComercial = ComercialCliente1.idComercial)" &
               "  LEFT JOIN contabilidad as C ON ventas.`CodigoNodoFinal`=C.`CodigoNodo`)" &
               "   LEFT JOIN Cajas ON linventas.NumSerieCaja = cajas.NumSerie)" &
               "LEFT JOIN CAJAS as cajaskit on KitPadre.NumeroSerieCaja = Cajaskit.Numserie)" &
               " WHERE" &
               " ventas.`FechaEntregado`>=#" & Format(desde, FormatoFecha) & "# and ventas.`FechaEntregado`<=#" & Format(hasta, FormatoFecha) & "#"

        ' Unlike the line queries, this filter matches only idCliente and idTienda. It does not
        ' match the billing customer or billing store.
        If Cliente_activo.idCliente > -1 Then
            ' The service queries carry no section condition. codFiltroSeccion therefore never
            ' changes TotalServicios, even when it filters the line passes.
            sqlX = sqlX & " and (ventas.`idCliente`= " & Cliente_activo.idCliente
            ' As in the line queries, the store condition is nested, so tienda counts only when
            ' the customer id is above -1.
            If Cliente_activo.tienda > -1 Then
                ' Only ventas.idTienda is compared here, so a service sale matched only through
                ' TiendaFacturar is left out of the total.
                sqlX = sqlX & " and (ventas.`idTienda`= " & Cliente_activo.tienda
            End If
        End If

        ' Each call returns a new reader, and dtrX is pointed at it. The previous reader is not
        ' read again after this point.
        dtrX = Cliente_activo.ConsultaBD_DataTableReader(sqlX)
        ' With no matching service row, TotalServicios keeps its previous value: 0 on this first
        ' read. A null Importe counts as 0.
        If dtrX.Read = True Then
            ' IIf evaluates both branches before choosing one. That does no harm here, because
            ' reading a null Importe returns DBNull without raising. Example: Importe 150 sets
            ' TotalServicios to 150.
            TotalServicios = IIf(IsDBNull(dtrX.Item("Importe")), 0, dtrX.Item("Importe"))
        End If

        ' Same query text and filters as the first pass. Only the CodArticulo tag set below
        ' differs.
        sqlX = "SELECT ventas.`FechaEntregado`," &
               "if(linventas.`Kit`  , if(isnull(linventas.`kitPadre`),Productos.`CodigoBarras`,kitpadre.`CodigoBarras`), Productos.`CodigoBarras`) as `CodigoBarras`," &
               "if(linventas.`Kit`  , if(isnull(linventas.`kitPadre`),Productos.`Producto`,concat(Kitpadre.`Producto`,' (',productos.`Producto`,' x',linventas.`unidades`,')')), concat(Kitpadre.`Producto`)) as `Producto` ," &
               "linventas.`Kit` as `K` ," &
               "c.`nombreProducto` as `NombreNodo`," &
               "Productos.`Losa` as `L`," &
               "productos.`PCoste` as `PCoste`, " &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`),productos.`PCoste`* linventas.`Unidades`,ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`),linventas.`Importeficticio`) as `ImporteFicticio` ," &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`),  Linventas.`importeficticio` - (linventas.`Unidades` * productos.`PCoste`)  , iif(iif( IsNull([kitpadre.pCoste])," &
               "productos.`PCoste`* linventas.`Unidades`,ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`) >1 and iif( IsNull([kitpadre.pCoste])," &
               "productos.`PCoste`* linventas.`Unidades`,ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`),Linventas.`importeficticio` - (linventas.`Unidades` * productos.`PCoste`),0)) ,linventas.`Importeficticio` - (linventas.`Unidades` * productos.`PCoste`)) as `Margen`," &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`), productos.`PCoste`* linventas.`Unidades`  , iif(productos.`PCoste`* linventas.`Unidades`=0,   ((ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`) ),(productos.`PCoste`* linventas.`Unidades`)  ) ),(productos.`PCoste`* linventas.`Unidades`))  as `CosteTotal` , " &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`),  linventas.`Importeficticio`  - if(isnull(`linventas.`UnidadesDevueltas`),0,((`linventas.`Unidades`+linventas.`UnidadesDevueltas`) * productos.`PCoste`) ) , iif(iif(IsNull(kitpadre.pCoste)," &
               "productos.`PCoste`* linventas.`Unidades`,ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`) >1 and iif(IsNull(kitpadre.pCoste)," &
               "productos.`PCoste`* linventas.`Unidades`,ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`)>1,linventas.`Importeficticio` - IIf(IsNull(`UnidadesDevueltas`),0  ,((`Unidades`+`UnidadesDevueltas`) * productos.`PCoste`) ) ,0)), " &
               "Linventas.`importeficticio` - IIf(IsNull(`UnidadesDevueltas`),0  ,((`Unidades`+`UnidadesDevueltas`) * productos.`PCoste`)) ) as`MargenMenosDevoluciones`, " &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`),  (linventas.`Unidades`* productos.`PCoste`)  , iif((iif(IsNull(kitpadre.pCoste),productos.`PCoste`* linventas.`Unidades`," &
               "ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`))=0 and Not IsNull(kitpadre.pCoste)," &
               "ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`,productos.pcoste*linventas.Unidades)),  (linventas.`Unidades`*productos.`PCoste`))ccccccc`Unidades`," &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`), (linventas.`Unidades`+linventas.`UnidadesDevueltas`) , iif((linventas.`Unidades`*productos.`PCoste`)=0,(linventas.`Unidades`+linventas.`UnidadesDevueltas`),(linventas.`Unidades`+linventas.`UnidadesDevueltas`))), " &
               "if(linventas.`Unidades`=0,linventas.`UnidadesDevueltas`,(linventas.`Unidades`+linventas.`UnidadesDevueltas`))) as `UnidadesMenoDev`" &
               ", ventas.`idCliente`      , ventas.`idTienda`      , ventas.`idComercial`      ,iif(Not IsNull(ComercialCliente.idcomercial), ComercialCliente.Nombre , ComercialCliente1.Nombre     )  as Comercial, if(linventas.`Kit`  , if(isnull(linventas.`KitPadre`), cajas.`Caja`,iif(cajaskit.id is not null, cajaskit.caja, cajas.`Caja` )), 0) as Caja" &
               ", linventas.`NºRegistro` as nRegistro" &
               ", cobros.id as NumCobro" &
               " from (((((((((((((((((((ventas   LEFT JOIN LinVentas ON ventas.numserie=linventas.numserie and ventas.numFactura=linventas.NumFactura)  LEFT JOIN Productos ON linventas.idArticulo=Productos.idArticulo)" &
               "     LEFT JOIN Composiciones ON linventas.KitPadre=Composiciones.idArticuloPadre and Productos.idArticulo=Composiciones.idArticuloHijo)" &
               " LEFT JOIN (Productos AS kitpadre) ON Composiciones.`idArticuloPadre`=kitpadre.`idArticulo`)" &
               "LEFT JOIN Cobros on Ventas.NumSerie=cobros.NumSerieVenta and Ventas.NumFactura=Cobros.FacturaSerieVenta  )" &
               "LEFT JOIN ComercialCliente ON Ventas.idCliente = ComercialCliente.idCliente)" &
               " LEFT JOIN ComercialCliente AS ComercialCliente1 ON Ventas.idComercial = ComercialCliente1.idComercial)" &
               "  LEFT JOIN contabilidad as C ON ventas.`CodigoNodoFinal`=C.`CodigoNodo`)" &
               "   LEFT JOIN Cajas ON linventas.NumSerieCaja = cajas.NumSerie)" &
               "LEFT JOIN CAJAS as cajaskit on KitPadre.NumeroSerieCaja = Cajaskit.Numserie)" &
               " WHERE" &
               " ventas.`FechaEntregado`>=#" & Format(desde, FormatoFecha) & "# and ventas.`FechaEntregado`<=#" & Format(hasta, FormatoFecha) & "#"

        ' This repeats the first pass's section filter. Each line query keeps its own copy of
        ' these filters, so changing a filter means changing every copy to keep the passes
        ' selecting the same sales.
        If codFiltroSeccion > 0 Then
            sqlX = sqlX & " and  contabilidad.`Seccion`= " & codFiltroSeccion
        End If

        ' This is the same customer filter as the first pass. It includes the billing customer and
        ' the billing store, unlike the service queries.
        If Cliente_activo.idCliente > -1 Then
            sqlX = sqlX & " and (ventas.`idCliente`= " & Cliente_activo.idCliente & " or ventas.`ClienteFacturar`= " & Cliente_activo.idCliente
            If Cliente_activo.tienda > -1 Then
                sqlX = sqlX & " and (ventas.`idTienda`= " & Cliente_activo.tienda & " or ventas.`TiendaFacturar`= " & Cliente_activo.tienda
            End If
        End If

        ' Same reader source as the first pass. The loop below repeats the first pass's field
        ' mapping.
        dtrX = Cliente_activo.ConsultaBD_DataTableReader(sqlX)
        ' Skip-on-error is turned on again for this loop only. The On Error GoTo 0 after the loop
        ' restores raising before the next service read.
        On Error Resume Next
        ' Each row read here becomes one more table row, appended after all rows of the first
        ' pass.
        While dtrX.Read = True
            ' Each loop iteration takes its own row from the table schema. Columns not assigned
            ' below keep the column default until the row is added.
            Dim VentasZonas As DataRow = TablaTemporalGnerar.NewRow
            ' Rows are tagged "KitNS" only when ModoListado lower-cased is "-". Otherwise they get
            ' the same "-" tag as the first pass.
            If LCase(ModoListado) = "-" Or LCase(ModoListado) = "-" Then
                ' ModoListado is read only to pick this tag. No other field in this pass depends
                ' on it.
                VentasZonas("CodArticulo") = "KitNS"
            Else
                VentasZonas("CodArticulo") = "-"
            End If
            ' As in the first pass, the barcode is the parent kit's for kit components and the
            ' product's own otherwise.
            VentasZonas("IdVenta") = dtrX("CodigoBarras")
            VentasZonas("Fecha") = dtrX("FechaEntregado")
            ' The Producto text is built the same way as in the first pass, so rows from both
            ' passes show product and node in the same layout.
            VentasZonas("Producto") = dtrX.Item("Producto") & " - " & dtrX.Item("NombreNodo") & " "

            VentasZonas("Comercial") = dtrX.Item("Comercial")
            VentasZonas("Cliente") = dtrX.Item("idCliente")
            ' Neto, PrecioCosteHistorico and Total follow the first pass's rule. Kit lines keep
            ' the margin after returns as Neto, and non-kit lines move it to Total.
            VentasZonas("Neto") = dtrX.Item("MargenMenosDevoluciones")
            VentasZonas("PrecioCosteHistorico") = dtrX.Item("CosteTotal")
            VentasZonas("Total") = dtrX.Item("ImporteFicticio") - dtrX.Item("CosteTotal")
            ' Example of the non-kit case: a margin of 25 and a cost of 75 give Total 25 and Neto
            ' 100.
            If dtrX.Item("K") = False Then
                VentasZonas("Total") = dtrX.Item("MargenMenosDevoluciones")
                VentasZonas("Neto") = dtrX.Item("MargenMenosDevoluciones") + dtrX.Item("CosteTotal")
            End If

            ' A null CodigoNodoFinal is replaced with -1 here too, so the lookup receives the same
            ' input for such rows as in the first pass.
            Zona = ConsultarZonaPadreParaOrdenar(CLng(IIf(IsDBNull(dtrX.Item("CodigoNodoFinal")), -1, dtrX.Item("CodigoNodoFinal"))))
            VentasZonas("Zona") = Zona

            ' Rows are only appended and never matched against existing ones. A sale line returned
            ' by more than one pass is stored once per pass, and only its CodArticulo tells the
            ' copies apart.
            TablaTemporalGnerar.Rows.Add(VentasZonas)
        End While
        ' Normal error handling is restored before the next service read, so a failure there
        ' raises instead of being skipped.
        On Error GoTo 0

        ' This is the same text as the first service query. Only the first row read contributes an
        ' amount.
        sqlX = "SELECT ventas.`FechaEntregado`," &
               "servicio.* ," &
               " ventas.`idCliente`      , ventas.`idTienda`      , ventas.`idComercial`      ,iif(Not IsNull(ComercialCliente.idcomercial), ComercialCliente.Nombre , ComercialCliente1.Nombre     )  as Comercial, if(linventas.`Kit`  , if(isnull(linventas.`KitPadre`), cajas.`Caja`,iif(cajaskit.id is not null, cajaskit.caja, cajas.`Caja` )), 0) as Caja" &
               " from" &
               "(" &
               "((((" &
               "servicio inner join ventas on servicio.factura=ventas.numFactura )" &
               "LEFT JOIN ComercialCliente ON Ventas.idCliente = ComercialCliente.idCliente)" &
               " LEFT JOIN ComercialCliente AS ComercialCliente1 ON Ventas.idComercial = ComercialCliente1.idComercial)" &
               "  LEFT JOIN contabilidad as C ON ventas.`CodigoNodoFinal`=C.`CodigoNodo`)" &
               "   LEFT JOIN Cajas ON linventas.NumSerieCaja = cajas.NumSerie)" &
               "LEFT JOIN CAJAS as cajaskit on KitPadre.NumeroSerieCaja = Cajaskit.Numserie)" &
               " WHERE" &
               " ventas.`FechaEntregado`>=#" & Format(desde, FormatoFecha) & "# and ventas.`FechaEntregado`<=#" & Format(hasta, FormatoFecha) & "#"

        ' This is the same customer and store condition as the first service query, on idCliente
        ' and idTienda only.
        If Cliente_activo.idCliente > -1 Then
            sqlX = sqlX & " and (ventas.`idCliente`= " & Cliente_activo.idCliente
            If Cliente_activo.tienda > -1 Then
                ' This is the nested store condition. It is appended only after the customer
                ' condition has been added.
                sqlX = sqlX & " and (ventas.`idTienda`= " & Cliente_activo.tienda
            End If
        End If

        dtrX = Cliente_activo.ConsultaBD_DataTableReader(sqlX)
        ' When no service row matches, TotalServicios keeps the value left by the first service
        ' read.
        If dtrX.Read = True Then
            ' Adds this query's first Importe to the running TotalServicios. A null Importe adds
            ' 0.
            TotalServicios = TotalServicios + IIf(IsDBNull(dtrX.Item("Importe")), 0, dtrX.Item("Importe"))
        End If

        ' Same query text and filters as the first pass. Rows from it are tagged "-Anu".
        sqlX = "SELECT ventas.`FechaEntregado`," &
               "if(linventas.`Kit`  , if(isnull(linventas.`kitPadre`),Productos.`CodigoBarras`,kitpadre.`CodigoBarras`), Productos.`CodigoBarras`) as `CodigoBarras`," &
               "if(linventas.`Kit`  , if(isnull(linventas.`kitPadre`),Productos.`Producto`,concat(Kitpadre.`Producto`,' (',productos.`Producto`,' x',linventas.`unidades`,')')), concat(Kitpadre.`Producto`)) as `Producto` ," &
               "linventas.`Kit` as `K` ," &
               "c.`nombreProducto` as `NombreNodo`," &
               "Productos.`Losa` as `L`," &
               "productos.`PCoste` as `PCoste`, " &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`),productos.`PCoste`* linventas.`Unidades`,ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`),linventas.`Importeficticio`) as `ImporteFicticio` ," &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`),  Linventas.`importeficticio` - (linventas.`Unidades` * productos.`PCoste`)  , iif(iif( IsNull([kitpadre.pCoste])," &
               "productos.`PCoste`* linventas.`Unidades`,ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`) >1 and iif( IsNull([kitpadre.pCoste])," &
               "productos.`PCoste`* linventas.`Unidades`,ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`),Linventas.`importeficticio` - (linventas.`Unidades` * productos.`PCoste`),0)) ,linventas.`Importeficticio` - (linventas.`Unidades` * productos.`PCoste`)) as `Margen`," &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`), productos.`PCoste`* linventas.`Unidades`  , iif(productos.`PCoste`* linventas.`Unidades`=0,   ((ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`) ),(productos.`PCoste`* linventas.`Unidades`)  ) ),(productos.`PCoste`* linventas.`Unidades`))  as `CosteTotal` , " &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`),  linventas.`Importeficticio`  - if(isnull(`linventas.`UnidadesDevueltas`),0,((`linventas.`Unidades`+linventas.`UnidadesDevueltas`) * productos.`PCoste`) ) , iif(iif(IsNull(kitpadre.pCoste)," &
               "productos.`PCoste`* linventas.`Unidades`,ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`) >1 and iif(IsNull(kitpadre.pCoste)," &
               "productos.`PCoste`* linventas.`Unidades`,ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`)>1,linventas.`Importeficticio` - IIf(IsNull(`UnidadesDevueltas`),0  ,((`Unidades`+`UnidadesDevueltas`) * productos.`PCoste`) ) ,0)), " &
               "Linventas.`importeficticio` - IIf(IsNull(`UnidadesDevueltas`),0  ,((`Unidades`+`UnidadesDevueltas`) * productos.`PCoste`)) ) as`MargenMenosDevoluciones`, " &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`),  (linventas.`Unidades`* productos.`PCoste`)  , iif((iif(IsNull(kitpadre.pCoste),productos.`PCoste`* linventas.`Unidades`," &
               "ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`))=0 and Not IsNull(kitpadre.pCoste)," &
               "ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`,productos.pcoste*linventas.Unidades)),  (linventas.`Unidades`*productos.`PCoste`))ccccccc`Unidades`," &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`), (linventas.`Unidades`+linventas.`UnidadesDevueltas`) , iif((linventas.`Unidades`*productos.`PCoste`)=0,(linventas.`Unidades`+linventas.`UnidadesDevueltas`),(linventas.`Unidades`+linventas.`UnidadesDevueltas`))), " &
               "if(linventas.`Unidades`=0,linventas.`UnidadesDevueltas`,(linventas.`Unidades`+linventas.`UnidadesDevueltas`))) as `UnidadesMenoDev`" &
               ", ventas.`idCliente`      , ventas.`idTienda`      , ventas.`idComercial`      ,iif(Not IsNull(ComercialCliente.idcomercial), ComercialCliente.Nombre , ComercialCliente1.Nombre     )  as Comercial, if(linventas.`Kit`  , if(isnull(linventas.`KitPadre`), cajas.`Caja`,iif(cajaskit.id is not null, cajaskit.caja, cajas.`Caja` )), 0) as Caja" &
               ", linventas.`NºRegistro` as nRegistro" &
               ", cobros.id as NumCobro" &
               " from (((((((((((((((((((ventas   LEFT JOIN LinVentas ON ventas.numserie=linventas.numserie and ventas.numFactura=linventas.NumFactura)  LEFT JOIN Productos ON linventas.idArticulo=Productos.idArticulo)" &
               "     LEFT JOIN Composiciones ON linventas.KitPadre=Composiciones.idArticuloPadre and Productos.idArticulo=Composiciones.idArticuloHijo)" &
               " LEFT JOIN (Productos AS kitpadre) ON Composiciones.`idArticuloPadre`=kitpadre.`idArticulo`)" &
               "LEFT JOIN Cobros on Ventas.NumSerie=cobros.NumSerieVenta and Ventas.NumFactura=Cobros.FacturaSerieVenta  )" &
               "LEFT JOIN ComercialCliente ON Ventas.idCliente = ComercialCliente.idCliente)" &
               " LEFT JOIN ComercialCliente AS ComercialCliente1 ON Ventas.idComercial = ComercialCliente1.idComercial)" &
               "  LEFT JOIN contabilidad as C ON ventas.`CodigoNodoFinal`=C.`CodigoNodo`)" &
               "   LEFT JOIN Cajas ON linventas.NumSerieCaja = cajas.NumSerie)" &
               "LEFT JOIN CAJAS as cajaskit on KitPadre.NumeroSerieCaja = Cajaskit.Numserie)" &
               " WHERE" &
               " ventas.`FechaEntregado`>=#" & Format(desde, FormatoFecha) & "# and ventas.`FechaEntregado`<=#" & Format(hasta, FormatoFecha) & "#"

        ' This is the section filter for the "-Anu" pass, copied from the first pass.
        If codFiltroSeccion > 0 Then
            sqlX = sqlX & " and  contabilidad.`Seccion`= " & codFiltroSeccion
        End If

        ' This is the customer filter for the "-Anu" pass. It matches the delivery or billing
        ' customer as in the first pass.
        If Cliente_activo.idCliente > -1 Then
            sqlX = sqlX & " and (ventas.`idCliente`= " & Cliente_activo.idCliente & " or ventas.`ClienteFacturar`= " & Cliente_activo.idCliente
            If Cliente_activo.tienda > -1 Then
                sqlX = sqlX & " and (ventas.`idTienda`= " & Cliente_activo.tienda & " or ventas.`TiendaFacturar`= " & Cliente_activo.tienda
            End If
        End If

        ' Same reader source as the first pass. Only the CodArticulo tag differs.
        dtrX = Cliente_activo.ConsultaBD_DataTableReader(sqlX)
        ' Skip-on-error covers this loop only. A failing field assignment leaves that column unset
        ' on the row, and the row is still added.
        On Error Resume Next
        ' An empty result adds no "-Anu" rows. The third service read still runs afterwards.
        While dtrX.Read = True
            Dim VentasZonas As DataRow = TablaTemporalGnerar.NewRow
            ' "-Anu" marks the rows from this pass in the temporary table.
            VentasZonas("CodArticulo") = "-Anu"
            ' Here IdVenta is the bare barcode. The "-Rectf" pass instead appends
            ' NumFacturaRectificativa to it.
            VentasZonas("IdVenta") = dtrX("CodigoBarras")
            VentasZonas("Fecha") = dtrX("FechaEntregado")
            VentasZonas("Producto") = dtrX.Item("Producto") & " - " & dtrX.Item("NombreNodo") & " "

            VentasZonas("Comercial") = dtrX.Item("Comercial")
            VentasZonas("Cliente") = dtrX.Item("idCliente")
            ' The amounts are taken without any sign change, so "-Anu" rows hold the same signs as
            ' the query returns.
            VentasZonas("Neto") = dtrX.Item("MargenMenosDevoluciones")
            VentasZonas("PrecioCosteHistorico") = dtrX.Item("CosteTotal")
            VentasZonas("Total") = dtrX.Item("ImporteFicticio") - dtrX.Item("CosteTotal")
            ' Same kit and non-kit split as the first pass. Kit lines keep Total as
            ' ImporteFicticio minus cost.
            If dtrX.Item("K") = False Then
                VentasZonas("Total") = dtrX.Item("MargenMenosDevoluciones")
                VentasZonas("Neto") = dtrX.Item("MargenMenosDevoluciones") + dtrX.Item("CosteTotal")
            End If

            ' The zone lookup is the same as in the earlier passes, including the -1 used for a
            ' null CodigoNodoFinal.
            Zona = ConsultarZonaPadreParaOrdenar(CLng(IIf(IsDBNull(dtrX.Item("CodigoNodoFinal")), -1, dtrX.Item("CodigoNodoFinal"))))
            VentasZonas("Zona") = Zona

            ' Rows from this pass follow those of the second pass in the table, and Update later
            ' sends them in that order.
            TablaTemporalGnerar.Rows.Add(VentasZonas)
        End While
        ' Error raising is restored before the third service read.
        On Error GoTo 0

        ' This is the third copy of the service query. The first Importe it returns is added to
        ' the running total.
        sqlX = "SELECT ventas.`FechaEntregado`," &
               "servicio.* ," &
               " ventas.`idCliente`      , ventas.`idTienda`      , ventas.`idComercial`      ,iif(Not IsNull(ComercialCliente.idcomercial), ComercialCliente.Nombre , ComercialCliente1.Nombre     )  as Comercial, if(linventas.`Kit`  , if(isnull(linventas.`KitPadre`), cajas.`Caja`,iif(cajaskit.id is not null, cajaskit.caja, cajas.`Caja` )), 0) as Caja" &
               " from" &
               "(" &
               "((((" &
               "servicio inner join ventas on servicio.factura=ventas.numFactura )" &
               "LEFT JOIN ComercialCliente ON Ventas.idCliente = ComercialCliente.idCliente)" &
               " LEFT JOIN ComercialCliente AS ComercialCliente1 ON Ventas.idComercial = ComercialCliente1.idComercial)" &
               "  LEFT JOIN contabilidad as C ON ventas.`CodigoNodoFinal`=C.`CodigoNodo`)" &
               "   LEFT JOIN Cajas ON linventas.NumSerieCaja = cajas.NumSerie)" &
               "LEFT JOIN CAJAS as cajaskit on KitPadre.NumeroSerieCaja = Cajaskit.Numserie)" &
               " WHERE" &
               " ventas.`FechaEntregado`>=#" & Format(desde, FormatoFecha) & "# and ventas.`FechaEntregado`<=#" & Format(hasta, FormatoFecha) & "#"

        ' The customer and store condition is the same as the other service queries, with no
        ' billing columns.
        If Cliente_activo.idCliente > -1 Then
            sqlX = sqlX & " and (ventas.`idCliente`= " & Cliente_activo.idCliente
            If Cliente_activo.tienda > -1 Then
                sqlX = sqlX & " and (ventas.`idTienda`= " & Cliente_activo.tienda
            End If
        End If

        dtrX = Cliente_activo.ConsultaBD_DataTableReader(sqlX)
        ' When no row matches, the total built by the two earlier service reads is kept.
        If dtrX.Read = True Then
            ' Example: a first read of 150, a second of 40 and 10 here give 200.
            TotalServicios = TotalServicios + IIf(IsDBNull(dtrX.Item("Importe")), 0, dtrX.Item("Importe"))
        End If

        ' Unlike the other line queries, LinVentas is joined here on NumFactura alone. Lines
        ' carrying the same invoice number in any series therefore attach to this sale.
        sqlX = "SELECT ventas.`FechaEntregado`," &
               "if(linventas.`Kit`  , if(isnull(linventas.`kitPadre`),Productos.`CodigoBarras`,kitpadre.`CodigoBarras`), Productos.`CodigoBarras`) as `CodigoBarras`," &
               "if(linventas.`Kit`  , if(isnull(linventas.`kitPadre`),Productos.`Producto`,concat(Kitpadre.`Producto`,' (',productos.`Producto`,' x',linventas.`unidades`,')')), concat(Kitpadre.`Producto`)) as `Producto` ," &
               "linventas.`Kit` as `K` ," &
               "c.`nombreProducto` as `NombreNodo`," &
               "Productos.`Losa` as `L`," &
               "productos.`PCoste` as `PCoste`, " &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`),productos.`PCoste`* linventas.`Unidades`,ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`),linventas.`Importeficticio`) as `ImporteFicticio` ," &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`),  Linventas.`importeficticio` - (linventas.`Unidades` * productos.`PCoste`)  , iif(iif( IsNull([kitpadre.pCoste])," &
               "productos.`PCoste`* linventas.`Unidades`,ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`) >1 and iif( IsNull([kitpadre.pCoste])," &
               "productos.`PCoste`* linventas.`Unidades`,ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`),Linventas.`importeficticio` - (linventas.`Unidades` * productos.`PCoste`),0)) ,linventas.`Importeficticio` - (linventas.`Unidades` * productos.`PCoste`)) as `Margen`," &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`), productos.`PCoste`* linventas.`Unidades`  , iif(productos.`PCoste`* linventas.`Unidades`=0,   ((ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`) ),(productos.`PCoste`* linventas.`Unidades`)  ) ),(productos.`PCoste`* linventas.`Unidades`))  as `CosteTotal` , " &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`),  linventas.`Importeficticio`  - if(isnull(`linventas.`UnidadesDevueltas`),0,((`linventas.`Unidades`+linventas.`UnidadesDevueltas`) * productos.`PCoste`) ) , iif(iif(IsNull(kitpadre.pCoste)," &
               "productos.`PCoste`* linventas.`Unidades`,ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`) >1 and iif(IsNull(kitpadre.pCoste)," &
               "productos.`PCoste`* linventas.`Unidades`,ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`)>1,linventas.`Importeficticio` - IIf(IsNull(`UnidadesDevueltas`),0  ,((`Unidades`+`UnidadesDevueltas`) * productos.`PCoste`) ) ,0)), " &
               "Linventas.`importeficticio` - IIf(IsNull(`UnidadesDevueltas`),0  ,((`Unidades`+`UnidadesDevueltas`) * productos.`PCoste`)) ) as`MargenMenosDevoluciones`, " &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`),  (linventas.`Unidades`* productos.`PCoste`)  , iif((iif(IsNull(kitpadre.pCoste),productos.`PCoste`* linventas.`Unidades`," &
               "ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`))=0 and Not IsNull(kitpadre.pCoste)," &
               "ceiling(CoalSum(kitpadre.pCoste/kitpadre.ud,(productos.`PCoste`* linventas.`Unidades`/Composiciones.`CantidadComponente`))/linventas.`Unidades`)*linventas.`Unidades`,productos.pcoste*linventas.Unidades)),  (linventas.`Unidades`*productos.`PCoste`))ccccccc`Unidades`," &
               "if( linventas.`Kit`  , if(isnull(linventas.`KitPadre`), (linventas.`Unidades`+linventas.`UnidadesDevueltas`) , iif((linventas.`Unidades`*productos.`PCoste`)=0,(linventas.`Unidades`+linventas.`UnidadesDevueltas`),(linventas.`Unidades`+linventas.`UnidadesDevueltas`))), " &
               "if(linventas.`Unidades`=0,linventas.`UnidadesDevueltas`,(linventas.`Unidades`+linventas.`UnidadesDevueltas`))) as `UnidadesMenoDev`" &
               ", ventas.`idCliente`      , ventas.`idTienda`      , ventas.`idComercial`      ,iif(Not IsNull(ComercialCliente.idcomercial), ComercialCliente.Nombre , ComercialCliente1.Nombre     )  as Comercial, if(linventas.`Kit`  , if(isnull(linventas.`KitPadre`), cajas.`Caja`,iif(cajaskit.id is not null, cajaskit.caja, cajas.`Caja` )), 0) as Caja" &
               ", linventas.`NºRegistro` as nRegistro" &
               ", cobros.id as NumCobro" &
               " from (((((((((((((((((((ventas   LEFT JOIN LinVentas ON ventas.numFactura=linventas.NumFactura)  LEFT JOIN Productos ON linventas.idArticulo=Productos.idArticulo)" &
               "     LEFT JOIN Composiciones ON linventas.KitPadre=Composiciones.idArticuloPadre and Productos.idArticulo=Composiciones.idArticuloHijo)" &
               " LEFT JOIN (Productos AS kitpadre) ON Composiciones.`idArticuloPadre`=kitpadre.`idArticulo`)" &
               "LEFT JOIN Cobros on Ventas.NumSerie=cobros.NumSerieVenta and Ventas.NumFactura=Cobros.FacturaSerieVenta  )" &
               "LEFT JOIN ComercialCliente ON Ventas.idCliente = ComercialCliente.idCliente)" &
               " LEFT JOIN ComercialCliente AS ComercialCliente1 ON Ventas.idComercial = ComercialCliente1.idComercial)" &
               "  LEFT JOIN contabilidad as C ON ventas.`CodigoNodoFinal`=C.`CodigoNodo`)" &
               "   LEFT JOIN Cajas ON linventas.NumSerieCaja = cajas.NumSerie)" &
               "LEFT JOIN CAJAS as cajaskit on KitPadre.NumeroSerieCaja = Cajaskit.Numserie)" &
               " WHERE" &
               " ventas.`FechaEntregado`>=#" & Format(desde, FormatoFecha) & "# and ventas.`FechaEntregado`<=#" & Format(hasta, FormatoFecha) & "#"

        ' This is the section filter for the "-Rectf" pass. Only this pass's LinVentas join
        ' differs from the others, not its filters.
        If codFiltroSeccion > 0 Then
            sqlX = sqlX & " and  contabilidad.`Seccion`= " & codFiltroSeccion
        End If

        ' This is the customer filter for the "-Rectf" pass, matching the delivery or billing
        ' customer.
        If Cliente_activo.idCliente > -1 Then
            sqlX = sqlX & " and (ventas.`idCliente`= " & Cliente_activo.idCliente & " or ventas.`ClienteFacturar`= " & Cliente_activo.idCliente
            If Cliente_activo.tienda > -1 Then
                sqlX = sqlX & " and (ventas.`idTienda`= " & Cliente_activo.tienda & " or ventas.`TiendaFacturar`= " & Cliente_activo.tienda
            End If
        End If

        ' The loop for this reader adds the sign rule based on FechaEntrega.
        dtrX = Cliente_activo.ConsultaBD_DataTableReader(sqlX)
        ' Skip-on-error also covers the FechaEntrega read below. If that read fails, fechaEntrega
        ' keeps no value from this row's IIf.
        On Error Resume Next
        While dtrX.Read = True
            ' A fresh row is taken for each line read. It joins the table only when Rows.Add runs
            ' at the end of the loop body.
            Dim VentasZonas As DataRow = TablaTemporalGnerar.NewRow
            ' A null FechaEntrega becomes "-", which is the value tested below to choose the sign.
            Dim fechaEntrega As String = IIf(IsDBNull(dtrX.Item("FechaEntrega")), "-", dtrX.Item("FechaEntrega"))

            ' "-Rectf" marks the rows from this pass in the temporary table.
            VentasZonas("CodArticulo") = "-Rectf"
            ' IdVenta joins the barcode, a space and NumFacturaRectificativa, so the corrective
            ' invoice number appears in the identifier.
            VentasZonas("IdVenta") = dtrX("CodigoBarras") & " " & dtrX.Item("NumFacturaRectificativa")
            ' Fecha is still FechaEntregado, the range-bounded column. FechaEntrega only chooses
            ' the sign.
            VentasZonas("Fecha") = dtrX("FechaEntregado")
            VentasZonas("Producto") = dtrX.Item("Producto") & " - " & dtrX.Item("NombreNodo") & " "

            VentasZonas("Comercial") = dtrX.Item("Comercial")
            ' Cliente again stores the delivery customer id, whichever customer column matched the
            ' filter.
            VentasZonas("Cliente") = dtrX.Item("idCliente")
            ' A corrective line with no FechaEntrega keeps its amounts as they are. Any delivery
            ' date flips the sign of Neto, PrecioCosteHistorico and Total. For example, a non-kit
            ' line with margin 40 and cost 60 is stored as Total -40, Neto -100 and cost -60.
            If fechaEntrega = "-" Then
                ' Example of an unsigned kit component: ImporteFicticio 12 and CosteTotal 9 give
                ' Total 3, with cost 9 and Neto equal to the margin after returns.
                VentasZonas("Neto") = dtrX.Item("MargenMenosDevoluciones")
                VentasZonas("PrecioCosteHistorico") = dtrX.Item("CosteTotal")
                VentasZonas("Total") = dtrX.Item("ImporteFicticio") - dtrX.Item("CosteTotal")
                ' Same kit and non-kit split as the other passes, before any sign change.
                If dtrX.Item("K") = False Then
                    VentasZonas("Total") = dtrX.Item("MargenMenosDevoluciones")
                    VentasZonas("Neto") = dtrX.Item("MargenMenosDevoluciones") + dtrX.Item("CosteTotal")
                End If
            Else
                ' Example of a negated kit component: a margin after returns of 5 gives Neto -5, a
                ' cost of 9 is stored as -9, and Total becomes -(12 - 9) = -3.
                VentasZonas("Neto") = -dtrX.Item("MargenMenosDevoluciones")
                VentasZonas("PrecioCosteHistorico") = -dtrX.Item("CosteTotal")
                VentasZonas("Total") = -(dtrX.Item("ImporteFicticio") - dtrX.Item("CosteTotal"))
                ' Same split as above, with every amount negated.
                If dtrX.Item("K") = False Then
                    ' For a non-kit line the negation is applied after the swap. A margin of 40
                    ' and a cost of 60 give Total -40 and Neto -100.
                    VentasZonas("Total") = -dtrX.Item("MargenMenosDevoluciones")
                    VentasZonas("Neto") = -(dtrX.Item("MargenMenosDevoluciones") + dtrX.Item("CosteTotal"))
                End If
            End If

            ' The zone lookup is the same as in the earlier passes. The sign rule does not affect
            ' Zona.
            Zona = ConsultarZonaPadreParaOrdenar(CLng(IIf(IsDBNull(dtrX.Item("CodigoNodoFinal")), -1, dtrX.Item("CodigoNodoFinal"))))
            VentasZonas("Zona") = Zona

            ' "-Rectf" rows are appended last, after all "-Anu" rows.
            TablaTemporalGnerar.Rows.Add(VentasZonas)
        End While
        ' Error raising is restored before the last service read and the Update, so failures from
        ' here on are raised.
        On Error GoTo 0

        ' This is the fourth copy of the service query, with the same joins and date range as the
        ' others.
        sqlX = "SELECT ventas.`FechaEntregado`," &
               "servicio.* ," &
               " ventas.`idCliente`      , ventas.`idTienda`      , ventas.`idComercial`      ,iif(Not IsNull(ComercialCliente.idcomercial), ComercialCliente.Nombre , ComercialCliente1.Nombre     )  as Comercial, if(linventas.`Kit`  , if(isnull(linventas.`KitPadre`), cajas.`Caja`,iif(cajaskit.id is not null, cajaskit.caja, cajas.`Caja` )), 0) as Caja" &
               " from" &
               "(" &
               "((((" &
               "servicio inner join ventas on servicio.factura=ventas.numFactura )" &
               "LEFT JOIN ComercialCliente ON Ventas.idCliente = ComercialCliente.idCliente)" &
               " LEFT JOIN ComercialCliente AS ComercialCliente1 ON Ventas.idComercial = ComercialCliente1.idComercial)" &
               "  LEFT JOIN contabilidad as C ON ventas.`CodigoNodoFinal`=C.`CodigoNodo`)" &
               "   LEFT JOIN Cajas ON linventas.NumSerieCaja = cajas.NumSerie)" &
               "LEFT JOIN CAJAS as cajaskit on KitPadre.NumeroSerieCaja = Cajaskit.Numserie)" &
               " WHERE" &
               " ventas.`FechaEntregado`>=#" & Format(desde, FormatoFecha) & "# and ventas.`FechaEntregado`<=#" & Format(hasta, FormatoFecha) & "#"

        ' The customer and store condition is the same as the other service queries.
        If Cliente_activo.idCliente > -1 Then
            sqlX = sqlX & " and (ventas.`idCliente`= " & Cliente_activo.idCliente
            If Cliente_activo.tienda > -1 Then
                sqlX = sqlX & " and (ventas.`idTienda`= " & Cliente_activo.tienda
            End If
        End If

        dtrX = Cliente_activo.ConsultaBD_DataTableReader(sqlX)
        ' When no row matches, TotalServicios keeps the running total from the earlier service
        ' reads.
        If dtrX.Read = True Then
            ' This read assigns rather than adds, so a found row replaces the total built so far.
            ' Example: an earlier total of 200 and an Importe of 30 here leave 30.
            TotalServicios = IIf(IsDBNull(dtrX.Item("Importe")), 0, dtrX.Item("Importe"))
        End If

        ' Update walks the Added rows and sends each one through the InsertCommand set up earlier.
        ' No update or delete command is configured, so only added rows can be written.
        DaVTZ.Update(TablaTemporalGnerar)
        ' The table, builder and adapter are disposed only after Update has written the rows.
        TablaTemporalGnerar.Dispose()
        ' The builder is disposed after Update, which no longer needs the generated InsertCommand
        ' once the rows are written.
        cmdSave.Dispose()
        ' The adapter is disposed without closing miConexion. The connection stays usable for the
        ' final command.
        DaVTZ.Dispose()
        ' The text puts BDTemporal in front of ventaszonastemp, then appends TituloListado,
        ' SubtituloListado, both dates and TotalServicios with no separators. ToShortDateString
        ' and the Double-to-text conversion both follow the current culture, so 150.5 may appear
        ' as "150.5" or "150,5" depending on regional settings.
        sqlX = "SELECT DISTINCT ZonaOrd , NombreNodo From  " & BDTemporal & ".ventaszonastemp ,contabilidad where  Zona=CodigoNodo AND Seccion = " & TituloListado & "" & SubtituloListado & "" & desde.ToShortDateString & "" & hasta.ToShortDateString & "" & TotalServicios & ""

        ' Runs on the same open connection, which is closed only after this command.
        Comm = New OleDbCommand(sqlX, miConexion)
        ' The count returned by ExecuteNonQuery is not kept. Nothing in this method reads a result
        ' from the final command.
        Comm.ExecuteNonQuery()
        ' The connection from AbrirConexion is closed here, after the final command. No earlier
        ' step closes it.
        miConexion.Close()
    End Sub

End Class
