Imports CN = ConexionBD.ConexionBD
Imports FacturacionElectronicaPV
Imports ImpresionVentas.ImpresionVentas
Imports Comprobaciones.Comprobaciones
Imports Utilidades.Utilidades
Imports ConexionBD.ConexionBD
Imports FormasPago
Imports EnvioEmail.EnvioEmail
Imports System.Net.Mail
Imports Tarifas
Imports PermisosEmpleado.PermisosEmpleado
Imports System.Net.NetworkInformation
Imports ComprobacionQR.ComprobacionQR
Imports Bancos
Imports System.Security.Cryptography
Imports Ventas_Clientes
Imports Productos
Imports System.Runtime.CompilerServices
Partial Public Class frmFactura
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Comprueda si se ha producido alguna modificación en los datos de la factura
    ''' </summary>
    ''' <param name="NumFactura">Número de la factura</param>
    ''' <param name="numabono">Numero del abono que se factura, 0 si es factura normal</param>
    ''' <param name="facturaReal">Número de la factura real (en caso de que sea una factura provisional)</param>
    ''' <param name="impuestoIncluido">Impuesto incluido en las lineas</param>
    ''' <param name="esBoleta">Indica si el documento es una boleta</param>
    ''' <returns>Devuelve <c>True</c> si se han hecho modificaciones en los detalles</returns>
    Public Function Comprobacion_Guardar_Detalle_Modificacion_Facturacion(NumFactura As Long, numabono As Long, facturaReal As Long, impuestoIncluido As Boolean, esBoleta As Boolean, Optional ByVal borrando As Boolean = False) As Boolean
        Dim Modificado_Cambios_Guardar_Detalle As Boolean = False

        ' Sequence number written into each modification record. It starts at 1 and grows only
        ' after a record is inserted, so records are numbered 1, 2, 3… across both passes; for
        ' example, one changed line followed by one new line are numbered 1 and 2.
        Dim cont_detallemodreal As Integer = 1

        ' The stored details to compare against are named by appending facturaReal to the invoice
        ' details prefix, or to the boleta prefix when esBoleta is True.
        Dim str_tabla_detalles As String = TABLA_FACTURAS_DETALLES & facturaReal
        If esBoleta Then
            str_tabla_detalles = TABLA_BOLETAS_DETALLES & facturaReal
        End If


        ' The latest modification number chooses the reference snapshot. With none it is the
        ' original details. Otherwise it is the modifications table below, which replaces the
        ' boleta name as well, because that one prefix serves both document kinds.
        Dim numUltimaModificacion As Long = ObtenerNumUltimaModificacion(BD_Local, facturaReal, esBoleta)

        'Si hay modificaciones
        'Actualizamos el nombre de la tabla actual de los detalles (Si se ha producido alguna modificación)
        If numUltimaModificacion > 0 Then
            str_tabla_detalles = TABLA_FACTURAS_DETALLES_MODIFICACIONES & numUltimaModificacion
        End If

        ' First pass: each stored line is read and matched against the grid. Matched lines are
        ' checked for a quantity change, and lines missing from the grid are recorded as removals.
        ' This reader stays open until the Close after the loop.
        Dim dtModificacionesDetalles As DataTableReader = BD_Local.ConsultaBD_DataTableReader(str_tabla_detalles)

        While dtModificacionesDetalles.Read
            Dim detalle_historico As String = ""

            ' The grid row is found by the stored line number and product code together. A result
            ' not above Principal.FILAVACIA means the line is no longer on the grid, and the Else
            ' branch further down handles it.
            Dim filaActual As Integer = ObtenerFilaXIndiceYCodigo(dtModificacionesDetalles(COLUMNA_LINEA_FACTURAS_DETALLES), dtModificacionesDetalles(COLUMNA_PRODUCTO_FACTURAS_DETALLES))
            'Si existe la linea que se mira....
            'Puesto que puede no estar de facturacion manual, solo se pedirá actualizar...
            If filaActual > Principal.FILAVACIA Then
                ' Operacion is the factor applied to quantity, amount and tax in this line's
                ' record. When borrando is True it starts as the removal factor, and a reduced
                ' quantity also switches it to that factor further down.
                Dim Operacion As Integer = DB_AL_ALTA
                If borrando Then
                    Operacion = DB_AL_BAJA
                End If

                Dim Precio_Actualizar As Double = DB_ACTUALIZADO
                Dim Descuento_Actualizar As Double = DB_ACTUALIZADO
                Dim Cantidad_Actualizar As Double = DB_ACTUALIZADO
                Dim Importe_Actualizar As Double = DB_ACTUALIZADO
                Dim Impuesto_Actualizar As Double = DB_ACTUALIZADO

                ' These grid values come from the matched row. Their cells are converted to Double
                ' implicitly on assignment.
                Dim PrecioGrid As Double = gridDetalles.Rows(filaActual).Cells(COLUMNA_PRECIO).Value()
                Dim DescuentoGrid As Double = gridDetalles.Rows(filaActual).Cells(COLUMNA_DESCUENTO).Value()
                Dim CantidadGrid As Double = gridDetalles.Rows(filaActual).Cells(COLUMNA_CANTIDAD).Value()

                Dim ImporteModificado As String = gridDetalles.Rows(filaActual).Cells(COLUMNA_IMPORTE).Value()

                Dim ImporteGrid As Double = gridDetalles.Rows(filaActual).Cells(COLUMNA_IMPORTE_ACUMULADO).Value()

                ' Stored values pass through REDONDEO_PRECIO before they are compared with the
                ' grid, while grid values are compared as they stand.
                Dim PrecioBD As Double = REDONDEO_PRECIO(dtModificacionesDetalles(COLUMNA_PRECIO_FACTURAS_DETALLES))
                Dim DescuentoBD As Double = REDONDEO_PRECIO(dtModificacionesDetalles(COLUMNA_DESCUENTO_FACTURAS_DETALLES))
                Dim CantidadBD As Double = REDONDEO_PRECIO(dtModificacionesDetalles(COLUMNA_CANTIDAD_FACTURAS_DETALLES))
                Dim ImporteBD As Double = REDONDEO_PRECIO(dtModificacionesDetalles(COLUMNA_IMPORTE_FACTURAS_DETALLES))
                Dim ImpuestoBD As Double = REDONDEO_PRECIO(dtModificacionesDetalles(COLUMNA_IMPUESTO_FACTURAS_DETALLES))

                Dim CantidadBDHistorico As Double = dtModificacionesDetalles(COLUMNA_CANTIDAD_FACTURAS_DETALLES)

                Dim PrecioNuevo As Double = PrecioBD
                Dim DescuentoNuevo As Double = DescuentoBD
                Dim CantidadNueva As Double = CantidadBD
                Dim ImporteNuevo As Double = ImporteBD
                Dim ImpuestoNuevo As Double = ImpuestoBD
                Dim ImporteActualizado As Boolean = False
                Dim Cambio_Ficheros As Boolean = False
                '-----------------------------Cantidades---------------------------------
                'Cantidades
                If (CantidadGrid = CantidadBD) = False Then
                    Cambio_Ficheros = True
                    CantidadNueva = CantidadGrid

                    ' More units on the grid than stored means extra units sold. For example,
                    ' stored 2 and grid 5 give Cantidad_Actualizar 3, and with a stock of 10 the
                    ' new stock is 7.
                    If CantidadGrid > CantidadBD Then
                        'Se ha añadido cantidad, se resta del stock
                        Cantidad_Actualizar = CantidadGrid - CantidadBD

                        ' Stock is only touched for rows whose type cell equals DB_AL_ARTICULO.
                        ' Other line types change only the modification record.
                        If gridDetalles.Rows(filaActual).Cells(DGVC_TIPO).Value = DB_AL_ARTICULO Then
                            'Actualizamos el Stock del Producto
                            Dim stock As Double = ObtenerStock(BD_Local, gridDetalles.Rows(filaActual).Cells(COLUMNA_CODIGO_PRODUCTO).Value)

                            ' The new stock value is followed by ComillaSimple, and the product
                            ' code goes into the condition without quotes.
                            BD_Local.Update_BD_Local(TABLA_PRODUCTOS, SET_STOCK & (stock - Cantidad_Actualizar) & ComillaSimple, WHERE_CODIGO_SIN_COMILLAS & gridDetalles.Rows(filaActual).Cells(COLUMNA_CODIGO_PRODUCTO).Value)
                            ' When inventory records are enabled, one is inserted with the code,
                            ' the description, the grid's full quantity rather than the
                            ' difference, the current time, the real invoice number, the company
                            ' code, I_VENTA as the movement type, and the employee.
                            If GenerarFicherosInventarios Then
                                Dim archivoinventarios As String = ""
                                archivoinventarios &= CONCATENAR & gridDetalles.Rows(filaActual).Cells(COLUMNA_CODIGO_PRODUCTO).Value & PuntoComaSeparacion
                                archivoinventarios &= CONCATENAR & gridDetalles.Rows(filaActual).Cells(COLUMNA_DESCRIPCION).Value & PuntoComaSeparacion
                                archivoinventarios &= CONCATENAR & gridDetalles.Rows(filaActual).Cells(COLUMNA_CANTIDAD).Value & PuntoComaSeparacion
                                archivoinventarios &= DateTime.Now.ToString(FORMATO_FECHA_SGBD) & PuntoComaSeparacion
                                archivoinventarios &= facturaReal & PuntoComaSeparacion
                                archivoinventarios &= MEMPRESA.codigo & PuntoComaSeparacion
                                archivoinventarios &= I_VENTA & PuntoComaSeparacion
                                archivoinventarios &= EMPRESAEMPLEADO & CodigoEmpleado & PuntoComaSeparacion


                                Dim RespuestaInventarios As Integer = BD_Local.Insert_BD_Local(TABLA_INVENTARIOS, archivoinventarios, "")


                            End If


                        End If

                    Else
                        'Se ha descontado cantidad, se suma al stock
                        Cantidad_Actualizar = CantidadBD - CantidadGrid
                        ' Fewer units than stored are handled as a return. This line's record
                        ' takes the removal factor, and the difference goes back to stock; for
                        ' example, stored 5 and grid 2 with a stock of 10 give 3 returned and a
                        ' stock of 13.
                        Operacion = DB_AL_BAJA

                        If gridDetalles.Rows(filaActual).Cells(DGVC_TIPO).Value = DB_AL_ARTICULO Then

                            Dim stock As Double = ObtenerStock(BD_Local, gridDetalles.Rows(filaActual).Cells(COLUMNA_CODIGO_PRODUCTO).Value)


                            BD_Local.Update_BD_Local(TABLA_PRODUCTOS, SET_STOCK & (stock + Cantidad_Actualizar) & ComillaSimple, WHERE_CODIGO_SIN_COMILLAS & gridDetalles.Rows(filaActual).Cells(COLUMNA_CODIGO_PRODUCTO).Value)

                            ' This inventory record matches the sale case above, except that it
                            ' carries I_DEVOLUCION as the movement type.
                            If GenerarFicherosInventarios Then

                                Dim archivoinventarios As String = ""
                                archivoinventarios &= CONCATENAR & gridDetalles.Rows(filaActual).Cells(COLUMNA_CODIGO_PRODUCTO).Value & PuntoComaSeparacion
                                archivoinventarios &= CONCATENAR & gridDetalles.Rows(filaActual).Cells(COLUMNA_DESCRIPCION).Value & PuntoComaSeparacion
                                archivoinventarios &= CONCATENAR & gridDetalles.Rows(filaActual).Cells(COLUMNA_CANTIDAD).Value & PuntoComaSeparacion
                                archivoinventarios &= DateTime.Now.ToString(FORMATO_FECHA_SGBD) & PuntoComaSeparacion
                                archivoinventarios &= facturaReal & PuntoComaSeparacion
                                archivoinventarios &= MEMPRESA.codigo & PuntoComaSeparacion
                                archivoinventarios &= I_DEVOLUCION & PuntoComaSeparacion
                                archivoinventarios &= EMPRESAEMPLEADO & CodigoEmpleado & PuntoComaSeparacion


                                Dim RespuestaInventarios As Integer = BD_Local.Insert_BD_Local(TABLA_INVENTARIOS, archivoinventarios, "")


                            End If
                        End If

                    End If


                Else
                    ' Quantities are equal here, so the new quantity keeps the same value.
                    CantidadNueva = CantidadGrid
                End If

                '------------------------------Precios------------------------------------

                If PrecioGrid = PrecioBD Then
                    'No se ha modificado el precio
                Else
                    'Cambio de precio
                    Precio_Actualizar = PrecioGrid
                End If

                '------------------------Importe-----------------------
                'Solo si se ha modificado el importe, se actualiza... (caso de un redondeo de precio, estará actualizado a BD)
                If ImporteGrid <> ImporteBD Then
                    ' Both branches assign the grid amount, so ImporteNuevo always ends up as
                    ' ImporteGrid, whether or not it differs from the stored amount.
                    ImporteNuevo = ImporteGrid
                    Importe_Actualizar = ImporteGrid
                Else
                    'Pasamos el impote, por si ha habido cambio de cantidad
                    ImporteNuevo = ImporteGrid
                    Importe_Actualizar = ImporteGrid
                End If
                '-----------------------------Descuentos------------------------------------
                If DescuentoGrid = DescuentoBD Then
                Else
                    Descuento_Actualizar = DescuentoGrid
                End If

                '-----------------------Impuestos---------------------------------------
                Impuesto_Actualizar = Principal.ObtenerValorImpuesto(impuestoIncluido, (gridDetalles.Rows.Item(filaActual).Cells(COLUMNA_PRECIO).Value * CantidadNueva) - (ImpuestoBD * CantidadNueva) - ImporteNuevo, gridDetalles.Rows.Item(filaActual).Cells(COLUMNA_IMPUESTO).Value)

                ' The tax above is computed by ObtenerValorImpuesto on this base: grid price times
                ' new quantity, minus stored tax times new quantity, minus the new amount, using
                ' the grid tax rate. For example, price 10, quantity 2, stored tax 1 and amount 15
                ' give a base of 20 − 2 − 15 = 3. The result is then rounded like the stored
                ' values.
                Impuesto_Actualizar = REDONDEO_PRECIO(Impuesto_Actualizar)

                ' Record layout, each field preceded by CONCATENAR and followed by
                ' PuntoComaSeparacion: code, description, quantity, price, discount, amount, tax,
                ' accumulated amount, product, version, type, numabono, sequence number, employee.
                ' The removal and new-line records below follow the same order.
                Dim Textolinea As String = CONCATENAR & gridDetalles.Rows(filaActual).Cells(COLUMNA_CODIGO_PRODUCTO).Value & PuntoComaSeparacion

                Textolinea &= CONCATENAR & gridDetalles.Rows(filaActual).Cells(COLUMNA_DESCRIPCION).Value & PuntoComaSeparacion
                ' The quantity written is the full new quantity, not the difference. For example,
                ' stored 2 and grid 5 write 5 times Operacion.
                Textolinea &= CONCATENAR & (CantidadNueva * Operacion) & PuntoComaSeparacion
                Textolinea &= CONCATENAR & gridDetalles.Rows(filaActual).Cells(COLUMNA_PRECIO).Value & PuntoComaSeparacion
                Textolinea &= CONCATENAR & gridDetalles.Rows(filaActual).Cells(COLUMNA_DESCUENTO).Value & PuntoComaSeparacion
                ' ImporteModificado holds the amount cell as text; the multiplication converts it
                ' to a number.
                Textolinea &= CONCATENAR & ImporteModificado * Operacion & PuntoComaSeparacion
                Textolinea &= CONCATENAR & Impuesto_Actualizar * Operacion & PuntoComaSeparacion
                Textolinea &= CONCATENAR & gridDetalles.Rows(filaActual).Cells(COLUMNA_IMPORTE_ACUMULADO).Value & PuntoComaSeparacion
                Textolinea &= CONCATENAR & gridDetalles.Rows(filaActual).Cells(COLUMNA_PRODUCTO).Value & PuntoComaSeparacion
                Textolinea &= CONCATENAR & gridDetalles.Rows(filaActual).Cells(COLUMNA_VERSION_PRODUCTO).Value & PuntoComaSeparacion


                Textolinea &= CONCATENAR & gridDetalles.Rows(filaActual).Cells(COLUMNA_TIPO_PRODUCTO).Value & PuntoComaSeparacion
                Textolinea &= CONCATENAR & numabono & PuntoComaSeparacion

                ' The sequence number written is the current one; it is advanced only after the
                ' insert below.
                Textolinea &= CONCATENAR & cont_detallemodreal & PuntoComaSeparacion

                Textolinea &= CONCATENAR & gridDetalles.Rows(filaActual).Cells(COLUMNA_EMPLEADO).Value & PuntoComaSeparacion

                Textolinea &= SaltoLinea
                'Actualizamos los ficheros
                If Cambio_Ficheros Then
                    Dim RespuestaModificacion As Integer
                    If esBoleta Then
                        RespuestaModificacion = BD_Local.Insert_BD_Local(TABLA_BOLETAS_MODIFICACIONES, Textolinea, "")
                    Else
                        RespuestaModificacion = BD_Local.Insert_BD_Local(TABLA_FACTURAS_MODIFICACIONES, Textolinea, "")

                    End If


                    Modificado_Cambios_Guardar_Detalle = True

                    cont_detallemodreal += 1
                End If

            Else
                'Si no la encuentra mirar si ya no la tiene y la actualiza  (NO es null y NO está vacía)

                If IsDBNull(dtModificacionesDetalles(COLUMNA_DESCRIPCION_FACTURAS_DETALLES)) = False AndAlso dtModificacionesDetalles(COLUMNA_DESCRIPCION_FACTURAS_DETALLES).ToString.Trim <> "" Then

                    ' A stored line with no grid row is recorded as removed only when its
                    ' description is neither null nor blank. Lines failing that test write nothing
                    ' and leave the counter unchanged. Here Operacion is always the removal
                    ' factor, whatever borrando says.
                    Dim Operacion As Integer = DB_AL_BAJA

                    ' Every field of this record comes from the stored row, not the grid, with
                    ' quantity, amount and tax multiplied by the removal factor.
                    detalle_historico &= CONCATENAR & dtModificacionesDetalles(COLUMNA_PRODUCTO_FACTURAS_DETALLES) & PuntoComaSeparacion

                    detalle_historico &= CONCATENAR & dtModificacionesDetalles(COLUMNA_DESCRIPCION_FACTURAS_DETALLES) & PuntoComaSeparacion

                    detalle_historico &= CONCATENAR & dtModificacionesDetalles(COLUMNA_CANTIDAD_FACTURAS_DETALLES) * Operacion & PuntoComaSeparacion
                    detalle_historico &= CONCATENAR & dtModificacionesDetalles(COLUMNA_PRECIO_FACTURAS_DETALLES) & PuntoComaSeparacion
                    detalle_historico &= CONCATENAR & dtModificacionesDetalles(COLUMNA_DESCUENTO_FACTURAS_DETALLES) & PuntoComaSeparacion

                    detalle_historico &= CONCATENAR & dtModificacionesDetalles(COLUMNA_IMPORTE_FACTURAS_DETALLES) * Operacion & PuntoComaSeparacion
                    detalle_historico &= CONCATENAR & dtModificacionesDetalles(COLUMNA_IMPUESTO_FACTURAS_DETALLES) * Operacion & PuntoComaSeparacion


                    ' Where the other records put the accumulated amount and the product, this one
                    ' writes COLUMNA_TOTAL_AGRUPADO and the product code again.
                    detalle_historico &= CONCATENAR & dtModificacionesDetalles(COLUMNA_TOTAL_AGRUPADO) & PuntoComaSeparacion

                    detalle_historico &= CONCATENAR & dtModificacionesDetalles(COLUMNA_PRODUCTO_FACTURAS_DETALLES) & PuntoComaSeparacion

                    detalle_historico &= CONCATENAR & dtModificacionesDetalles(COLUMNA_VERSION_PRODUCTO) & PuntoComaSeparacion


                    detalle_historico &= CONCATENAR & dtModificacionesDetalles(COLUMNA_TIPO_PRODUCTO_FACTURAS_DETALLES) & PuntoComaSeparacion

                    detalle_historico &= CONCATENAR & numabono & PuntoComaSeparacion


                    detalle_historico &= CONCATENAR & cont_detallemodreal & PuntoComaSeparacion

                    detalle_historico &= CONCATENAR & dtModificacionesDetalles(COLUMNA_EMPLEADO_FACTURAS_DETALLES) & PuntoComaSeparacion

                    detalle_historico &= SaltoLinea

                    Dim RespuestaModificacion As Integer
                    If esBoleta Then
                        RespuestaModificacion = BD_Local.Insert_BD_Local(TABLA_BOLETAS_MODIFICACIONES, detalle_historico, "")
                    Else
                        RespuestaModificacion = BD_Local.Insert_BD_Local(TABLA_FACTURAS_MODIFICACIONES, detalle_historico, "")

                    End If


                    Modificado_Cambios_Guardar_Detalle = True

                    ' For article lines, the whole stored quantity, unrounded, is added back to
                    ' stock. For example, stored 4 with a stock of 6 gives 10. An I_DEVOLUCION
                    ' inventory record follows when enabled.
                    If dtModificacionesDetalles(COLUMNA_TIPO_PRODUCTO_FACTURAS_DETALLES) = DB_AL_ARTICULO Then
                        'Sumamos stock por devolución al haber borrado la linea
                        Dim stock As Double = ObtenerStock(BD_Local, dtModificacionesDetalles(COLUMNA_PRODUCTO_FACTURAS_DETALLES))
                        Dim Actualizacion As Integer = BD_Local.Update_BD_Local(TABLA_PRODUCTOS, SET_STOCK & stock + dtModificacionesDetalles(COLUMNA_CANTIDAD_FACTURAS_DETALLES) & ComillaSimple, WHERE_CODIGO_SIN_COMILLAS & dtModificacionesDetalles(COLUMNA_PRODUCTO_FACTURAS_DETALLES))
                        If GenerarFicherosInventarios Then

                            Dim archivoinventarios As String = ""
                            archivoinventarios &= CONCATENAR & dtModificacionesDetalles(COLUMNA_PRODUCTO_FACTURAS_DETALLES) & PuntoComaSeparacion
                            archivoinventarios &= CONCATENAR & dtModificacionesDetalles(COLUMNA_DESCRIPCION_FACTURAS_DETALLES) & PuntoComaSeparacion
                            archivoinventarios &= CONCATENAR & dtModificacionesDetalles(COLUMNA_CANTIDAD_FACTURAS_DETALLES) & PuntoComaSeparacion
                            archivoinventarios &= DateTime.Now.ToString(FORMATO_FECHA_SGBD) & PuntoComaSeparacion
                            archivoinventarios &= facturaReal & PuntoComaSeparacion
                            archivoinventarios &= MEMPRESA.codigo & PuntoComaSeparacion
                            archivoinventarios &= I_DEVOLUCION & PuntoComaSeparacion
                            archivoinventarios &= EMPRESAEMPLEADO & CodigoEmpleado & PuntoComaSeparacion


                            Dim RespuestaInventarios As Integer = BD_Local.Insert_BD_Local(TABLA_INVENTARIOS, archivoinventarios, "")
                        End If
                    End If

                    cont_detallemodreal += 1

                End If

            End If
        End While

        ' The first reader is closed before the second pass, which opens and closes one reader per
        ' grid row.
        dtModificacionesDetalles.Close()

        ' Second pass: a grid row with no stored counterpart is treated as a new line. It is
        ' recorded with grid values and deducted from stock.
        If gridDetalles.Rows.Count <> 0 Then

            For i As Integer = 0 To (gridDetalles.Rows.Count - 1) Step +1

                Dim detalle_historico As String = ""
                'Comprobamos que exista en la factura real (No modificada, para que no aparezca en la factura real y en las modificaciones a la vez)
                Dim strcomprobacion As String = TABLA_FACTURAS_DETALLES & facturaReal
                If esBoleta Then
                    strcomprobacion = TABLA_BOLETAS_DETALLES & facturaReal
                End If
                ' The lookup table is chosen as in the first pass, except that the switch to the
                ' modifications table happens when numUltimaModificacion is above
                ' VALOR_INICIAL_CONTADOR rather than above 0.
                If numUltimaModificacion > VALOR_INICIAL_CONTADOR Then
                    strcomprobacion = TABLA_FACTURAS_DETALLES_MODIFICACIONES & numUltimaModificacion
                End If

                ' The grid's line number is appended unquoted after
                ' WHERE_LINEA_ALBARANES_SIN_COMILLA. Here only the line number identifies an
                ' existing line, unlike the first pass, which also matched the product code.
                strcomprobacion = strcomprobacion & WHERE_LINEA_ALBARANES_SIN_COMILLA & gridDetalles.Rows(i).Cells(COLUMNA_LINEA_FACTURAS_DETALLES).Value

                Dim dtcomprobacion As DataTableReader = BD_Local.ConsultaBD_DataTableReader(strcomprobacion)

                ' No stored row for this line number means the line was added on the grid. Lines
                ' already stored were handled by the first pass, so a line found here is not
                ' recorded again.
                If dtcomprobacion.Read = False Then


                    Dim tipocantidad As String = gridDetalles.Rows(i).Cells(COLUMNA_C_MEDIDAS).Value

                    ' New-line records use grid values as they stand, with no Operacion factor, so
                    ' their quantity, amount and tax keep the grid's sign even when borrando is
                    ' True. Tax is taken from COLUMNA_IMPUESTO_FI.
                    detalle_historico &= CONCATENAR & gridDetalles.Rows(i).Cells(COLUMNA_CODIGO_PRODUCTO).Value & PuntoComaSeparacion

                    detalle_historico &= CONCATENAR & gridDetalles.Rows(i).Cells(COLUMNA_DESCRIPCION).Value & PuntoComaSeparacion
                    detalle_historico &= CONCATENAR & gridDetalles.Rows(i).Cells(COLUMNA_CANTIDAD).Value & PuntoComaSeparacion
                    detalle_historico &= CONCATENAR & gridDetalles.Rows(i).Cells(COLUMNA_PRECIO).Value & PuntoComaSeparacion
                    detalle_historico &= CONCATENAR & gridDetalles.Rows(i).Cells(COLUMNA_DESCUENTO).Value & PuntoComaSeparacion

                    detalle_historico &= CONCATENAR & gridDetalles.Rows(i).Cells(COLUMNA_IMPORTE).Value & PuntoComaSeparacion
                    detalle_historico &= CONCATENAR & gridDetalles.Rows(i).Cells(COLUMNA_IMPUESTO_FI).Value & PuntoComaSeparacion


                    detalle_historico &= CONCATENAR & gridDetalles.Rows(i).Cells(COLUMNA_IMPORTE_ACUMULADO).Value & PuntoComaSeparacion

                    detalle_historico &= CONCATENAR & gridDetalles.Rows(i).Cells(COLUMNA_PRODUCTO).Value & PuntoComaSeparacion

                    detalle_historico &= CONCATENAR & gridDetalles.Rows(i).Cells(COLUMNA_VERSION_PRODUCTO).Value & PuntoComaSeparacion


                    detalle_historico &= CONCATENAR & gridDetalles.Rows(i).Cells(COLUMNA_TIPO_PRODUCTO).Value & PuntoComaSeparacion

                    detalle_historico &= CONCATENAR & numabono & PuntoComaSeparacion


                    detalle_historico &= CONCATENAR & cont_detallemodreal & PuntoComaSeparacion

                    detalle_historico &= CONCATENAR & gridDetalles.Rows(i).Cells(COLUMNA_EMPLEADO).Value & PuntoComaSeparacion

                    detalle_historico &= SaltoLinea

                    Dim RespuestaModificacion As Integer
                    If esBoleta Then
                        RespuestaModificacion = BD_Local.Insert_BD_Local(TABLA_BOLETAS_MODIFICACIONES, detalle_historico, "")
                    Else
                        RespuestaModificacion = BD_Local.Insert_BD_Local(TABLA_FACTURAS_MODIFICACIONES, detalle_historico, "")

                    End If
                    Modificado_Cambios_Guardar_Detalle = True
                    If gridDetalles.Rows(i).Cells(DGVC_TIPO).Value = DB_AL_ARTICULO Then
                        'Restamos stock por venta al haber añadido la linea


                        Dim stock As Double = ObtenerStock(BD_Local, gridDetalles.Rows(i).Cells(COLUMNA_CODIGO_PRODUCTO).Value)

                        ' Stock for a new article line drops by its full grid quantity; for
                        ' example, grid 3 with a stock of 8 gives 5. An I_VENTA inventory record
                        ' is added when enabled.
                        Dim Actualizacion As Integer = BD_Local.Update_BD_Local(TABLA_PRODUCTOS, SET_STOCK & stock - gridDetalles.Rows(i).Cells(COLUMNA_CANTIDAD).Value & ComillaSimple, WHERE_CODIGO_SIN_COMILLAS & gridDetalles.Rows(i).Cells(COLUMNA_CODIGO_PRODUCTO).Value)

                        If GenerarFicherosInventarios Then
                            Dim archivoinventarios As String = ""
                            archivoinventarios &= CONCATENAR & gridDetalles.Rows(i).Cells(COLUMNA_CODIGO_PRODUCTO).Value & PuntoComaSeparacion
                            archivoinventarios &= CONCATENAR & gridDetalles.Rows(i).Cells(COLUMNA_DESCRIPCION).Value & PuntoComaSeparacion
                            archivoinventarios &= CONCATENAR & gridDetalles.Rows(i).Cells(COLUMNA_CANTIDAD).Value & PuntoComaSeparacion
                            archivoinventarios &= DateTime.Now.ToString(FORMATO_FECHA_SGBD) & PuntoComaSeparacion
                            archivoinventarios &= facturaReal & PuntoComaSeparacion
                            archivoinventarios &= MEMPRESA.codigo & PuntoComaSeparacion
                            archivoinventarios &= I_VENTA & PuntoComaSeparacion
                            archivoinventarios &= EMPRESAEMPLEADO & CodigoEmpleado & PuntoComaSeparacion


                            Dim RespuestaInventarios As Integer = BD_Local.Insert_BD_Local(TABLA_INVENTARIOS, archivoinventarios, "")
                        End If
                    End If
                    cont_detallemodreal += 1

                End If

                ' Closed for every grid row, whether or not a stored line was found.
                dtcomprobacion.Close()


            Next
        End If

        ' True only if at least one record was inserted by either pass. It is False when nothing
        ' changed, for example an empty grid whose stored lines all have blank descriptions.
        Return Modificado_Cambios_Guardar_Detalle

    End Function


End Class
