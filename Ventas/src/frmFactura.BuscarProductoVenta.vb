' Looks up sale items and active promotions in the database, and turns a click on the services
' grid into one or more invoice lines. The click handler reads the row's price. When the payment
' type is Bizum or Tarjeta, it asks tipoPromo for a promotion valid today and adjusts the price.
' It then calls CargarLineaServicio_O_Producto and refreshes the sale grid with CargarGridVenta.
' tipoPromo and the click handler share the objConexion field, and tipoFormaPago must be set
' beforehand for promotions to apply.
Imports ConexionBD
Imports Comprobaciones
Imports FormasPago

Partial Public Class frmFactura
    Inherits System.Windows.Forms.Form

#Region "DECLARACIONES VARIABLES"

    ''' <summary>
    ''' Form-level connection used by tipoPromo and passed to BuscarProductoVenta when the click
    ''' handler adds a promotional service.
    ''' </summary>
    Dim objConexion As ConexionBD.ConexionBD
    ''' <summary>
    ''' Promotions are looked up only when this equals "Bizum" or "Tarjeta"; with any other value,
    ''' each clicked service loads at its grid price.
    ''' </summary>
    Dim tipoFormaPago As String

#End Region

#Region "FUNCIONES Y PROCEDIMIENTOS"
    ''' <summary>
    ''' Returns Nothing when id is not a whole number or no row matches, and uses only the first row
    ''' read. The objConexion parameter hides the form field inside this method.
    ''' </summary>
    Friend Function BuscarProductoVenta(ByVal objConexion As ConexionBD.ConexionBD, ByVal id As String, ByVal tipo As String) As Object
        Dim query As String
        Dim resultadoSql As DataTableReader
        Dim item As Principal.Item = Nothing
        Dim idNumerico As Long
        If Not Long.TryParse(id, idNumerico) Then
            Return item
        End If
        query = ""
        ' Services match on the id column and products on Codigo, but both build the Item from the
        ' same column names.
        Select Case tipo
            Case "Servicios"
                query = "SELECT * FROM Servicios WHERE id = " & idNumerico
            Case "Productos"
                query = "SELECT * FROM Productos WHERE Codigo=" & idNumerico
        End Select
        resultadoSql = objConexion.ConsultaBD_DataTableReader(query)
        If resultadoSql.Read Then

            ' Services get a sale price of 0.0 while products carry PrecioVenta; the last argument
            ' is 0.0 in both cases.
            If tipo = "Productos" Then
                item = New Principal.Item(resultadoSql("Codigo").ToString, resultadoSql("Nombre").ToString, resultadoSql("Impuesto").ToString, resultadoSql("UnidadMedida").ToString, resultadoSql("Caducidad").ToString, resultadoSql("PrecioCompra"), resultadoSql("PrecioVenta"), resultadoSql("porcentajeComision"), 0.0)
            Else
                item = New Principal.Item(resultadoSql("Codigo").ToString, resultadoSql("Nombre").ToString, resultadoSql("Impuesto").ToString, resultadoSql("UnidadMedida").ToString, resultadoSql("Caducidad").ToString, resultadoSql("PrecioCompra"), 0.0, resultadoSql("porcentajeComision"), 0.0)
            End If
        End If
        resultadoSql.Close()

        Return item

    End Function

    Private Sub gridServicios_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridServicios.CellClick
        Dim index As Integer
        Dim row As DataGridViewRow

        index = gridServicios.CurrentRow.Index
        row = gridServicios.Rows(index)
        Dim precio As Double
        Dim precioDescontado As Double
        ' A DBNull price becomes 0 so the arithmetic below does not fail on a null cell.
        precio = IIf(IsDBNull(row.Cells("precio").Value), 0, row.Cells("precio").Value)
        precioDescontado = precio
        Dim descuento As Double = 0
        Dim descuentoT As Double = 0
        Dim tipoPromo As Integer = 0
        Dim sinDescuento As String = ""
        Dim aplicadoPromo As Boolean = False
        Dim cantidad As Double = 0.0
        Dim regalo As Long = 0
        Dim nuevoPrecio As Double

        ' For type 1, cantidad receives the promotion's percentage; for types 2 to 4, nuevoPrecio
        ' receives the promotion's price.
        If tipoFormaPago = "Bizum" Or tipoFormaPago = "Tarjeta" Then
            tipoPromo = Me.tipoPromo(row.Cells("codigoBarras").Value, cantidad, regalo, nuevoPrecio)
            If (tipoPromo > 0) Then
                Select Case tipoPromo
                    Case 1 'Porcentaje descuento
                        ' Example: precio 20 and cantidad 15 give descuentoT 3.00 and
                        ' precioDescontado 17.00, each rounded to two decimals.
                        descuentoT = Math.Round(precioDescontado * (cantidad / 100), 2)
                        precioDescontado = Math.Round(precioDescontado - descuentoT, 2)
                        aplicadoPromo = True
                    Case 2 'Cantidad
                        precioDescontado = nuevoPrecio
                        aplicadoPromo = True
                End Select
            End If
        End If


        ' aplicadoPromo is set only for types 1 and 2. With no promotion, or with types 3 and 4, a
        ' line at the full grid price is loaded here first.
        If aplicadoPromo = False Then
            CargarLineaServicio_O_Producto(row.Cells("codigoBarras").Value, row.Cells("descripcion").Value, row.Cells("unidades").Value, 1, precio, row.Cells("impuesto").Value, precio, descuentoT, "Servicios", 0, True, 0, #12:00:00 AM#, "", False, False)
        End If
        ' Type 3 adds a second line at precioDescontado; only types 1 and 2 change that variable,
        ' so here it still equals precio.
        If tipoPromo = 3 Then
            'Agrupar servicio
            CargarLineaServicio_O_Producto(row.Cells("codigoBarras").Value, row.Cells("descripcion").Value, row.Cells("unidades").Value, 1, precioDescontado, row.Cells("impuesto").Value, precioDescontado, descuentoT, "Servicios", 0, True, 0, #12:00:00 AM#, "", False, False)
        ElseIf tipoPromo = 4 Then
            'Añadir el servicio aparte y el servicio en promoción
            CargarLineaServicio_O_Producto(row.Cells("codigoBarras").Value, row.Cells("descripcion").Value, row.Cells("unidades").Value, 1, nuevoPrecio, row.Cells("impuesto").Value, nuevoPrecio, descuentoT, "Servicios", 0, True, 0, #12:00:00 AM#, "", False, False)
            ' regalo, a Long, is converted to the String id that BuscarProductoVenta expects. When
            ' no service matches, Nothing comes back and the gift line is skipped.
            Dim itPromo As Principal.Item = BuscarProductoVenta(objConexion, regalo, "Servicios")

            If itPromo IsNot Nothing Then
                ' The gift line has price 0 and takes its tax from the looked-up service.
                CargarLineaServicio_O_Producto(regalo, "Promoción: " & itPromo.nombre, row.Cells("unidades").Value, 1, 0, itPromo.Impuesto, 0, descuentoT, "Servicios", 0, True, 0, #12:00:00 AM#, "", False, False)
            End If
        End If
        ' Refreshes the sale grid once all lines for this click have been loaded.
        CargarGridVenta()

        row = Nothing

    End Sub

    'Funcion que calcula el numero de elementos con ese código de barras en el grid de venta
    Private Function ObtenerNumeroElementos_gridventa(ByVal codigo As Long, ByVal gridventa As DataGridView, ByVal idCliente As String) As Double
        Dim resultado As Double = 0
        Dim codigoTexto As String = ""

        ' The code is converted to text so it can be compared with the codigoBarras cell.
        codigoTexto = codigo
        ' Sums unidades over rows that belong to idCliente and carry this code; returns 0 when
        ' none match.
        For Each fila As DataGridViewRow In gridventa.Rows
            If (fila.Cells("id").Value = idCliente And fila.Cells("codigoBarras").Value = codigoTexto) Then
                resultado += fila.Cells("unidades").Value
            End If
        Next

        Return resultado
    End Function

    ''' <summary>
    ''' Returns the promotion type, or 0 when none is active today, and fills descuento, regalo and
    ''' precio by reference according to that type.
    ''' </summary>
    Public Function tipoPromo(ByVal cod As Long, ByRef descuento As Double, ByRef regalo As Long, ByRef precio As Double) As Integer
        Dim resultado As Integer = 0
        Dim formatoFechaPromo As String

        ' Resetting the outputs means callers see zeros when no promotion matches, and for any
        ' output a given type does not set.
        descuento = 0.0
        regalo = 0
        precio = 0.0

        formatoFechaPromo = "dd-MM-yyyy"
        Dim letrasPromocion As Boolean = False

        ' A case-insensitive check on the connection string picks the date text format used in the
        ' promotion query.
        If LCase(objConexion.conexion.ConnectionString).Contains("3.1") Or LCase(objConexion.conexion.ConnectionString).Contains("x10") Then
            letrasPromocion = True
            formatoFechaPromo = "yyyyMMdd"
        End If

        ' Today's date must fall within FechaInicio and FechaFinal inclusive, both compared as
        ' text in the chosen format.
        Dim consultaSql As String = "SELECT * FROM Promociones " &
                                  "WHERE CodigoBarras = " & cod & " AND " &
                                  "FechaInicio <= '" & Format(Date.Now, formatoFechaPromo) & "'  AND " &
                                  "FechaFinal>= '" & Format(Date.Now, formatoFechaPromo) & "' "
        Dim resultadoSql As DataTableReader = objConexion.ConsultaBD_DataTableReader(consultaSql)

        ' Only the first matching promotion row is used.
        If resultadoSql.Read Then
            resultado = resultadoSql("tipoPromocion")
            If resultado = 1 Then
                descuento = resultadoSql("pordescuento")
            ElseIf resultado = 2 Then
                regalo = resultadoSql("CodRegalo")
                precio = resultadoSql("PrecioCompra")
            ElseIf resultado = 3 Then
                precio = resultadoSql("PrecioCompra")
            ElseIf resultado = 4 Then
                precio = resultadoSql("PrecioCompra")
            End If
        End If
        resultadoSql.Close()
        Return resultado
    End Function

#End Region

End Class
