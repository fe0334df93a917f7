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
                'numero, titulo, proveedor y fecha del pedido; codigo, descripcion, unidades, precio e importe de la linea
                f.tabla.Add(New DatosListados With {.Numerico1 = numPedido, .Texto4 = titulo, .Texto3 = nomProveedor, .Fecha1 = fecha,
                                                   .Texto1 = CStr(dr("cod_producto")), .Texto2 = CStr(If(IsDBNull(dr("nomprod_pedido")), "", dr("nomprod_pedido"))),
                                                   .Numerico2 = CDbl(dr("unidades")), .Numerico3 = If(CBool(mostrarPrecios), CDbl(If(IsDBNull(dr("precio")), 0, dr("precio"))), 0),
                                                   .Numerico4 = If(CBool(mostrarPrecios), CDbl(If(IsDBNull(dr("importe")), 0, dr("importe"))), 0)})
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
                f.tabla.Add(New DatosListados With {.Numerico1 = numRemesa, .Fecha1 = fecha, .Texto1 = CStr(dr(0)), .Numerico4 = CDbl(dr(1))})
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
