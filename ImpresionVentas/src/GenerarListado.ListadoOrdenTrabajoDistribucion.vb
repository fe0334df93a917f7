' Builds the rows of a work-order distribution listing for the sale or quote in
' NumeroVentaImprimir and stores them in listaResultado. Three queries run in order on one reader
' variable: the first sums the work order's quantity, the second reads its reference and date
' range, and the third lists the rows under codPadre. Each row of the third query becomes one
' DatosListados and also writes a recalculated value back to ventas_abo_lin_aux. The method reads
' the class fields esPresupuesto, NumeroVentaImprimir, codPadre, indiceOT and _connection, and
' writes impuestoIncluido and listaResultado.
Imports System.Drawing.Printing
Imports System.Text
Imports ConexionBD.ConexionBD
Imports Configuracion.Configuraciones
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports Redimensionar.Redimensionadores
Imports ClasesDevoluciones
Imports Utilidades.Utilidades
Imports ClasesCobroVenta
Imports ThoughtWorks.QRCode.Codec
Imports Lookups

Partial Public Class GenerarListado
    ''' <summary>
    ''' Must run after NumeroVentaImprimir, esPresupuesto, codPadre and indiceOT are set, because
    ''' every query and filter is built from them.
    ''' </summary>
    Sub CrearListadoOrdenTrabajoDistribucion()
        esOrdenTrabajo = NumericConstants.GetInt32(51684) <> 0
        Dim listaEntrada As String
        Dim crearLista As Boolean = NumericConstants.GetInt32(51688) <> 0
        Dim listaRes As New List(Of DatosListados)
        Dim decimalesPrecio As Double = NumericConstants.GetDouble(51692)
        Dim decimalesKilos As Double = NumericConstants.GetDouble(51700)
        Dim decimalesUnidades As Double = NumericConstants.GetDouble(51708)
        Dim decimalesCaja As Double = NumericConstants.GetDouble(51716)
        Dim cantidadTotalOT As Double = NumericConstants.GetDouble(51724)
        Dim nbarra As String = ""
        Dim referenciaOT As String = ""
        Dim idVenta As Long = NumericConstants.GetInt32(51732)
        Dim orden As Long = NumericConstants.GetInt32(51736)
        Dim tabla As String = "ventas_abo"
        Dim campoWhere As String = "ID"
        Dim fechaD As Date
        Dim fechaH As Date

        ' For quotes, both the table and the key column change, and every later query is built
        ' from these two values.
        If esPresupuesto Then
            tabla = "presupuestos"
            campoWhere = "NumPresupuesto"
        End If

        Dim cadena As String
        cadena = StringTable.GetString(95767)

        If UCase(pais_emp) = "PORTUGAL" Then
            cadena = StringTable.GetString(57305)
        End If
        impuestoIncluido = ObtenerImpuestoIncluidoXNumVenta(tabla, NumeroVentaImprimir)
        ' The key column name is placed between each fixed fragment, so one query text serves both
        ' the sales table and the quotes table.
        listaEntrada = StringTable.GetString(45248) & campoWhere & StringTable.GetString(95776) & campoWhere &
            StringTable.GetString(95815) & campoWhere & StringTable.GetString(95858) & campoWhere &
            StringTable.GetString(95895) & campoWhere & StringTable.GetString(95944) & campoWhere &
            StringTable.GetString(95983) & campoWhere & StringTable.GetString(96028) & campoWhere &
            StringTable.GetString(96065) & campoWhere & StringTable.GetString(96100) & campoWhere &
            StringTable.GetString(96151) & campoWhere & StringTable.GetString(96194)
        If esPresupuesto = True Then listaEntrada &= " and EsPresupuesto='T'"
        listaEntrada = listaEntrada & StringTable.GetString(96469) & campoWhere & StringTable.GetString(67266) & campoWhere & StringTable.GetString(96484) & NumeroVentaImprimir
        ' The client filter is added only for a positive client id, and the store filter only
        ' inside it, so a store is never filtered without its client.
        If _connection.idCliente > 0 Then
            listaEntrada = listaEntrada & StringTable.GetString(90280) & campoWhere & StringTable.GetString(90202) & _connection.idCliente
            If _connection.tienda > 0 Then listaEntrada = listaEntrada & StringTable.GetString(90280) & campoWhere & StringTable.GetString(90291) & _connection.tienda
        End If
        ' The filter by codPadre and indiceOT applies only when codPadre is positive; otherwise
        ' the total covers every matching line of the sale.
        If codPadre > 0 Then
            listaEntrada = listaEntrada & StringTable.GetString(90280) & campoWhere & StringTable.GetString(96511) & codPadre
            listaEntrada = listaEntrada & StringTable.GetString(90280) & campoWhere & StringTable.GetString(97215) & indiceOT
        End If
        Dim rs As DataTableReader = _connection.ConsultaBD_DataTableReader(listaEntrada)
        While rs.Read
            ' The quantities of all rows add to the starting value. The product, line id and order
            ' are overwritten on each row, so the last row's values are the ones kept.
            cantidadTotalOT += rs(StringTable.GetString(11044))
            nbarra = rs("ProductoLinea")
            ' A null line id or order becomes 0 instead of a DBNull that could not convert to
            ' Long.
            idVenta = IIf(IsDBNull(rs("LineaVenta")), 0, rs("LineaVenta"))
            orden = IIf(IsDBNull(rs("OrdenLista")), 0, rs("OrdenLista"))
        End While
        rs.Close()

        Dim cadenaProductos As String
        cadenaProductos = StringTable.GetString(96622) & tabla & StringTable.GetString(97256) & tabla &
            StringTable.GetString(45296) & tabla & StringTable.GetString(96682) & tabla &
            StringTable.GetString(96711) & tabla & StringTable.GetString(96754) & tabla &
            StringTable.GetString(96932) & tabla & StringTable.GetString(96981) & tabla &
            StringTable.GetString(97054) & NumeroVentaImprimir
        cadenaProductos = cadenaProductos & StringTable.GetString(90280) & tabla & StringTable.GetString(97287) & indiceOT
        rs = _connection.ConsultaBD_DataTableReader(cadenaProductos)
        ' Only the first row is read. If there is none, referenciaOT stays empty and fechaD keeps
        ' the default Date value.
        If rs.Read Then
            referenciaOT = rs("ReferenciaLinea")
            fechaD = rs("FechaPresupuesto")
            fechaH = IIf(IsDBNull(rs("FechaPresupuestoHasta")), Date.Now, rs("FechaPresupuestoHasta"))
        End If
        rs.Close()

        ' This query runs after the total has been summed, because each of its rows is scaled by
        ' cantidadTotalOT.
        cadenaProductos = StringTable.GetString(97310) & codPadre
        rs = _connection.ConsultaBD_DataTableReader(cadenaProductos)
        While rs.Read
            Dim lista As New DatosListados
            lista.Numerico1 = NumeroVentaImprimir
            lista.Texto18 = rs("DescripcionLinea")
            lista.Texto19 = rs("ProductoLinea")
            lista.Numerico3 = rs(StringTable.GetString(11044))
            lista.Numerico2 = cantidadTotalOT
            ' This is the row quantity times the total quantity; for example, 4 per unit with a
            ' total of 5 gives 20.
            lista.Numerico4 = (rs(StringTable.GetString(11044)) * cantidadTotalOT)
            lista.Texto22 = "OT"
            lista.Texto21 = nbarra
            lista.Texto8 = referenciaOT
            lista.Numerico5 = idVenta
            lista.Numerico6 = orden
            lista.Fecha1 = fechaD
            lista.Texto23 = Format(fechaH, "dd/MM/yyyy")
            Dim textoLinea As String = IIf(IsDBNull(rs(StringTable.GetString(98749))), "", rs(StringTable.GetString(98749))) & StringTable.GetString(22191) &
                IIf(IsDBNull(rs(StringTable.GetString(98764))), "", rs(StringTable.GetString(98764))) & StringTable.GetString(22191) &
                IIf(IsDBNull(rs(StringTable.GetString(98773))), "", rs(StringTable.GetString(98773)))
            Dim totalLinea As Double = rs(StringTable.GetString(98788))
            ' Multiplication binds before subtraction, so the written value is totalLinea minus
            ' (quantity × total). A line total of 100 with quantity 4 and total 5 writes 80 for
            ' that OrderID. The update runs once per row, inside the reading loop.
            _connection.Update_BD_Local("ventas_abo_lin_aux", StringTable.GetString(98818) & (totalLinea - rs(StringTable.GetString(11044)) * cantidadTotalOT) & StringTable.GetString(209), StringTable.GetString(98831) & rs("OrderID"))
            listaRes.Add(lista)
        End While

        ' The field is replaced with a new list, so rows from a previous call are not kept; if the
        ' last query returns nothing, the list is empty.
        listaResultado = listaRes
    End Sub
End Class
