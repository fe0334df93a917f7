'imprime (o guarda en PDF) un pedido, un pago o una remesa con la ventana del informe (frmGrafico),
'colocada sobre la barra de botones de la ventana que lo pide
Public Class MostrarReport

    Private posicion As Point
    Private tamaño As Size

    Public Sub New(ByVal _posicion As Point, ByVal _tamaño As Size)
        posicion = _posicion
        tamaño = _tamaño
    End Sub

    Public Sub New(ByVal _tamaño As Size, ByVal _posicion As Point)
        Me.New(_posicion, _tamaño)
    End Sub

    'lineas del pedido (o del cobro) y su cabecera; con nomArchivo guarda el PDF en lugar de mostrarlo
    Public Sub ImprimirPedido(ByVal bd As ConexionBD.ConexionBD, ByVal numPedido As Long, ByVal titulo As String, ByVal nomProveedor As String,
                              ByVal fecha As Date, Optional ByVal mostrarPrecios As String = "True", Optional ByVal enviar As Boolean = False,
                              Optional ByVal nomArchivo As String = "")
        Dim f As New frmGrafico
        f.ReportViewer1.LocalReport.ReportEmbeddedResource = "Pedidos.Pedido.rdlc"
        Dim cmd As New OleDb.OleDbCommand("SELECT cod_producto, nomprod_pedido, unidades, precio, importe FROM LineasPedido WHERE Cod_Pedido = ?", bd.conexion)
        cmd.Parameters.AddWithValue("?", numPedido)
        Using dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
            While dr.Read()
                f.tabla.Add(New DatosListados With {.Numero = numPedido, .Titulo = titulo, .Proveedor = nomProveedor, .Fecha = fecha,
                                                   .Codigo = CStr(dr("cod_producto")), .Descripcion = CStr(If(IsDBNull(dr("nomprod_pedido")), "", dr("nomprod_pedido"))),
                                                   .Cantidad = CDbl(dr("unidades")), .Precio = If(CBool(mostrarPrecios), CDbl(dr("precio")), 0),
                                                   .Importe = If(CBool(mostrarPrecios), CDbl(dr("importe")), 0)})
            End While
        End Using
        Mostrar(f, nomArchivo)
    End Sub

    'pedidos de la remesa con su proveedor e importe
    Public Sub ImprimirRemesa(ByVal bd As ConexionBD.ConexionBD, ByVal numRemesa As Long, ByVal fecha As Date)
        Dim f As New frmGrafico
        f.ReportViewer1.LocalReport.ReportEmbeddedResource = "Pedidos.Remesa.rdlc"
        Dim cmd As New OleDb.OleDbCommand("SELECT r." & ConstantesModuloCompras.CAMPO_IDPROVEEDOR & ", m." & ConstantesModuloCompras.CAMPO_IMPORTE & " FROM " &
                                          ConstantesModuloCompras.TABLA_LOCAL_RELPEDIDOREMESA & " r INNER JOIN Remesas m ON r.IdRemesa = m.IdRemesa WHERE r." &
                                          ConstantesModuloCompras.CAMPO_IDREMESA & " = ?", bd.conexion)
        cmd.Parameters.AddWithValue("?", numRemesa)
        Using dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
            While dr.Read()
                f.tabla.Add(New DatosListados With {.Numero = numRemesa, .Fecha = fecha, .Codigo = CStr(dr(0)), .Importe = CDbl(dr(1))})
            End While
        End Using
        Mostrar(f, "")
    End Sub

    Private Sub Mostrar(ByVal f As frmGrafico, ByVal nomArchivo As String)
        f.nomArchivo = nomArchivo
        f.StartPosition = FormStartPosition.Manual
        f.Location = posicion
        f.Width = Math.Max(f.Width, tamaño.Width)
        f.Show()
    End Sub

End Class
