' Produces the rows of a work-order distribution listing for the sale in NumeroVentaImprimir.
' CrearListadoOrdenTrabajoDistribucion runs three queries through
' ObjEnlace_BD.ConsultaBD_DataTableReader, closing each reader before the next: first the sale's
' lines, then its header, then the company's ORDEN_DISTRIBUCION rows. Totals and last-line values
' from the first query and the dates from the second are copied into every DatosListados row built
' from the third. The Friend fields codigo_empresa_bus and codigo_almacen_bus decide which company
' and warehouse the queries match, and the finished list is left in listaResultado.
Imports System.Data.SqlClient
Imports System.Math


Partial Public Class GenerarListado

    ''' <summary>
    ''' Every query in the method goes through this connection, so it must be set before the method
    ''' runs.
    ''' </summary>
    Dim ObjEnlace_BD As ConexionNet
    Dim tipo_listado As String
    Dim pais As String
    Dim eliminar_futuras_objeto As Boolean

    ''' <summary>
    ''' These two codes are read as the query filters; a company code of zero or below turns off
    ''' both filters on the line query.
    ''' </summary>
    Friend codigo_empresa_bus As Integer
    Friend codigo_almacen_bus As Integer


    ''' <summary>
    ''' Builds one row per ORDEN_DISTRIBUCION entry of the company, each with the destination's
    ''' stock less its delivered quantity; the stored stock is left as it is.
    ''' </summary>
    Public Sub CrearListadoOrdenTrabajoDistribucion()
        esOrdenTrabajo = True
        Dim lista_fut As String = tipo_listado
        Dim tipo_pc As Boolean = False
        Dim lista_cabecera As New List(Of DatosListados)
        Dim txtcodigos As String = ""
        Dim precio_neto As Double = 0
        Dim precio_bruto As Double = 0
        Dim cargo As Double = 0
        Dim cargo_neto As Double = 0
        Dim fechahora As Date = Date.Now()
        Dim tienda As String = ""
        Dim cajero As String = ""
        Dim CargoLinea As Double = 0
        Dim referencia_orden_compra As String = ""
        Dim observaciones As String = ""
        Dim codigos_envase As Long = 0
        Dim codigos_cestas As Long = 0
        Dim fecha_orden, fecha_entrega As Date
        Dim sql_busdatoslinea As String
        Dim tabla_linea As String
        Dim tabla_cabecera As String
        tabla_cabecera = "F_LFC"
        tabla_linea = "F_LFL"
        ' The F_LFC/F_LFL tables are the default; when esPresupuesto is False the PC/LC tables are
        ' read instead, and only those get the extra referencia_pedido column.
        If esPresupuesto = False Then
            tabla_cabecera = "PC"
            tabla_linea = "LC"
        End If

        Dim signo As String = ">"
        If UCase(pais) = "BOLIVIA" Then signo = "="

        eliminar_futuras_objeto = NumFacturasBD_Ticket(tabla_cabecera, NumeroVentaImprimir)
        sql_busdatoslinea = "SELECT " & tabla_linea & ".numventa, " & tabla_linea & ".codigo, " & tabla_linea & ".cantidad, " & tabla_linea & ".referencia, " &
                            tabla_linea & ".codigo_envase, " & tabla_linea & ".codigo_cesta, " & tabla_linea & ".codempresa, " & tabla_linea & ".codalmacen, " &
                            tabla_linea & ".precio_neto, " & tabla_linea & ".unidades, " & tabla_linea & ".linea"
        If esPresupuesto = False Then sql_busdatoslinea += ", ISNULL(referencia_pedido,'') as referencia_pedido"
        sql_busdatoslinea = sql_busdatoslinea & " FROM " & tabla_linea & " WHERE " & tabla_linea & ".numventa=" & NumeroVentaImprimir
        ' Both line filters depend on the company code, so with codigo_empresa_bus at 0 the lines
        ' of every company and warehouse under this sale number are read.
        If codigo_empresa_bus > 0 Then
            sql_busdatoslinea = sql_busdatoslinea & " AND " & tabla_linea & ".codempresa=" & codigo_empresa_bus
            sql_busdatoslinea = sql_busdatoslinea & " AND " & tabla_linea & ".codalmacen=" & codigo_almacen_bus
        End If

        Dim datoslinea As DataTableReader = ObjEnlace_BD.ConsultaBD_DataTableReader(sql_busdatoslinea)
        ' CargoLinea sums cantidad over all lines, so lines of 2 and 3 give 5. referencia,
        ' codigo_envase and codigo_cesta are overwritten on each pass, so the last line read wins,
        ' and null codes become 0.
        While datoslinea.Read
            CargoLinea = CargoLinea + datoslinea("cantidad")
            referencia_orden_compra = datoslinea("referencia")
            codigos_envase = IIf(IsDBNull(datoslinea("codigo_envase")), 0, datoslinea("codigo_envase"))
            codigos_cestas = IIf(IsDBNull(datoslinea("codigo_cesta")), 0, datoslinea("codigo_cesta"))
        End While
        datoslinea.Close()

        sql_busdatoslinea = "SELECT " & tabla_cabecera & ".numventa, " & tabla_cabecera & ".fecha, " & tabla_cabecera & ".observaciones, " & tabla_cabecera & ".fecha_entrega, " &
                            tabla_cabecera & ".codempresa, " & tabla_cabecera & ".codalmacen FROM " & tabla_cabecera & " WHERE " & tabla_cabecera & ".numventa=" & NumeroVentaImprimir
        ' Unlike the line query, this warehouse filter is applied whatever codigo_empresa_bus
        ' holds.
        sql_busdatoslinea = sql_busdatoslinea & " AND " & tabla_cabecera & ".codalmacen=" & codigo_almacen_bus
        datoslinea = ObjEnlace_BD.ConsultaBD_DataTableReader(sql_busdatoslinea)
        ' Only the first header row is used. With no row, fecha_orden and fecha_entrega keep their
        ' default Date values, and a null delivery date falls back to the current time.
        If datoslinea.Read Then
            observaciones = IIf(IsDBNull(datoslinea("observaciones")), "", datoslinea("observaciones"))
            fecha_orden = datoslinea("fecha")
            fecha_entrega = IIf(IsDBNull(datoslinea("fecha_entrega")), Date.Now, datoslinea("fecha_entrega"))
        End If
        datoslinea.Close()

        ' The sale number is not part of this filter, so each distribution row of the company is
        ' listed against this sale.
        sql_busdatoslinea = "SELECT codigo_tienda, referencia, cantidad, direccion, poblacion, provincia, stock, codigo FROM ORDEN_DISTRIBUCION WHERE codempresa=" & codigo_empresa_bus
        datoslinea = ObjEnlace_BD.ConsultaBD_DataTableReader(sql_busdatoslinea)
        While datoslinea.Read
            Dim datos_listado As New DatosListados
            datos_listado.Numerico1 = NumeroVentaImprimir
            datos_listado.Texto18 = datoslinea("codigo_tienda")
            datos_listado.Texto19 = datoslinea("referencia")
            datos_listado.Numerico3 = datoslinea("cantidad")
            ' Each row carries the sale total and its product with the row's quantity, so quantity
            ' 2 and total 5 give Numerico4 = 10.
            datos_listado.Numerico2 = CargoLinea
            datos_listado.Numerico4 = datoslinea("cantidad") * CargoLinea
            datos_listado.Texto22 = "D"
            datos_listado.Texto21 = referencia_orden_compra
            datos_listado.Texto8 = observaciones
            datos_listado.Numerico5 = codigos_envase
            datos_listado.Numerico6 = codigos_cestas
            datos_listado.Fecha1 = fecha_orden
            ' The delivery date is stored as dd/MM/yyyy text, while the order date stays a Date in
            ' Fecha1.
            datos_listado.Texto23 = Format(fecha_entrega, "dd/MM/yyyy")
            Dim direccion_completa As String = IIf(IsDBNull(datoslinea("direccion")), "", datoslinea("direccion")) & ", " &
                                               IIf(IsDBNull(datoslinea("poblacion")), "", datoslinea("poblacion")) & ", " &
                                               IIf(IsDBNull(datoslinea("provincia")), "", datoslinea("provincia"))
            Dim stock_actual As Double = datoslinea("stock")
            ' Lists the stock read with this row minus the same amount as Numerico4, e.g.
            ' stock 300 - 2 * 50 = 200.
            datos_listado.Numerico7 = stock_actual - datoslinea("cantidad") * CargoLinea
            lista_cabecera.Add(datos_listado)
        End While

        ' listaResultado is replaced by the new list, which is empty when the company has no
        ' distribution rows.
        listaResultado = lista_cabecera
    End Sub


End Class
