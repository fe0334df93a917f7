Imports System.Data.OleDb

''' <summary>
''' What the till and the sales screens (045) ask of a sale besides its lines: items found by code,
''' taxes, the open (temporary) sale kept in VentasCabecera and FacturasTemp_Det, and the invoice it
''' becomes in FacturasABono and FacturasABono_Det.
''' </summary>
Partial Public Class Venta

    ''' <summary>The employee who makes the invoice, the name of the payment method and whether a card paid it.</summary>
    Public trabajador As New Lookup.AppState.CajaInfo
    Public Forma_Pago As String = ""
    Public visa As Boolean

#Region "Comandos"
    Private Shared Function Comando(ByVal bd As ConexionBD.ConexionBD, ByVal sql As String, ByVal ParamArray valores As Object()) As OleDbCommand
        Dim cmd As New OleDbCommand(sql, bd.conexion)
        For Each v As Object In valores
            cmd.Parameters.AddWithValue("?", If(v, DBNull.Value))
        Next
        Return cmd
    End Function

    Private Shared Function Ejecutar(ByVal bd As ConexionBD.ConexionBD, ByVal sql As String, ByVal ParamArray valores As Object()) As Integer
        Using cmd As OleDbCommand = Comando(bd, sql, valores)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Private Shared Function Escalar(ByVal bd As ConexionBD.ConexionBD, ByVal sql As String, ByVal ParamArray valores As Object()) As Object
        Using cmd As OleDbCommand = Comando(bd, sql, valores)
            Dim valor As Object = cmd.ExecuteScalar()
            Return If(IsDBNull(valor), Nothing, valor)
        End Using
    End Function
#End Region

