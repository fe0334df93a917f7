' Handles double-clicks on the client form's sales grid and picks an action from the clicked
' column: editing costs, building reports, changing states, collecting payment, changing a sale's
' category, or turning a sale into a work order, invoice or order. Each action gets the row's sale
' number and an effective sale type, worked out from the form's current listing type and the row's
' state. Conversions follow one order of steps: request the next number for the target type,
' convert, show frmAccionesGuardar, mark the source sale, then reload the grid with cargarVentas.
' Form state (objCliente, idEmpleado, codigo, ver_tipoVenta, totfect_butif) decides which branches
' run.
Imports PanelTactil
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports ConexionBD
Imports Utilidades
Imports EnvioEmail
Imports PermisosEmpleado
Imports Redimensionar
Imports EnvioMensajes
Imports VisorAzure
Imports VisorRegistros
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Printing
Imports ImpresionVentas.Impresion

Partial Public Class frmClientesDistribucion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only e is used. It supplies the row and column that were clicked, and sender is ignored.
    ''' </summary>
    Private Sub grdListado_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        If gridVentas.RowCount > 0 Then
            ' Header clicks report RowIndex -1, so this check keeps gridVentas.Rows from being
            ' indexed with -1 in every branch below.
            If e.RowIndex > -1 Then
                ' The cell value is an Object that is converted implicitly to Long, so a DBNull or
                ' non-numeric value here throws InvalidCastException before any branch runs.
                Dim numVenta As Long = gridVentas.Rows(e.RowIndex).Cells("numVenta").Value
                Dim tipoVenta As String = ver_tipoVenta

                ' tipoVenta starts as the listing type. An invoice or order row whose estado is
                ' "Cobrado" is then treated as "fcl". For example, listing "fra" with estado
                ' "Cobrado" gives "fcl", so the pagar case shows its message instead of calling
                ' MostrarFolios.
                If ver_tipoVenta = "fra" Or ver_tipoVenta = "ped" Then
                    If gridVentas.Rows(e.RowIndex).Cells("estado").Value = "Cobrado" Then
                        tipoVenta = "fcl"
                    End If
                End If

                ' Each Case works out gridVentas.Columns(name).Index in order, and the first index
                ' equal to e.ColumnIndex wins.
                Select Case e.ColumnIndex

                    Case gridVentas.Columns("coste").Index
                        Dim estado As String = gridVentas.Rows(e.RowIndex).Cells("estadoFactura").Value

                        ' LCase makes the check ignore letter case, so "Prepago" and "PREPAGO"
                        ' both block the cost edit and show the message.
                        If LCase(estado) <> "prepago" And LCase(estado) <> "" Then
                            If permisoModificarCosteBase(gridVentas.Rows(e.RowIndex)) = True Then
                                ' The order matters: verEditarCoste lets the user edit first, then
                                ' actualizarCosteVenta works on the same number and type, and only
                                ' after that does cargarVentas reload the grid so it shows the
                                ' stored cost.
                                verEditarCoste(numVenta, tipoVenta)
                                Dim costeActualizado As Boolean = actualizarCosteVenta(numVenta, tipoVenta)
                                cargarVentas()
                            End If
                        Else
                            MsgBox("No se puede modificar el coste ni el margen bae porque la venta está en estado 'Prepago'.", vbInformation, "Estado prepago")
                        End If

                    Case gridVentas.Columns("ver").Index
                        Dim posicion As New Point(0, 0)
                        posicion.Y = Me.Top + Me.ClientRectangle.Top + Panel6.Top
                        posicion.X = Me.Left + Me.ClientRectangle.Left + Panel6.Left
                        ' The branch is chosen by the listing type, but the report gets tipoVenta,
                        ' so a collected invoice is passed as "fcl". Work-order listings ("prv")
                        ' use the workshop report class, and every other listing uses
                        ' MostrarReport.
                        If ver_tipoVenta = "prv" Then
                            Dim MostrarTallerPresupuesto = New ImpresionVentas.MostrarReportTalleres(objCliente, tipoVenta, numVenta, "", codTienda, -1)
                        Else
                            Dim MostrarPresupuesto = New ImpresionVentas.MostrarReport(objCliente, tipoVenta, numVenta, "", codTienda, False)
                        End If

                    Case gridVentas.Columns("mostrar_estado").Index

                        ' estadoVenda stays 0 unless totfect_butif is set, the client's idCliente
                        ' is 1 and the row's idDjd is not DBNull. update_estado_DJD is called in
                        ' every case, with 0 when any of these conditions fails.
                        Dim estadoVenda As Integer = 0
                        If totfect_butif = True AndAlso objCliente.idCliente = 1 Then
                            If IsDBNull(gridVentas.Rows(e.RowIndex).Cells("idDjd").Value) = False Then
                                estadoVenda = gridVentas.Rows(e.RowIndex).Cells("estadoVenda").Value
                            End If
                        End If
                        update_estado_DJD(numVenta, tipoVenta, estadoVenda)

                    Case gridVentas.Columns("pagar").Index
                        ' Only uncollected invoices and orders open MostrarFolios. Rows turned
                        ' into "fcl" above, along with every other type, get the message.
                        If tipoVenta = "fra" Or tipoVenta = "ped" Then
                            MostrarFolios(numVenta, tipoVenta)
                        Else
                            MsgBox("No se puede cobrar un presupuesto", MsgBoxStyle.Information, "Crear factura emitida")
                        End If

                    Case gridVentas.Columns("estadoFactura").Index
                        If tipoVenta = "ped" Or tipoVenta = "fra" Then
                            ' The form is hidden while CobrarVenta runs and shown again
                            ' afterwards, and the grid is then reloaded to pick up the payment.
                            ' Here ver_tipoVenta equals tipoVenta, because this branch only runs
                            ' when no "fcl" change was made.
                            Me.Visible = False
                            Dim abrir As New Clientes_Ventas.AbrirVentas()
                            abrir.CobrarVenta(objCliente, idEmpleado, nombreEmpleado, ver_tipoVenta, numVenta, txtEmail.Text, codigo)
                            Me.Visible = True
                            cargarVentas()
                        ElseIf tipoVenta = "" Then
                            Dim estado As String = gridVentas.Rows(e.RowIndex).Cells("estadoFactura").Value
                            If LCase(estado) <> "" Then
                                Dim respuesta As MsgBoxResult = MsgBox("", MsgBoxStyle.YesNo, "")
                                If respuesta = MsgBoxResult.Yes Then
                                    ' The next "prv" number is requested before converting, so
                                    ' convertirPresupuesto_OrdenTrabajo and frmAccionesGuardar
                                    ' both receive the same numOrden.
                                    Dim numOrden As Long = Ventas.Principal.ObtenerNumVenta(objCliente, "prv", False)
                                    If Ventas.Principal.convertirPresupuesto_OrdenTrabajo(objCliente, numVenta, numOrden, tipoVenta, Nothing, #1/1/1900#) Then
                                        Dim importe As Double = gridVentas.Rows(e.RowIndex).Cells("").Value
                                        Dim acciones As New Ventas.frmAccionesGuardar(objCliente, idEmpleado, "prv", numOrden, codigo, importe, txtEmail.Text, nombreEmpleado, False, False, -1, 0, False)
                                        acciones.ShowDialog()
                                        acciones.Dispose()
                                        ' The source sale is marked as converted only after the
                                        ' save dialog closes and only if the conversion returned
                                        ' True. A failed conversion leaves the source unmarked and
                                        ' the grid is not reloaded.
                                        marcarVentaConvertida(numVenta, "")
                                        cargarVentas()
                                    End If
                                End If
                            Else
                                MsgBox("", MsgBoxStyle.Information, "")
                            End If
                        ElseIf tipoVenta = "prv" Then
                            Dim estado As String = gridVentas.Rows(e.RowIndex).Cells("estadoFactura").Value
                            ' Work orders in a 'prepago' state cannot be invoiced. Any other state
                            ' opens frPasarAFactura with the row's amount passed as a string.
                            If LCase(estado) <> "prepago" Then
                                Dim posicion As Point
                                posicion.X = Me.Left
                                posicion.Y = Me.Top
                                Dim importe As Double = gridVentas.Rows(e.RowIndex).Cells("").Value
                                Dim pasarAFactura As New Ventas.frPasarAFactura(objCliente, idEmpleado, txtNombre.Text, numVenta, CStr(importe), False)
                                ' An invoice number is requested only when the dialog returns OK,
                                ' so cancelling skips numbering and conversion. The dialog's
                                ' dtpFechaFactura sets the invoice date.
                                If pasarAFactura.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                    Dim numFactura As Long = Ventas.Principal.ObtenerNumVenta(objCliente, "fra", False)
                                    If Ventas.Principal.convertirOrdenTrabajo_Factura(objCliente, numVenta, numFactura, "", nombreEmpleado, pasarAFactura.dtpFechaFactura.Value) Then
                                        Dim acciones As New Ventas.frmAccionesGuardar(objCliente, idEmpleado, "fra", numFactura, codigo, importe, txtEmail.Text, nombreEmpleado, False, False, -1, 0, False)
                                        acciones.ShowDialog()
                                        acciones.Dispose()
                                        ' The work order is marked with marcarVentaConvertida and
                                        ' the fixed type "prv", after its invoice has been created
                                        ' and the save dialog has been closed.
                                        marcarVentaConvertida(numVenta, "prv")
                                        cargarVentas()
                                    End If
                                End If
                            Else
                                MsgBox("", MsgBoxStyle.Information, "")
                            End If
                        End If

                    Case gridVentas.Columns("estado").Index
                        ' State cycling only applies when totfect_butif is set, the client's
                        ' idCliente is 1 and the listing is "ped". In all other cases a
                        ' double-click on this column does nothing.
                        If totfect_butif = True AndAlso objCliente.idCliente = 1 Then
                            If ver_tipoVenta = "ped" Then
                                ' Each recognised current state is replaced by another. A second
                                ' cell gets the numeric code 1, 0 or 2, and Update_BD_Local stores
                                ' the change using the sale number. A state that matches no Case
                                ' leaves the row and the local database unchanged.
                                Select Case LCase(gridVentas.Rows(e.RowIndex).Cells("estado").Value)
                                    Case ""
                                        gridVentas.Rows(e.RowIndex).Cells("estado").Value = ""
                                        gridVentas.Rows(e.RowIndex).Cells("").Value = 1
                                        objCliente.Update_BD_Local("", "", "" & numVenta)
                                    Case ""
                                        gridVentas.Rows(e.RowIndex).Cells("estado").Value = ""
                                        gridVentas.Rows(e.RowIndex).Cells("").Value = 0
                                        objCliente.Update_BD_Local("", "", "" & numVenta)
                                    Case ""
                                        gridVentas.Rows(e.RowIndex).Cells("estado").Value = ""
                                        gridVentas.Rows(e.RowIndex).Cells("").Value = 2
                                        objCliente.Update_BD_Local("", "", "" & numVenta)
                                End Select
                            End If
                        End If

                    Case gridVentas.Columns("").Index
                        ' The payment method is shown in lblFormaPago only for uncollected
                        ' invoices and orders. Other types, "fcl" included, leave the label as it
                        ' was.
                        If tipoVenta = "fra" Or tipoVenta = "ped" Then
                            lblFormaPago.Text = obtenerFormaPago(tipoVenta, numVenta)
                        End If

                    Case gridVentas.Columns("categoriaLente").Index
                        If tipoVenta = "fra" Or tipoVenta = "ped" Or tipoVenta = "" Then
                            Dim estado As String = gridVentas.Rows(e.RowIndex).Cells("estadoFactura").Value
                            ' Both 'prepago' and 'prepago-factura' states block the change.
                            ' Otherwise ModificarVenta gets the row's trabajo cell together with
                            ' the sale number and the effective type.
                            If LCase(estado) <> "prepago" And LCase(estado) <> "prepago-factura" Then
                                Dim abrir As New Clientes_Ventas.AbrirVentas

                                abrir.ModificarVenta(objCliente, idEmpleado, tipoVenta, numVenta, gridVentas.Rows(e.RowIndex).Cells("trabajo").Value, txtNombre.Text, nombreEmpleado)
                            Else
                                MsgBox("No se puede modificar la categoria del trabajo porque la venta está en estado 'Prepago'.", MsgBoxStyle.Information, "Estado prepago")
                            End If

                        Else
                            MsgBox("No se puede modificar la categoria, solo se puede modificar el tipo en presupuestos, pedidos o facturas emitidas.", MsgBoxStyle.Information, "Categoria")
                        End If

                    Case gridVentas.Columns("").Index
                        Dim estado As String = gridVentas.Rows(e.RowIndex).Cells("estadoFactura").Value
                        If LCase(estado) <> "" And LCase(estado) <> "" Then
                            ' The conversion only goes ahead after a Yes answer to a prompt built
                            ' around the lowercase sale type.
                            Dim respuesta As MsgBoxResult = MsgBox("" & LCase(tipoVenta) & "", MsgBoxStyle.YesNo, "")
                            If respuesta = MsgBoxResult.Yes Then
                                Dim numOrden As Long = Ventas.Principal.ObtenerNumVenta(objCliente, "prv", False)
                                ' This uses the distribution variant of the work-order conversion.
                                ' Unlike the earlier one, the source is then marked with the
                                ' current tipoVenta rather than a fixed type.
                                If Ventas.Principal.convertirPresupuesto_OrdenTrabajo_Distribucion(objCliente, numVenta, numOrden, tipoVenta, Nothing, #1/1/1900#) Then
                                    Dim importe As Double = gridVentas.Rows(e.RowIndex).Cells("").Value
                                    Dim acciones As New Ventas.frmAccionesGuardar(objCliente, idEmpleado, "prv", numOrden, codigo, importe, txtEmail.Text, nombreEmpleado, False, False, -1, 0, False)
                                    acciones.ShowDialog()
                                    acciones.Dispose()
                                    marcarVentaConvertida(numVenta, tipoVenta)
                                    cargarVentas()
                                End If
                            End If
                        Else
                            MsgBox("", MsgBoxStyle.Information, "")
                        End If

                    Case gridVentas.Columns("").Index
                        Dim estado As String = gridVentas.Rows(e.RowIndex).Cells("estadoFactura").Value
                        ' Sales in either prepago state are not invoiced and get a message
                        ' instead. Every other state opens frPasarAFactura with the row's amount.
                        If LCase(estado) <> "prepago" And LCase(estado) <> "prepago-factura" Then
                            Dim posicion As Point
                            posicion.X = Me.Left
                            posicion.Y = Me.Top
                            Dim importe As Double = gridVentas.Rows(e.RowIndex).Cells("").Value
                            Dim pasarAFactura As New Ventas.frPasarAFactura(objCliente, idEmpleado, txtNombre.Text, numVenta, CStr(importe), False)
                            If pasarAFactura.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                Dim numFactura As Long = Ventas.Principal.ObtenerNumVenta(objCliente, "fra", False)
                                ' Work orders go through convertirOrdenTrabajo_Factura and every
                                ' other type through convertirPresupuesto_Factura. Both use the
                                ' number requested just above and the date chosen in the dialog.
                                If tipoVenta = "prv" Then
                                    If Ventas.Principal.convertirOrdenTrabajo_Factura(objCliente, numVenta, numFactura, tipoVenta, nombreEmpleado, pasarAFactura.dtpFechaFactura.Value) Then
                                        Dim acciones As New Ventas.frmAccionesGuardar(objCliente, idEmpleado, "fra", numFactura, codigo, importe, txtEmail.Text, nombreEmpleado, False, False, -1, 0, False)
                                        acciones.ShowDialog()
                                        acciones.Dispose()
                                        ' Invoicing marks the source with marcarVentaFacturada,
                                        ' while the conversion branches use marcarVentaConvertida.
                                        marcarVentaFacturada(numVenta, tipoVenta)
                                        cargarVentas()
                                    End If
                                Else
                                    If Ventas.Principal.convertirPresupuesto_Factura(objCliente, numVenta, numFactura, tipoVenta, nombreEmpleado, pasarAFactura.dtpFechaFactura.Value) Then
                                        ' In this branch the save dialog only opens when the state
                                        ' check passes, but the source is marked as invoiced and
                                        ' the grid reloaded either way once the conversion
                                        ' succeeds.
                                        If LCase(estado) <> "" Then
                                            Dim acciones As New Ventas.frmAccionesGuardar(objCliente, idEmpleado, "fra", numFactura, codigo, importe, txtEmail.Text, nombreEmpleado, False, False, -1, 0, False)
                                            acciones.ShowDialog()
                                            acciones.Dispose()
                                        End If
                                        marcarVentaFacturada(numVenta, tipoVenta)
                                        cargarVentas()
                                    End If
                                End If
                            End If
                        Else
                            MsgBox("", MsgBoxStyle.Information, "")
                        End If

                    Case gridVentas.Columns("").Index
                        Dim estado As String = gridVentas.Rows(e.RowIndex).Cells("estadoFactura").Value
                        If LCase(estado) <> "prepago" And LCase(estado) <> "prepago-factura" Then
                            Dim posicion As Point
                            posicion.X = Me.Left
                            posicion.Y = Me.Top
                            Dim importe As Double = gridVentas.Rows(e.RowIndex).Cells("").Value
                            ' frmPasarAPedido is given the form's top-left corner and a fixed 800
                            ' by 417 size, along with the client name, sale number and amount as a
                            ' string.
                            Dim pasarAPedido As New Ventas.frmPasarAPedido(posicion, New System.Drawing.Size(800, 417), txtNombre.Text, numVenta, CStr(importe), False)
                            If pasarAPedido.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                ' An order number ("ped") is requested only after the dialog
                                ' returns OK. convertirPresupuesto_Pedido then uses it together
                                ' with the dialog's date.
                                Dim numPedido As Long = Ventas.Principal.ObtenerNumVenta(objCliente, "ped", False)
                                If Ventas.Principal.convertirPresupuesto_Pedido(objCliente, numVenta, numPedido, tipoVenta, nombreEmpleado, pasarAPedido.dtpFechaFactura.Value) Then
                                    Dim acciones As New Ventas.frmAccionesGuardar(objCliente, idEmpleado, "ped", numPedido, codigo, importe, txtEmail.Text, nombreEmpleado, False, False, -1, 0, False)
                                    acciones.ShowDialog()
                                    acciones.Dispose()
                                    ' The source sale is marked as converted only after a
                                    ' successful conversion and the save dialog. The grid is then
                                    ' reloaded so the new order shows up.
                                    marcarVentaConvertida(numVenta, "")
                                    cargarVentas()
                                End If
                            End If
                        Else
                            MsgBox("", MsgBoxStyle.Information, "")
                        End If
                End Select

            End If
        End If
    End Sub


End Class
