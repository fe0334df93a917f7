Imports System.Net.Http

Imports ComunicacionAlvatec.DFacturacionElect

Imports Newtonsoft.Json
Imports System.Management

Partial Public Module FuncionesHistorialModificacioes

    ''' <summary>
    ''' Records a credit note (abono) against its original invoice by writing one detail row per
    ''' changed line, in two passes. The first pass walks the abono's saved detail lines, found by
    ''' facturaReal, and the second walks the original invoice's lines, found by NumFactura. Every
    ''' row goes to bd.Insert_BD_Local with ConstInsert, and numabono is always the last value.
    ''' </summary>
    Public Sub Comprobacion_Guardar_Detalle_Modificacion_Facturacion(bd As ConexionNet, NumFactura As Long, numabono As Long, facturaReal As Long, impuestoIncluido As Boolean, esBoleta As Boolean,
                                                                     Optional borrando As Boolean = False)
        Dim QueryBuscar As String

        ' Abono lines are keyed by facturaReal, while invoice lines are keyed by NumFactura, so
        ' the caller must pass both ids.
        QueryBuscar = "SELECT * FROM DETALLE_FACTURAS_abono WHERE num_factura_abono=" & facturaReal
        Dim dr_det As System.Data.DataTableReader
        dr_det = bd.ConsultaBD_DataTableReader(QueryBuscar)

        While dr_det.Read
            Dim sCamposInsertar As String = ""
            Dim q As String = "SELECT * FROM DETALLE_FACTURAS WHERE num_factura=" & NumFactura
            ' A line matches only when its detail number, product and activo flag are all equal.
            ' If any of them differs, the abono line goes to the Else branch as an unmatched line.
            q = q & " AND num_detalle_factura = " & dr_det("num_detalle_factura") & " AND num_producto = " & dr_det("num_producto") & " AND activo = " & dr_det("activo")

            Dim drr As System.Data.DataTableReader
            drr = bd.ConsultaBD_DataTableReader(q)
            If drr.Read Then
                'Se ha encontrado el producto en la factura original
                Dim contadorMultiplicado As Integer = 1
                ' When borrando is set, the sign starts at -1. The checks below can also force it
                ' to -1, but nothing resets it to +1.
                If borrando Then
                    contadorMultiplicado = -1
                End If
                Dim diferenciaPrecio As Double = 0
                Dim diferenciaDescuento As Double = 0
                Dim diferenciaCantidad As Double = 0


                Dim precioFacturaOriginal As Double = drr("precio")
                Dim descuentoFacturaOriginal As Double = drr("descuento")
                Dim cantidadFacturaOriginal As Double = drr("cantidad")

                Dim precioAbono As Double = dr_det("precio")
                Dim descuentoAbono As Double = dr_det("descuento")
                Dim cantidadAbono As Double = dr_det("cantidad")

                Dim foundDifferences As Boolean = False
                ' Quantity and discount are compared the same way. Each difference is stored as a
                ' positive gap. When the abono value is larger, the whole line's sign flips.
                ' Example: original 6, abono 1 gives 5 with the sign unchanged, so 5 is written.
                ' Original 2, abono 5 gives 3 with sign -1, so -3 is written.
                If cantidadFacturaOriginal <> cantidadAbono Then
                    foundDifferences = True
                    If cantidadFacturaOriginal > cantidadAbono Then
                        diferenciaCantidad = cantidadFacturaOriginal - cantidadAbono
                    Else
                        diferenciaCantidad = cantidadAbono - cantidadFacturaOriginal
                        contadorMultiplicado = -1
                    End If
                Else
                    ' When the values are equal, the abono's own value is kept rather than zero.
                    ' If another field differs, this full value is what gets written.
                    diferenciaCantidad = cantidadAbono

                End If

                If descuentoFacturaOriginal <> descuentoAbono Then
                    foundDifferences = True
                    If descuentoFacturaOriginal > descuentoAbono Then
                        diferenciaDescuento = descuentoFacturaOriginal - descuentoAbono
                    Else
                        diferenciaDescuento = descuentoAbono - descuentoFacturaOriginal
                        contadorMultiplicado = -1
                    End If
                Else
                    diferenciaDescuento = descuentoAbono

                End If
                ' Price uses the same positive gap but never changes the sign, and it is written
                ' unsigned below.
                If precioFacturaOriginal <> precioAbono Then
                    foundDifferences = True
                    If precioFacturaOriginal > precioAbono Then
                        diferenciaPrecio = precioFacturaOriginal - precioAbono
                    Else
                        diferenciaPrecio = precioAbono - precioFacturaOriginal

                    End If

                Else
                    diferenciaPrecio = precioAbono

                End If


                ' The tax is computed from the discount difference, using the original line's
                ' tipoIVA.
                Dim ivaProducto As Double = Principal.ObtenerValorImpuesto(impuestoIncluido, diferenciaDescuento, drr("tipoIVA"))

                ' Values are written in this order: detail number, barcode, quantity, discount,
                ' price, total, tax, tax type and product. Then come an empty value and numabono,
                ' followed by a trailing comma.
                sCamposInsertar = sCamposInsertar & "" & drr("num_detalle_factura") & ","
                sCamposInsertar = sCamposInsertar & "" & drr("codigo_barras") & ","
                sCamposInsertar = sCamposInsertar & "" & (diferenciaCantidad * contadorMultiplicado) & ","
                sCamposInsertar = sCamposInsertar & "" & (diferenciaDescuento * contadorMultiplicado) & ","
                sCamposInsertar = sCamposInsertar & "" & diferenciaPrecio & ","
                ' This total is the original line's stored total with the sign applied, not a
                ' difference.
                sCamposInsertar = sCamposInsertar & "" & (drr("total_con_descuento") * contadorMultiplicado) & ","  'Total con descuento
                sCamposInsertar = sCamposInsertar & "" & ivaProducto & ","
                sCamposInsertar = sCamposInsertar & "" & drr("tipoIVA") & ","
                sCamposInsertar = sCamposInsertar & "" & drr("num_producto") & ","
                sCamposInsertar = sCamposInsertar & "," & numabono & ","
                ' Lines where quantity, discount and price all match produce no row.
                If foundDifferences Then

                    bd.Insert_BD_Local(ConstInsert, sCamposInsertar, "", False, "")
                End If


            Else
                'La cantidad del producto no ha coincidido, entonces se introducirà el producto en negativo
                'De tal manera que si inicialmente se han comprado 6 cantatas (producto), y se devuelven 5, en la factura
                'se verá reflejado un -5 de ese producto para ejemplificar que se ha devuelto.

                Dim contadorMultiplicado As Integer = -1

                ' An unmatched abono line is written with its quantity, discount and total
                ' negated. Its price and stored tax are copied as they are.
                sCamposInsertar = sCamposInsertar & "" & dr_det("num_detalle_factura") & ","
                sCamposInsertar = sCamposInsertar & "" & dr_det("codigo_barras") & ","
                sCamposInsertar = sCamposInsertar & "" & (dr_det("cantidad") * contadorMultiplicado) & ","
                sCamposInsertar = sCamposInsertar & "" & (dr_det("descuento") * contadorMultiplicado) & ","
                sCamposInsertar = sCamposInsertar & "" & dr_det("precio") & ","
                sCamposInsertar = sCamposInsertar & "" & (dr_det("total_con_descuento") * contadorMultiplicado) & ","  'Total con descuento
                sCamposInsertar = sCamposInsertar & "" & dr_det("valor_impuesto") & ","
                sCamposInsertar = sCamposInsertar & "" & dr_det("tipoIVA") & ","
                sCamposInsertar = sCamposInsertar & "" & dr_det("num_producto") & ","
                sCamposInsertar = sCamposInsertar & "," & numabono & ","

                bd.Insert_BD_Local(ConstInsert, sCamposInsertar, "", False, "")

            End If
            ' The inner reader is closed on every iteration, because a new one is opened for each
            ' outer row.
            drr.Close()

        End While
        dr_det.Close()

        ' The second pass finds original invoice lines that have no abono line with the same key.
        QueryBuscar = "SELECT * FROM DETALLE_FACTURAS WHERE num_factura=" & NumFactura

        dr_det = bd.ConsultaBD_DataTableReader(QueryBuscar)
        While dr_det.Read

            Dim sCamposInsertar As String = ""

            Dim q As String = "SELECT * FROM DETALLE_FACTURAS_abono WHERE num_factura_abono=" & facturaReal
            q = q & " AND num_detalle_factura = " & dr_det("num_detalle_factura") & " AND num_producto = " & dr_det("num_producto") & " AND activo = " & dr_det("activo")

            Dim drr As System.Data.DataTableReader
            drr = bd.ConsultaBD_DataTableReader(q)
            ' Matched lines were already handled in the first pass, so only missing lines are
            ' written here.
            If drr.Read Then
            Else

                ' These rows keep their original, unsigned values. They also carry
                ' precio_con_impuesto after the price, so each one has one more value than the
                ' rows from the first pass.
                sCamposInsertar = sCamposInsertar & "" & dr_det("num_detalle_factura") & ","
                sCamposInsertar = sCamposInsertar & "" & dr_det("codigo_barras") & ","
                sCamposInsertar = sCamposInsertar & "" & dr_det("cantidad") & ","
                sCamposInsertar = sCamposInsertar & "" & dr_det("descuento") & ","
                sCamposInsertar = sCamposInsertar & "" & dr_det("precio") & ","
                sCamposInsertar = sCamposInsertar & "" & dr_det("precio_con_impuesto") & ","
                sCamposInsertar = sCamposInsertar & "" & dr_det("total_con_descuento") & ","  'Total con descuento
                sCamposInsertar = sCamposInsertar & "" & dr_det("valor_impuesto") & ","
                sCamposInsertar = sCamposInsertar & "" & dr_det("tipoIVA") & ","
                sCamposInsertar = sCamposInsertar & "" & dr_det("num_producto") & ","
                sCamposInsertar = sCamposInsertar & "," & numabono & ","

                bd.Insert_BD_Local(ConstInsert, sCamposInsertar, "", False, "")

            End If

        End While
        dr_det.Close()

    End Sub

    ''' <summary>
    ''' Writes the header row of an abono modification through ConstInMod. The values are the abono
    ''' number, the invoice number, today's short date, the client code, the employee, the tax flag
    ''' and the terminal, followed by two constants.
    ''' </summary>
    Public Sub Guardar_modificacion_cabecera_abono_Facturacion(bd As ConexionNet, numAbono As Long, num_factura As Long, codCliente As Long, empleado As String, codEmpleado As String,
                                                               ImpuestoIncluido As Boolean, Terminal As String)

        Dim fecha As Date = System.DateTime.Now.ToShortDateString
        Dim hora As Date = System.DateTime.Now.ToShortTimeString()

        Dim sCamposInsertar As String = ""

        sCamposInsertar = sCamposInsertar & "" & numAbono & ","
        sCamposInsertar = sCamposInsertar & "" & num_factura & ","
        ' ToShortDateString uses the current culture's short date pattern, so this text depends on
        ' the machine's regional settings.
        sCamposInsertar = sCamposInsertar & "" & System.DateTime.Now.ToShortDateString & ","
        sCamposInsertar = sCamposInsertar & "" & codCliente & ","
        ' The text fields, employee and terminal, get a leading single quote. The numeric fields
        ' are written bare.
        sCamposInsertar = sCamposInsertar & "'" & empleado & ","
        ' Concatenating a Boolean in VB gives the text True or False.
        sCamposInsertar = sCamposInsertar & "" & ImpuestoIncluido & ","
        sCamposInsertar = sCamposInsertar & "'" & Terminal & ","
        ' Every header ends with the fixed literals 0 and 1, whatever the inputs.
        sCamposInsertar = sCamposInsertar & "0,"
        sCamposInsertar = sCamposInsertar & "1"
        sCamposInsertar = sCamposInsertar & ""

        Dim valores As String = ""

        bd.Insert_BD_Local(ConstInMod, sCamposInsertar, "", False, "")

    End Sub
End Module