#Region "Artículos"
    ''' <summary>The product (or the service, in that price mode) with that code, or Nothing.</summary>
    Public Function BuscarArticulo(ByVal bd As ConexionBD.ConexionBD, ByVal codigo As String, ByVal modoPrecio As String) As Lookup.AppState.SaleLine
        Return LeerArticulo(bd, codigo, modoPrecio = "SERVICIOS")
    End Function

    ''' <summary>The product or service with that code, whatever the price mode.</summary>
    Public Function BuscarArticuloGeneral(ByVal bd As ConexionBD.ConexionBD, ByVal codigo As String) As Lookup.AppState.SaleLine
        Dim articulo As Lookup.AppState.SaleLine = LeerArticulo(bd, codigo, False)
        If articulo Is Nothing Then articulo = LeerArticulo(bd, codigo, True)
        Return articulo
    End Function

    ''' <summary>Products are those of Producto that aren't services (Bien_Servicio), services the others; a weighed product (Por_Unidades 0) has type 26532.</summary>
    Private Function LeerArticulo(ByVal bd As ConexionBD.ConexionBD, ByVal codigo As String, ByVal servicio As Boolean) As Lookup.AppState.SaleLine
        Dim sql As String = "SELECT Codigo, Nombre, Precio_Venta, Porcentaje_IVA, Por_Unidades, Id_Seccion FROM Producto WHERE Codigo = ? AND Bien_Servicio = ?"
        Using cmd As OleDbCommand = Comando(bd, sql, codigo, servicio)
            Using dr As OleDbDataReader = cmd.ExecuteReader()
                If Not dr.Read() Then Return Nothing
                Dim porPeso As Boolean = Not IsDBNull(dr("Por_Unidades")) AndAlso CInt(dr("Por_Unidades")) = 0
                Return New Lookup.AppState.SaleLine(dr("Codigo").ToString(), "", dr("Nombre").ToString(), "", If(servicio, "SERVICIOS", "PRODUCTOS"),
                                                    If(IsDBNull(dr("Precio_Venta")), 0, CDbl(dr("Precio_Venta"))), 0,
                                                    If(IsDBNull(dr("Porcentaje_IVA")), 0, CDbl(dr("Porcentaje_IVA"))), 0,
                                                    If(porPeso, 26532, 0), -1)
            End Using
        End Using
    End Function

    ''' <summary>The product's price in the customer's tariff (tarifalocalarticulo); the list price stays when the tariff has none.</summary>
    Public Sub CalcularPrecioEnTarifa(ByVal bd As ConexionBD.ConexionBD, ByVal tarifa As Long, ByVal idProducto As Long, ByVal modoPrecio As String,
                                      ByVal descuento As Double, ByVal recargo As Double, ByRef precio As Double)
        Dim valor As Object = Escalar(bd, "SELECT precio_especacional FROM tarifalocalarticulo WHERE id_tarifa = ? AND id_articulo = ?", tarifa, idProducto)
        If valor IsNot Nothing Then precio = CDbl(valor)
    End Sub

    ''' <summary>
    ''' The tax of an amount at the given rate: taken out of it when prices include tax (121 at 21 gives
    ''' 21), added on it otherwise (100 at 21 gives 21); rounded to cents, halves away from zero.
    ''' </summary>
    Public Function ObtenerValorImpuesto(ByVal impuestoIncluido As Boolean, ByVal base As Double, ByVal tipoImpuesto As Double) As Double
        Dim impuesto As Double
        If impuestoIncluido Then
            impuesto = base - (base / (1 + (tipoImpuesto / 100)))
        Else
            impuesto = base * (tipoImpuesto / 100)
        End If
        Return Math.Round(impuesto, 2, MidpointRounding.AwayFromZero)
    End Function

    ''' <summary>
    ''' Whether the item goes on the sale as it comes: a line needs units (or an amount) other than 0,
    ''' and a quote or delivery note takes no gift card or voucher line.
    ''' </summary>
    Private Function UtilizarImporteNetoIntroducido(ByVal bd As ConexionBD.ConexionBD, ByVal tipoVenta As String, ByVal producto As Lookup.AppState.SaleLine,
                                                    ByVal unidades As Double, ByVal tipoItem As String, ByVal grid As DataGridView, ByVal importeNeto As Boolean) As Boolean
        If unidades = 0 Then Return False
        If (tipoVenta = Lookup.AppState.cod_presupuesto Or tipoVenta = Lookup.AppState.cod_albaran) And producto.tipo < 0 Then Return False
        Return True
    End Function
#End Region

#Region "Venta abierta"
    ''' <summary>Opens a new sale for the employee: its header row in VentasCabecera, numbered after the last one.</summary>
    Public Function NuevaVentaTemporal(ByVal bd As ConexionBD.ConexionBD, ByVal codEmpleado As Long) As Long
        Dim ultimo As Object = Escalar(bd, "SELECT MAX(NumPedido) FROM VentasCabecera")
        Dim numero As Long = If(ultimo Is Nothing, 1, CLng(ultimo) + 1)
        Ejecutar(bd, "INSERT INTO VentasCabecera (NumPedido, clientes, total, empleado, fecha, obs_factura, codigobarras, deudor) VALUES (?, ?, ?, ?, ?, ?, ?, ?)",
                 numero, "0", 0.0, codEmpleado, Date.Now, "", CStr(numero), "")
        Return numero
    End Function

    ''' <summary>Whether the sale is already closed (its row of ventas says so); idCierre takes the closing it belongs to.</summary>
    Public Function VentaYaCerrada(ByVal bd As ConexionBD.ConexionBD, ByVal codVenta As Long, ByRef idCierre As Long) As Boolean
        Using cmd As OleDbCommand = Comando(bd, "SELECT num_cierre FROM ventas WHERE codVenta = ? AND cerrada <> 0", codVenta)
            Using dr As OleDbDataReader = cmd.ExecuteReader()
                If Not dr.Read() Then Return False
                idCierre = If(IsDBNull(dr(0)), 0, CLng(dr(0)))
                Return True
            End Using
        End Using
    End Function

    ''' <summary>Deletes an open sale: its lines, its header and its row among the active sales.</summary>
    Public Sub BorrarVentaTemporal(ByVal bd As ConexionBD.ConexionBD, ByVal idVenta As Long, ByVal tienda As Object, ByVal esBoleta As Boolean, ByVal codEmpleado As Long)
        BorrarDetalle_Factura_Temp(bd, idVenta)
        BorrarCabecera_Factura_Temp(bd, idVenta)
        Ejecutar(bd, "DELETE FROM ventas WHERE codVenta = ?", idVenta)
    End Sub

    ''' <summary>Deletes the open sale's lines; with a code, only that line of that item.</summary>
    Public Sub BorrarDetalle_Factura_Temp(ByVal bd As ConexionBD.ConexionBD, ByVal numVenta As Long, Optional ByVal codigo As Long = -1, Optional ByVal linea As Object = Nothing, Optional ByVal borratodo As Boolean = False)
        If codigo > 0 AndAlso Not borratodo AndAlso IsNumeric(linea) Then
            Ejecutar(bd, "DELETE FROM FacturasTemp_Det WHERE NumFactura = ? AND Codigo = ? AND Linea = ?", numVenta, CStr(codigo), CInt(linea))
        Else
            Ejecutar(bd, "DELETE FROM FacturasTemp_Det WHERE NumFactura = ?", numVenta)
        End If
    End Sub

    Public Sub BorrarCabecera_Factura_Temp(ByVal bd As ConexionBD.ConexionBD, ByVal numVenta As Long)
        Ejecutar(bd, "DELETE FROM VentasCabecera WHERE NumPedido = ?", numVenta)
    End Sub
#End Region

#Region "Factura"
    ''' <summary>
    ''' Copies the open sale's lines to the invoice numFactura, with the employee who made it. A closed
    ''' sale being invoiced again first loses the lines it had.
    ''' </summary>
    Public Sub GrabarDetalle_Factura(ByVal bd As ConexionBD.ConexionBD, ByVal numFactura As Long, ByVal numVentaTemporal As Long, ByVal ventaYaCerrada As Boolean,
                                     ByVal referencia As Object, ByVal codEmpleado As Long, ByVal esEspecial As Boolean)
        If ventaYaCerrada Then Ejecutar(bd, "DELETE FROM FacturasABono_Det WHERE IdFactura = ?", numFactura)
        Ejecutar(bd, "INSERT INTO FacturasABono_Det (IdFactura, Linea, Codigo, Denominacion, Cantidad, Precio, Impuesto, Importe, Empleado) " &
                     "SELECT ?, Linea, Codigo, Denominaacion, Cantidad, Precio, Impuesto, Importe, ? FROM FacturasTemp_Det WHERE NumFactura = ?",
                 numFactura, codEmpleado, numVentaTemporal)
        Ejecutar(bd, "UPDATE VentasCabecera SET total = (SELECT SUM(Importe) FROM FacturasTemp_Det WHERE NumFactura = ?) WHERE NumPedido = ?",
                 numVentaTemporal, numVentaTemporal)
    End Sub

    ''' <summary>The date of an invoice already recorded (today when it isn't).</summary>
    Private Function obtenerFechaVentaYaCerrada(ByVal bd As ConexionBD.ConexionBD, ByVal numFactura As Long, ByVal numVentaTemporal As Long) As Date
        Dim fecha As Object = Escalar(bd, "SELECT FechaFactura FROM FacturasABono WHERE IdFactura = ?", numFactura)
        Return If(fecha Is Nothing, Date.Today, CDate(fecha))
    End Function

    ''' <summary>The customer of a closed sale (0 when it has none).</summary>
    Public Function obtenerCodClienteVentaCerrada(ByVal bd As ConexionBD.ConexionBD, ByVal numFactura As Long, ByVal esBoleta As Boolean) As Long
        Dim cliente As Object = Escalar(bd, "SELECT Cliente FROM FacturasABono WHERE IdFactura = ?", numFactura)
        Return If(cliente Is Nothing, 0, CLng(Val(cliente)))
    End Function

    ''' <summary>Keeps the customer's name and tax number as they were on the invoice (Facturas_Clientes).</summary>
    Private Sub GuardarDatosFacturaCliente(ByVal bd As ConexionBD.ConexionBD, ByVal numFactura As Long, ByVal identificador As String, ByVal codCliente As Object, ByVal fecha As Date)
        Dim nombre As String = "", nif As String = ""
        Using cmd As OleDbCommand = Comando(bd, "SELECT Nombre, cif FROM Clientes WHERE Codigo = ?", CLng(Val(codCliente)))
            Using dr As OleDbDataReader = cmd.ExecuteReader()
                If dr.Read() Then
                    nombre = dr("Nombre").ToString()
                    nif = dr("cif").ToString()
                End If
            End Using
        End Using
        Ejecutar(bd, "INSERT INTO Facturas_Clientes (IdFactura, Identificador, Cliente, Nombre, NIF, Fecha) VALUES (?, ?, ?, ?, ?, ?)",
                 numFactura, identificador, codCliente.ToString(), nombre, nif, fecha)
    End Sub

    ''' <summary>Records the invoice in the invoices' history (hco_operaciones_facturas): amount, customer, whether it is paid and what was paid.</summary>
    Private Sub InsertApunteBD(ByVal bd As ConexionBD.ConexionBD, ByVal identificador As String, ByVal numFactura As Long, ByVal fechaFactura As Date, ByVal total As Object,
                               ByVal fecha As Date, ByVal codCliente As Object, ByVal anulada As Boolean, ByVal cobrada As String, ByVal pendiente As String,
                               ByVal esBoleta As Boolean, ByVal importePagado As Double)
        Ejecutar(bd, "INSERT INTO hco_operaciones_facturas (Identificador, IdFactura, FechaFactura, Total, Fecha, Cliente, Anulada, Cobrada, Pendiente, Boleta, ImportePagado) " &
                     "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
                 identificador, numFactura, fechaFactura, If(IsDBNull(total), 0.0, CDbl(total)), fecha, codCliente.ToString(), anulada,
                 cobrada = "true", pendiente = "true", esBoleta, importePagado)
    End Sub

    ''' <summary>
    ''' Puts a closed sale back as an open one, to be deleted or sold again: its lines go back to a new
    ''' open sale, whose number idVenta takes, and the invoice is removed.
    ''' </summary>
    Public Sub DevolverVenta(ByVal bd As ConexionBD.ConexionBD, ByVal numFactura As Long, ByRef idVenta As Long, ByVal tipo As String)
        idVenta = NuevaVentaTemporal(bd, Lookup.AppState.CurrentEmployeeId)
        Ejecutar(bd, "INSERT INTO FacturasTemp_Det (NumFactura, Linea, Codigo, Denominaacion, Cantidad, Precio, Impuesto, Importe) " &
                     "SELECT ?, Linea, Codigo, Denominacion, Cantidad, Precio, Impuesto, Importe FROM FacturasABono_Det WHERE IdFactura = ?",
                 idVenta, numFactura)
        Ejecutar(bd, "DELETE FROM FacturasABono_Det WHERE IdFactura = ?", numFactura)
        Ejecutar(bd, "DELETE FROM FacturasABono WHERE IdFactura = ?", numFactura)
    End Sub
#End Region

End Class

''' <summary>Kinds and weights of the incidences the till records.</summary>
Public Enum TiposIncidencia
    AvisoCaja = 1
End Enum

Public Enum Importancia
    Normal = 1
End Enum

Public Module IncidenciasCaja
    ''' <summary>
    ''' An incidence with its kind and weight (the form the invoice's warning is written in): kept
    ''' through ConexionBD's incidences, the kind as its code and the description before the text.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Sub GenerarIncidencia(ByVal bd As ConexionBD.ConexionBD, ByVal tabla As String, ByVal condicion As String, ByVal valores As String, ByVal detalle As String,
                                 ByVal descripcion As String, ByVal tipo As TiposIncidencia, ByVal peso As Importancia, ByVal texto As String)
        bd.GenerarIncidencia(tabla, condicion, valores, detalle, CStr(CInt(tipo)), Lookup.AppState.CurrentEmployeeId, descripcion & ": " & texto)
    End Sub
End Module
