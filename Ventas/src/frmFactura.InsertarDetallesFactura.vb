Imports System.Windows.Forms.Control
Imports ConexionBD
Imports Comprobaciones
Imports Microsoft.Reporting.WinForms
Imports FacturacionElectronicaPV
Imports Impresion_Ventas
Imports Utilidades
Imports Listados
Imports System.Net.Mail
Imports FormasPago
Imports Aseguradoras
Imports Avisos


Partial Public Class frmFactura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Compared against AppConstants.Comportamientos values to pick the detail table and the stock
    ''' rule, and written unchanged into each stock movement record.
    ''' </summary>
    Private tipoDocumento As String
    ''' <summary>
    ''' Used as the detail lines' invoice id unless a related invoice replaces it, and always used
    ''' as the invoice id in stock movement records.
    ''' </summary>
    Private idFactura As Long
    ''' <summary>
    ''' Passed to ObtenerValorImpuesto, which derives each line's tax amount from its Importe and
    ''' tax rate.
    ''' </summary>
    Private PrecioImpuestoIncluido As Boolean
    ''' <summary>
    ''' Read only when budget invoicing runs with FacturasRectActivado, where it adds the per-line
    ''' facturaCliente flag.
    ''' </summary>
    Private Lineas_Cliente As Boolean
    Private Modificando As Boolean
    ''' <summary>
    ''' Sends rectificative and credit-note lines to DetallesFacturasRelacionadas without any stock
    ''' change, and for rectificatives adds the hidden suplido and service-date fields.
    ''' </summary>
    Private PrecedeFacturaRelacionada As Boolean
    ''' <summary>
    ''' Replaces idFactura on the detail lines only when FacturasRectActivado and
    ''' PrecedeFacturaRelacionada are both set.
    ''' </summary>
    Private idFacturaVentaRelacionada As Long

    ''' <summary>
    ''' Método utilizado en Facturar/Crear abono/Crear Factura Rect para insertar las
    ''' líneas de detalles que se encuentren en el gridDetalles,
    ''' se insertan en la tabla de detalles que corresponde al tipo de documento
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InsertarDetallesFactura()
        ' Later checks overwrite earlier ones, so the last matching rule wins. For example, a
        ' rectificative with both PrecedeFacturaRelacionada and ModificandoSinCambios set goes to
        ' DetallesFacturasRectificativas with no stock change. A tipoDocumento not listed here
        ' leaves Comportamiento empty and RestarStock True.
        Dim RestarStock As Boolean = True
        Dim Comportamiento As String = ""
        If tipoDocumento = AppConstants.Comportamientos.CrearAbono Then
            Comportamiento = AppConstants.Sql.Tablas.DetallesAbonos
            RestarStock = False
        ElseIf tipoDocumento = AppConstants.Comportamientos.FacturaRectificativa Then
            RestarStock = True
            Comportamiento = AppConstants.Sql.Tablas.DetallesFacturasVentas
            If FacturasRectActivado = True Then
                RestarStock = True
                Comportamiento = AppConstants.Sql.Tablas.DetallesFacturasRectificativas
            End If
            If Modificando Then RestarStock = False
            If PrecedeFacturaRelacionada = True Then
                Comportamiento = AppConstants.Sql.Tablas.DetallesFacturasRelacionadas
                RestarStock = False
            End If
            If ModificandoSinCambios Then
                Comportamiento = AppConstants.Sql.Tablas.DetallesFacturasRectificativas
                RestarStock = False
            End If
        ElseIf tipoDocumento = AppConstants.Comportamientos.FacturarPresupuesto Then
            Comportamiento = AppConstants.Sql.Tablas.DetallesPresupuestos
        ElseIf tipoDocumento = AppConstants.Comportamientos.Abono Then
            Comportamiento = AppConstants.Sql.Tablas.DetallesFacturasVentas
            If FacturasRectActivado = True Then
                RestarStock = True
                Comportamiento = AppConstants.Sql.Tablas.DetallesAbonosRectificativos
            End If
            ' This runs after the FacturasRectActivado branch, so a credit note never changes
            ' stock, whichever table it uses.
            RestarStock = False
            If PrecedeFacturaRelacionada = True Then
                Comportamiento = AppConstants.Sql.Tablas.DetallesFacturasRelacionadas
                RestarStock = False
            End If
        End If

        For Each row As DataGridViewRow In gridDetalles.Rows
            Dim codigoPro As Long = row.Cells("codigo").Value
            Dim referenciaPro As String = row.Cells("referencia").Value
            Dim descripcionPro As String = Convert.ToString(row.Cells("descripcion").Value)
            ' The description is cut to 255 characters before its quotes are doubled.
            If descripcionPro.Length > 255 Then
                descripcionPro = descripcionPro.Substring(0, 255)
            End If

            Dim cantidadPro As Double = row.Cells("Cantidad").Value
            Dim precioPro As Double = row.Cells("precio").Value
            Dim tipoIva As Double = row.Cells("tipoIva").Value
            Dim importePro As Double = row.Cells("Importe").Value
            Dim PrecioCompra As String = row.Cells("PrecioCompra").Value
            Dim idEquipamentoPro As Integer = row.Cells("EquipamentoID").Value
            Dim dtoEsp As Double = row.Cells("Dto").Value
            ' The tax amount is rounded to 2 decimals, and the rounded value is what gets stored.
            Dim valorImpuesto As Double = ObtenerValorImpuesto(PrecioImpuestoIncluido, importePro, tipoIva)
            valorImpuesto = Math.Round(valorImpuesto, 2)

            Dim tipoPro As String = row.Cells("tipo").Value

            Try
                ' DescripcionFacturaRelacionada is empty on every path, so the prefix it adds at
                ' the start of Sql contributes nothing.
                Dim idFacturaRelacionada As Long = idFactura
                Dim DescripcionFacturaRelacionada As String = ""
                If FacturasRectActivado And PrecedeFacturaRelacionada Then
                    If tipoDocumento = AppConstants.Comportamientos.FacturaRectificativa Or tipoDocumento = AppConstants.Comportamientos.Abono Then
                        DescripcionFacturaRelacionada = ""
                        idFacturaRelacionada = idFacturaVentaRelacionada
                    End If
                End If

                ' Each field is appended as its fragment, its value and a separator. Text values
                ' have their single quotes doubled so they can sit inside quoted SQL literals.
                Dim Sql As String = ""
                Sql = Sql & DescripcionFacturaRelacionada & AppConstants.Sql.MasCampos.CamposIdFactura & CStr(idFacturaRelacionada) & AppConstants.Sql.MasCampos.Coma
                Sql &= AppConstants.Sql.MasCampos.Campos & CStr(codigoPro) & AppConstants.Sql.MasCampos.Coma
                Sql &= AppConstants.Sql.MasCampos.CamposRef & Replace(referenciaPro, "'", "''") & AppConstants.Sql.MasCampos.Coma
                Sql &= AppConstants.Sql.MasCampos.CamposDesc & Replace(descripcionPro, "'", "''") & AppConstants.Sql.MasCampos.Coma
                Sql &= AppConstants.Sql.MasCampos.CamposPrecio & CStr(precioPro) & AppConstants.Sql.MasCampos.Coma
                Sql &= AppConstants.Sql.MasCampos.CamposCantidad & CStr(cantidadPro) & AppConstants.Sql.MasCampos.Coma
                Sql &= AppConstants.Sql.MasCampos.CamposImporte & CStr(importePro) & AppConstants.Sql.MasCampos.Coma
                Sql &= AppConstants.Sql.MasCampos.CamposImpuesto & CStr(valorImpuesto) & AppConstants.Sql.MasCampos.Coma
                Sql &= AppConstants.Sql.MasCampos.CamposTotalImpuesto & CStr(tipoIva) & AppConstants.Sql.MasCampos.Coma
                Sql &= AppConstants.Sql.MasCampos.CamposDto & CStr(dtoEsp) & AppConstants.Sql.MasCampos.Coma
                Sql &= AppConstants.Sql.MasCampos.CamposTipo & tipoPro & AppConstants.Sql.MasCampos.Coma
                Sql &= AppConstants.Sql.MasCampos.CamposEquipamento & CStr(idEquipamentoPro) & AppConstants.Sql.MasCampos.Coma

                If PrecedeFacturaRelacionada Then
                    If tipoDocumento = AppConstants.Comportamientos.FacturaRectificativa Then
                        If Not IsDBNull(row.Cells("DescripcionSuplido").Value) Then
                            ' A suplido is written only when the hidden cell is non-null and
                            ' greater than zero.
                            If row.Cells("DescripcionSuplido").Value > 0 And Not IsNothing(row.Cells("DescripcionSuplido").Value) Then
                                'Si la línea trae un suplido en el campo oculto descripcionSuplido, 
                                'se donvierte en el propio campo descripcionSuplido
                                Sql = Sql & AppConstants.Sql.MasCampos.CamposDescripcionSuplido & row.Cells("DescripcionSuplido").Value & AppConstants.Sql.MasCampos.Coma
                            End If
                        End If
                        If Not IsDBNull(row.Cells("FechaServicio").Value) Then
                            ' The default date #1/1/0001# marks an empty service date, so that
                            ' value is not written.
                            If row.Cells("FechaServicio").Value <> #1/1/0001# And Not IsNothing(row.Cells("FechaServicio").Value) Then
                                'Si la línea trae un suplido en el campo oculto fechaservicio, 
                                'se donvierte en el propio campo fecha de servicio
                                Sql = Sql & AppConstants.Sql.MasCampos.CamposFechaServicio & row.Cells("FechaServicio").Value & AppConstants.Sql.MasCampos.Coma
                            End If
                        End If
                    End If
                End If

                If FacturasRectActivado And tipoDocumento = AppConstants.Comportamientos.FacturarPresupuesto And Lineas_Cliente Then
                    ' The flag is stored as 1 when the facturaCliente cell is True and as 0
                    ' otherwise.
                    Sql = Sql & AppConstants.Sql.MasCampos.CamposFacturaOrigen & IIf(row.Cells("facturaCliente").Value = True, 1, 0) & AppConstants.Sql.MasCampos.Coma
                End If

                Dim id As Integer = conexion.Insert_BD_Local(Comportamiento, Sql, "")

                If RestarStock Then
                    ' Only Producto lines touch stock. Other line types are inserted without
                    ' changing it.
                    If tipoPro = AppConstants.TiposLinea.Producto Then
                        ' Stock is read and then written back as stock minus quantity. For
                        ' example, 10 in stock with 3 sold gives 7, and a quantity of -2 raises 10
                        ' to 12.
                        Dim stockActual As Double = ObtenerStock(conexion, codigoPro)
                        Dim actualizados As Integer = conexion.Update_BD_Local(AppConstants.Sql.Tablas.Productos, AppConstants.Sql.Stock.CampoStock & CStr(stockActual - cantidadPro) & AppConstants.Sql.MasCampos.Coma, AppConstants.Sql.Stock.CondicionCodigo & CStr(codigoPro))
                        If RegistrarMovimientosStock = True Then
                            Sql = ""
                            Sql &= AppConstants.Sql.Stock.CamposCodigo & CStr(codigoPro) & AppConstants.Sql.MasCampos.Coma
                            Sql &= AppConstants.Sql.Stock.CamposDescripcion & Replace(descripcionPro, "'", "''") & AppConstants.Sql.MasCampos.Coma
                            Sql &= AppConstants.Sql.Stock.CamposCantidad & CStr(cantidadPro) & AppConstants.Sql.MasCampos.Coma
                            Sql &= AppConstants.Sql.Stock.CamposFecha & DateTime.Now.ToString(FormatoFecha) & AppConstants.Sql.MasCampos.Coma
                            Sql &= AppConstants.Sql.Stock.CamposIdFactura & CStr(idFactura) & AppConstants.Sql.MasCampos.Coma
                            Sql &= AppConstants.Sql.Stock.CamposEmpleado & UsuarioActual.codigo & AppConstants.Sql.MasCampos.Coma
                            ' Only a negative quantity on budget invoicing is recorded as an
                            ' entry. Negative lines on other documents are still recorded as an
                            ' exit.
                            If cantidadPro < 0 And tipoDocumento = AppConstants.Comportamientos.FacturarPresupuesto Then
                                Sql &= AppConstants.Sql.Stock.TipoEntrada
                            Else
                                Sql &= AppConstants.Sql.Stock.TipoSalida
                            End If
                            Sql &= AppConstants.Sql.Stock.CamposComportamiento & tipoDocumento & AppConstants.Sql.MasCampos.Coma
                            Dim idMovimiento As Integer = conexion.Insert_BD_Local(AppConstants.Sql.Tablas.MovimientosStock, Sql, "")
                        End If
                    End If
                End If
            Catch ex As Exception
                ' The error is shown for the failing line and the loop continues with the next
                ' one, so lines already inserted stay in the table. A failure after the insert
                ' leaves that line without its stock update.
                MsgBox("Error: " & ex.Message)
            End Try

        Next
    End Sub

    ''' <summary>
    ''' Returns True when any line has an empty or null description, since Convert.ToString turns
    ''' null into an empty string. It stops at the first such line, makes that cell current and
    ''' focuses the grid. An empty grid returns False.
    ''' </summary>
    Public Function ComprobarDescripcion() As Boolean

        Dim ModificarSinDesc As Boolean = False

        For Each row As DataGridViewRow In gridDetalles.Rows
            Dim descripcionPro As String = Convert.ToString(row.Cells("descripcion").Value)
            If descripcionPro.Length < 1 Then
                ModificarSinDesc = True
                MsgBox("Error, todas las líneas necesitan una descripcion.")
                gridDetalles.CurrentCell = row.Cells("descripcion")
                gridDetalles.Focus()
                Exit For
            End If
        Next

        Return ModificarSinDesc
    End Function


End Class
