Imports System.Drawing.Printing
Imports ConexionBD
Imports Utilidades
Imports PermisosEmpleado
Imports PanelTactil
Imports Redimensionar
Imports Comprobaciones
Imports FacturacionElectronicaPV.Enumeraciones
Imports ImpresionVentas
Imports Utilidades.RutinasGenerales
Imports FormasPago
Imports Caja

Partial Public Class frmRecogida
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The constructor gives this field the same connection as cBD, conn and the other connection
    ''' fields. These queries and those of the sale checks therefore share one connection.
    ''' </summary>
    Dim miConexion As ConexionBD.ConexionBD
    Dim miUtilidades As Utilidades.Utilidades1
    Friend nuevaRecogida As Long
    ''' <summary>
    ''' Ticket header id. Both queries below select only the appointment lines whose
    ''' idCabeceraGarantia equals it.
    ''' </summary>
    Private idTicketVentaInsertado As Long

    ''' <summary>
    ''' Copies each matching appointment line into recogidasLineas under idRecogida. For product
    ''' lines it then lowers stock and may log a stock movement. Returns True only when an exception
    ''' stops it, and False when every row was processed; lines handled before a failure are not
    ''' undone here.
    ''' </summary>
    Private Function ActualizarEstadoCitasRecogida(idRecogida As Long) As Boolean
        Dim salir As Boolean = False
        Try
            Dim dr As DataTableReader
            Dim sql As String = "SELECT citasArticulos.idProducto, citasArticulos.descripcion, citasArticulos.idAlmacen, citasArticulos.precio, citasArticulos.cantidad, citasArticulos.descuento, citasArticulos.iva, citasArticulos.importe, citasArticulos.total, citasArticulos.tipo, citasArticulos.observaciones FROM citas, citasArticulos WHERE (citas.cita=citasArticulos.cita) AND (citas.id=citasArticulos.id) AND citasArticulos.idCabeceraGarantia = " & Me.idTicketVentaInsertado

            ' The client filter applies only when idCliente is above zero. The store filter sits
            ' inside it, so a store set without a client adds no condition.
            If miConexion.idCliente > 0 Then
                sql = sql & " AND citas.idCliente = " & miConexion.idCliente

                If miConexion.tienda > 0 Then
                    sql = sql & " AND citas.tienda = " & miConexion.tienda
                End If
            End If

            dr = miConexion.ConsultaBD_DataTableReader(sql)
            Do While dr.Read

                ' Each column is written as name='value' followed by a comma. Text columns double
                ' their single quotes, so O'Neil goes into the literal as O''Neil.
                Dim sql2 As String = "idRecogida='" & idRecogida & "',"

                sql2 = sql2 & "idProducto='" & dr.Item("idProducto") & "',"
                sql2 = sql2 & "descripcion='" & dr.Item("descripcion").ToString.Replace("'", "''") & "',"
                sql2 = sql2 & "idAlmacen='" & dr.Item("idAlmacen") & "',"
                sql2 = sql2 & "precio='" & dr.Item("precio") & "',"
                sql2 = sql2 & "cantidad='" & dr.Item("cantidad") & "',"
                sql2 = sql2 & "descuento='" & dr.Item("descuento") & "',"
                sql2 = sql2 & "iva='" & dr.Item("iva") & "',"
                sql2 = sql2 & "importe='" & dr.Item("importe") & "',"
                sql2 = sql2 & "total='" & dr.Item("total") & "',"
                sql2 = sql2 & "tipo='" & dr.Item("tipo") & "',"
                sql2 = sql2 & "observaciones='" & dr.Item("observaciones").ToString.Replace("'", "''") & "',"

                Dim num As Integer = miConexion.Insert_BD_Local("recogidasLineas", sql2, "")

                ' Only lines of tipo P change stock; lines of other types are copied without a
                ' stock change.
                If dr.Item("tipo") = "P" Then
                    Dim ventaStock As Double = Principal.ObtenerStock(miConexion, dr.Item("idProducto"))

                    ' The new stock is the stock read just before, minus the line quantity: stock
                    ' 10 and cantidad 3 write stock='7'.
                    Dim resdesc As Integer = miConexion.Update_BD_Local("productos", "stock='" & ventaStock - dr.Item("cantidad") & "',", "idProducto=" & dr.Item("idProducto"))

                    If Principal.ModuloMantenimiento Then

                        sql2 = ""
                        sql2 = sql2 & "producto='" & dr.Item("idProducto") & "',"
                        sql2 = sql2 & "almacen='" & dr.Item("idAlmacen") & "',"
                        sql2 = sql2 & "unidades='" & dr.Item("cantidad") & "',"
                        ' ToShortDateString follows the machine's regional settings, so the format
                        ' of the stored text depends on them.
                        sql2 = sql2 & "fecha='" & Date.Now.ToShortDateString & "',"
                        sql2 = sql2 & "documento='" & idRecogida & "',"
                        sql2 = sql2 & "empleado='" & Principal.empleadoActual.codigo & "',"
                        sql2 += "sync_flagSync='N'"

                        Dim nreg As Integer = miConexion.Insert_BD_Local(
                            "movimientosStock",
                            sql2,
                            ""
                        )

                    End If
                End If

            Loop

        Catch ex As Exception
            salir = True
        End Try

        Return salir
    End Function

    ''' <summary>
    ''' Writes one comisiones row per matching appointment line. Each row holds the pick-up id in
    ''' idFactura, the appointment's commercial, seller, client, store, tramos and date, and the
    ''' line's commission and modelo. It filters like ActualizarEstadoCitasRecogida and likewise
    ''' returns True only when an exception stops it.
    ''' </summary>
    Private Function InsertarComisionesRecogida(idRecogida As Long) As Boolean
        Dim salir As Boolean = False
        Try
            Dim dr As DataTableReader
            Dim sql As String = _
                "SELECT citas.commercial, citas.seller, citas.idCliente, citas.tienda, citas.tramo1, citas.tramo2, citas.tramo3, citas.fecha, citasArticulos.importeComision, citasArticulos.modelo"
            sql = sql & " FROM citas,"
            sql = sql & " citasArticulos"
            sql = sql & " WHERE (citas.cita=citasArticulos.cita)"
            sql = sql & " AND (citas.id=citasArticulos.id)"
            sql = sql & " AND citasArticulos.idCabeceraGarantia = " & Me.idTicketVentaInsertado

            If miConexion.idCliente > 0 Then
                sql = sql & " AND citas.idCliente = " & miConexion.idCliente
                If miConexion.tienda > 0 Then
                    sql = sql & " AND citas.tienda = " & miConexion.tienda
                End If

            End If

            dr = miConexion.ConsultaBD_DataTableReader(sql)
            Do While dr.Read
                Dim sql2 As String = "idFactura='" & idRecogida & "',"
                sql2 = sql2 & "idComercial='" & dr.Item("commercial") & "',"
                sql2 = sql2 & "idVendedor='" & dr.Item("seller") & "',"
                sql2 = sql2 & "cliente='" & dr.Item("idCliente") & "',"
                sql2 = sql2 & "tienda='" & dr.Item("tienda") & "',"
                sql2 = sql2 & "tramo1='" & dr.Item("tramo1") & "',"
                sql2 = sql2 & "tramo2='" & dr.Item("tramo2") & "',"
                sql2 = sql2 & "tramo3='" & dr.Item("tramo3") & "',"
                sql2 = sql2 & "fechaAlta='" & dr.Item("fecha") & "',"
                sql2 = sql2 & "importeComision='" & dr.Item("importeComision") & "',"
                ' Every row gets the fixed text 'Venta articulo' and the current
                ' Principal.empresa.
                sql2 += "identificador='Venta articulo',"
                sql2 = sql2 & "modelo='" & dr.Item("modelo") & "',"
                sql2 = sql2 & "empresa='" & Principal.empresa & "',"

                Dim num As Integer = miConexion.Insert_BD_Local("comisiones", sql2, "")

            Loop
        Catch ex As Exception
            salir = True
        End Try


        Return salir
    End Function

    Private Sub lblEmail_Click(sender As Object, e As EventArgs) Handles lblEmail.Click

        ' Passes the label's text, the ticket id and the pick-up id to FacturaHistoricoventa.
        FacturaHistoricoventa(miConexion, miUtilidades, estado, idTicketVentaInsertado, lblEmail.Text, nuevaRecogida)

    End Sub


End Class
