Partial Public Class frmHistoricoTalleres
    Inherits Form

    ''' <summary>
    ''' Connection both copy functions read from and write to. Its idCliente and tienda values also
    ''' narrow which workshop rows are read.
    ''' </summary>
    Private SqlTalleres As ConexionBD.ConexionBD
    ''' <summary>
    ''' Workshop reference whose sale and mechanic rows are copied. It must be set before either
    ''' CrearLineaTrabajo function runs, because both filter on IdReferenciaFichajeTaller with it.
    ''' </summary>
    Friend IdReferencia As Long

    Private Function CrearLineaTrabajo_VentaLinea(ByVal IdVenta As Long) As Boolean
        ' The result starts as False (1 = 0) and becomes True only after every source row has been
        ' processed. Rows inserted before an exception are not removed here.
        CrearLineaTrabajo_VentaLinea = 1 = 0

        Try
            Dim Consulta As String
            Dim DtrAux As DataTableReader

            ' The store filter is added only inside the customer check. With idCliente 5 and
            ' tienda 2 both filters apply; with idCliente 0, tienda is ignored.
            Consulta = "SELECT IdArticulo, Descripcion, IdAlmacen, Precio, Unidades, Descuento, Importe, IVA, Observaciones, IdServicio, Total FROM FichajesTalleres_VentasLinea WHERE IdReferenciaFichajeTaller = " & IdReferencia
            If SqlTalleres.idCliente > 0 Then
                Consulta = Consulta & " AND IdCliente = " & SqlTalleres.idCliente
                If SqlTalleres.tienda > 0 Then Consulta = Consulta & " AND Tienda = " & SqlTalleres.tienda
            End If

            DtrAux = SqlTalleres.ConsultaBD_DataTableReader(Consulta)
            Do While DtrAux.Read
                Dim Cons As String
                ' Each column is written as Name = 'value' followed by ", ", including the last
                ' one. Only Descripcion and Observaciones have their single quotes doubled.
                Cons = "IdVenta = '" & IdVenta & "', "
                Cons = Cons & "IdArticulo = '" & DtrAux("IdArticulo") & "', "
                Cons = Cons & "Descripcion = '" & DtrAux("Descripcion").ToString().Replace("'", "''") & "', "
                Cons = Cons & "IdAlmacen = '" & DtrAux("IdAlmacen") & "', "
                Cons = Cons & "Precio = '" & DtrAux("Precio") & "', "
                Cons = Cons & "Unidades = '" & DtrAux("Unidades") & "', "
                Cons = Cons & "Descuento = '" & DtrAux("Descuento") & "', "
                Cons = Cons & "Importe = '" & DtrAux("Importe") & "', "
                Cons = Cons & "IVA = '" & DtrAux("IVA") & "', "
                Cons = Cons & "Observaciones = '" & DtrAux("Observaciones").ToString().Replace("'", "''") & "', "
                Cons = Cons & "IdServicio = '" & DtrAux("IdServicio") & "', "
                Cons = Cons & "Total = '" & DtrAux("Total") & "', "
                Dim IdVentaLinea As Integer = SqlTalleres.Insert_BD_Local("VentasLineas", Cons, "")

                ' A line with an empty IdServicio is an article rather than a service, so only
                ' these lines change stock.
                If DtrAux("IdServicio") = "" Then
                    Dim stock As Double
                    stock = Principal.ObtenerStock(SqlTalleres, DtrAux("IdArticulo"))
                    ' The new stock is the current stock minus the units sold; stock 10 and 3
                    ' units store 7. This update happens whether or not RestaStockTaller is set.
                    SqlTalleres.Update_BD_Local("Articulos", "Stock = '" & (stock - DtrAux("Unidades")) & "', ", "Codigo  = " & DtrAux("IdArticulo"))

                    ' The ArticulosLog exit record is written only when RestaStockTaller is on,
                    ' and it is tied to the same IdVenta.
                    If Principal.RestaStockTaller Then
                        Cons = ""
                        Cons = Cons & "IdArticulo = '" & DtrAux("IdArticulo") & "', "
                        Cons = Cons & "IdAlmacen = '" & DtrAux("IdAlmacen") & "', "
                        Cons = Cons & "Unidades = '" & DtrAux("Unidades") & "', "
                        ' The date is written in the current culture's short date format.
                        Cons = Cons & "FechaMovimiento = '" & DateTime.Now.ToShortDateString & "', "
                        Cons = Cons & "IdVenta = '" & IdVenta & "', "
                        Cons = Cons & "IdUsuario = '" & Principal.Empleados.codigo & "', "
                        Cons = Cons & "MotivoSalida = 'Venta Articulo Taller',"

                        SqlTalleres.Insert_BD_Local("ArticulosLog", Cons, "")
                    End If
                End If
            Loop
            CrearLineaTrabajo_VentaLinea = True
        Catch ex As Exception
            CrearLineaTrabajo_VentaLinea = 1 = 0
        End Try
    End Function

    Private Function CrearLineaTrabajo_VentasMecanicos(ByVal IdVenta As Long) As Boolean
        CrearLineaTrabajo_VentasMecanicos = 1 = 0

        Try
            Dim Consulta As String
            Dim DtrAux As DataTableReader

            ' This uses the same reference, customer and store filters as
            ' CrearLineaTrabajo_VentaLinea.
            Consulta = "SELECT Mecanico, Cantidad, Tiempo, TiempoVenta, IdReferencia, PrecioHora, Descuento, Matricula, Kilometros, IdCliente, IdUsuario, Observaciones, FormaPago, Importe FROM FichajesTalleres_Mecanicos WHERE IdReferenciaFichajeTaller = " & IdReferencia
            If SqlTalleres.idCliente > 0 Then
                Consulta = Consulta & " AND IdCliente = " & SqlTalleres.idCliente
                If SqlTalleres.tienda > 0 Then Consulta = Consulta & " AND Tienda = " & SqlTalleres.tienda
            End If

            DtrAux = SqlTalleres.ConsultaBD_DataTableReader(Consulta)
            Do While DtrAux.Read
                Dim Cons As String
                ' Every copied mechanic row is stored as Pendiente with Origen Taller and the
                ' current Principal.NumeroCaja. The source IdReferencia column goes into
                ' RefFichaTaller.
                Cons = "IdVenta = '" & IdVenta & "', "
                Cons = Cons & "Mecanico = '" & DtrAux("Mecanico") & "', "
                Cons = Cons & "Cantidad = '" & DtrAux("Cantidad") & "', "
                Cons = Cons & "Tiempo = '" & DtrAux("Tiempo") & "', "
                Cons = Cons & "TiempoVenta = '" & DtrAux("TiempoVenta") & "', "
                Cons = Cons & "RefFichaTaller = '" & DtrAux("IdReferencia") & "', "
                Cons = Cons & "PrecioHora = '" & DtrAux("PrecioHora") & "', "
                Cons = Cons & "Descuento = '" & DtrAux("Descuento") & "', "
                Cons = Cons & "Matricula = '" & DtrAux("Matricula") & "', "
                Cons = Cons & "Kilometros = '" & DtrAux("Kilometros") & "', "
                Cons = Cons & "Estado = 'Pendiente', "
                Cons = Cons & "IdCliente = '" & DtrAux("IdCliente") & "', "
                Cons = Cons & "IdUsuario = '" & DtrAux("IdUsuario") & "', "
                Cons = Cons & "Observaciones = '" & DtrAux("Observaciones").ToString().Replace("'", "''") & "', "
                Cons = Cons & "FormaPago = '" & DtrAux("FormaPago") & "', "
                Cons = Cons & "Origen = 'Taller', "
                Cons = Cons & "Caja = '" & CStr(Principal.NumeroCaja) & "', "
                Dim IdVentaMecanico As Integer = SqlTalleres.Insert_BD_Local("VentasMecanicos", Cons, "")
                ' One sales movement is recorded per mechanic row, using that row's Importe. CLng
                ' and CDbl throw on a DBNull IdUsuario or Importe, which makes the function return
                ' False.
                Principal.GuardarMovimientoVenta(SqlTalleres, Empleado, IdVenta, CStr(DtrAux("Mecanico")), 1, "Venta Taller", CLng(DtrAux("IdUsuario")), CDbl(DtrAux("Importe")), 0, 0)
            Loop
            CrearLineaTrabajo_VentasMecanicos = True
        Catch ex As Exception
            CrearLineaTrabajo_VentasMecanicos = 1 = 0
        End Try
    End Function

End Class
