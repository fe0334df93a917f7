' Deletes the detail lines of a PEDIDOS, PRESUPUESTOS, RESERVAS or DEVOLUCIONES document from the
' local database. First, PRESUPUESTOS and RESERVAS have their line units added back into each
' product's pending stock. Then, when userAdmin is set, every detail row is copied into the
' eliminados table, with TextoSQL preparing the values.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports System.Drawing.Imaging
Imports FacturacionElectronicaPV
Imports Ventas.modFacturacion
Imports Comprobaciones
Imports FormasPago.PagoCliente
Imports FormasPago
Imports Ventas_Clientes.DatosFact
Imports Ventas_Clientes

Partial Public Module Principal
    ''' <summary>
    ''' When True, EliminarDetalleVenta copies each detail row into eliminados before deleting it.
    ''' </summary>
    Friend userAdmin As Boolean

    Public Function EliminarDetalleVenta(bd As ConexionBD.ConexionBD, numVenta As Long, tipoV As String) As Boolean
        Dim resultado As Boolean = False
        Dim tipo As String = ""
        Dim campo As String = "numVenta"
        ' Maps the document type to its detail table. Only DEVOLUCIONES keys rows by
        ' numDevolucion, and any other tipoV leaves tipo empty.
        If tipoV = "PEDIDOS" Then
            tipo = "PEDIDOS_DET"
        ElseIf tipoV = "PRESUPUESTOS" Then
            tipo = "PRESUPUESTOS_DET"
        ElseIf tipoV = "RESERVAS" Then
            tipo = "RESERVAS_DET"
        ElseIf tipoV = "DEVOLUCIONES" Then
            tipo = "DEVOLUCIONES_DET"
            campo = "numDevolucion"
        End If
        Dim filtro As String = campo & "=" & numVenta
        ' The same client and shop filter that Delete_BD_Local adds to the delete below.
        If bd.idCliente > 0 Then filtro &= " and ID_CLIENTE=" & bd.idCliente
        If bd.tienda > 0 Then filtro &= " and TIENDA=" & bd.tienda
        Try
            ' The pending-stock update runs before any detail row is archived or deleted.
            If tipoV = "PRESUPUESTOS" Or tipoV = "RESERVAS" Then ActualizarStockPendiente(bd, numVenta, tipoV)
            If userAdmin Then
                ' The rows are read here, ahead of the delete below, because they no longer exist
                ' afterwards.
                Dim lect = bd.ConsultaBD_DataTableReader("SELECT codProducto,aseguradora,eliminado,iva,unidades,coaseguro,precioUd,dto,PVP,idNumMin,idNumMax FROM " & tipo & " WHERE " & filtro)
                While lect.Read
                    ' The value goes into the numVenta column even for DEVOLUCIONES, and the tipo
                    ' column records tipoV.
                    Dim consulta As String = "numVenta='" & numVenta & "'"
                    consulta = consulta & ",codProducto='" & TextoSQL(lect("codProducto"), "") & "'"
                    consulta = consulta & ",aseguradora='" & TextoSQL(lect("aseguradora"), "") & "'"
                    consulta = consulta & ",eliminado='" & TextoSQL(lect("eliminado"), "") & "'"
                    consulta = consulta & ",iva='" & TextoSQL(lect("iva"), "0") & "'"
                    consulta = consulta & ",unidades='" & TextoSQL(lect("unidades"), "1") & "'"
                    consulta = consulta & ",coaseguro='" & TextoSQL(lect("coaseguro"), "0") & "'"
                    consulta = consulta & ",precioUd='" & TextoSQL(lect("precioUd"), "0") & "'"
                    consulta = consulta & ",dto='" & TextoSQL(lect("dto"), "0") & "'"
                    consulta = consulta & ",PVP='" & TextoSQL(lect("PVP"), "0") & "'"
                    consulta = consulta & ",idNumMin='" & TextoSQL(lect("idNumMin"), "") & "'"
                    consulta = consulta & ",idNumMax='" & TextoSQL(lect("idNumMax"), "") & "'"
                    consulta = consulta & ",tipo='" & TextoSQL(tipoV, "") & "'"
                    bd.Insert_BD_Local("eliminados", consulta, "")
                End While
                lect.Close()
            End If
            ' The result is True only when the delete reports at least one affected row. Zero
            ' rows, or any exception swallowed below, returns False.
            If bd.Delete_BD_Local(tipo, campo & "=" & numVenta) > 0 Then resultado = True
        Catch ex As Exception
        End Try
        Return resultado
    End Function

    ''' <summary>
    ''' Null columns become porDefecto, and other values get single quotes doubled for a quoted SQL
    ''' literal, so it's becomes it''s.
    ''' </summary>
    Private Function TextoSQL(valor As Object, porDefecto As String) As String
        If IsDBNull(valor) Then Return porDefecto
        Return Replace(CStr(valor), "'", "''")
    End Function

    ''' <summary>
    ''' Sets stockPend to ObtenerStock's value plus the line's units for the product whose numSerie
    ''' equals codProducto. For example, 10 and 3 give '13'.
    ''' </summary>
    Private Sub ActualizarStockPendiente(ByVal bd As ConexionBD.ConexionBD, ByVal numVenta As Long, ByVal tipoV As String)
        Dim tabla As String = ""
        Select Case tipoV
            Case "PRESUPUESTOS"
                tabla = "pdaPed"
            Case "RESERVAS"
                tabla = "pdaVenta"
        End Select
        Dim consulta As String = "SELECT codProducto,unidades FROM " & tabla & " where numVenta=" & numVenta
        ' Unlike the detail filter, tienda is added only when idCliente is set.
        If bd.idCliente > 0 Then
            consulta &= " and idCliente=" & bd.idCliente
            If bd.tienda > 0 Then consulta &= " and tienda=" & bd.tienda
        End If
        Dim dtD As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        While dtD.Read
            bd.Update_BD_Local("productos", "stockPend='" & (ObtenerStock(bd, CLng(dtD("codProducto"))) + dtD("unidades")) & "'", "numSerie=" & dtD("codProducto"))
        End While
        dtD.Close()
    End Sub

End Module
