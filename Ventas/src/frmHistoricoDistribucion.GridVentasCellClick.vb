Imports ConexionBD
Imports Utilidades.Utilidades1
Imports PermisosEmpleado.clPermisos
Imports System.ComponentModel
Imports PanelTactil

Partial Public Class frmHistoricoDistribucion
    Inherits System.Windows.Forms.Form

#Region "LLAMADA AL DESIGNER"

    ''' <summary>
    ''' Clicks on the header row (RowIndex -1) are ignored. For any other cell, the clicked column
    ''' decides the action: toggle the work check, create an OT, cancel the distribution, send to
    ''' service, or, for any other column, show the row's details.
    ''' </summary>
    Private Sub gridVentas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridVentas.CellClick

        If e.RowIndex > -1 Then

            ' The selected id is refreshed on every row click, before the column is looked at, so
            ' each branch below and later handlers see the clicked row.
            idVentaSeleccionada = CLng(gridVentas.CurrentRow.Cells(IdOperacion.GetNumber).Value)

            ' Each action column is found by comparing its Index with e.ColumnIndex. A column not
            ' matched by any branch falls through to the detail view at the end.
            If gridVentas.Columns(CheckTrabajo.GetNumber).Index = e.ColumnIndex Then

                Dim estadoFila As String = gridVentas.CurrentRow.Cells(Estado.GetNumber).Value

                ' LCase makes the state test case-insensitive. Only "iniciado" rows can be ticked;
                ' any other state only shows the warning.
                If LCase(estadoFila) = "iniciado" = True Then

                    Dim check As DataGridViewCheckBoxCell
                    check = gridVentas.Rows(e.RowIndex).Cells(CheckTrabajo.GetNumber)
                    ' The grid does not change the checkbox by itself here, so its value is
                    ' flipped by hand on each click.
                    check.Value = Not check.Value

                    ' Unticking hides cmdProcesarOT. Ticking leaves its visibility as it was.
                    If check.Value = False = True Then

                        cmdProcesarOT.Visible = False

                    End If

                Else

                    Dim msg = MsgBox(Idioma.GetText("DistribuyaIniciada"), MsgBoxStyle.Exclamation)

                End If

            ElseIf gridVentas.Columns(CrearOT.GetNumber).Index = e.ColumnIndex Then

                Dim estadoFila As String = gridVentas.CurrentRow.Cells(Estado.GetNumber).Value

                ' Creating an OT has the same rule: only rows in the "iniciado" state, with the
                ' warning otherwise.
                If LCase(estadoFila) = "iniciado" = True Then

                    Dim consulta As DataTableReader
                    Dim cargado As Boolean = False
                    Dim fechaOperacion As Date = gridVentas.CurrentRow.Cells(Fecha.GetNumber).Value
                    Dim idHistoricoDisOperacion As String = gridVentas.CurrentRow.Cells(IdOperacion.GetNumber).Value
                    Dim idHistoricoOperacion As Long = gridVentas.CurrentRow.Cells(IdHistoricoOp.GetNumber).Value
                    ' An empty cell (DBNull.ToString is empty) becomes 0. Otherwise the cell's
                    ' value is kept as text.
                    Dim idDistribucionFila As String = IIf(gridVentas.CurrentRow.Cells(IdDistribucion.GetNumber).Value.ToString.Length = 0, 0, gridVentas.CurrentRow.Cells(IdDistribucion.GetNumber).Value)
                    Dim idTrabajoFila As String = IIf(gridVentas.CurrentRow.Cells(IdTrabajo.GetNumber).Value.ToString.Length = 0, 0, gridVentas.CurrentRow.Cells(IdTrabajo.GetNumber).Value)
                    ' Quotes in the concept are doubled so it stays inside its SQL literal. The
                    ' operation id is appended as a bare number.
                    Dim consultaSql As String = "SELECT * FROM Lineas_HistoricoOperacion " +
                                                                  "WHERE Concepto = '" + Replace(idHistoricoDisOperacion, "'", "''") + "' AND Id_Operacion =" + CStr(idHistoricoOperacion)

                    consulta = cx.ConsultaBD_DataTableReader(consultaSql)

                    ' Each line with a product opens its own confirmation dialog. An operation
                    ' with three product lines therefore asks three times, and each answer is
                    ' handled on its own.
                    While consulta.Read

                        If IsDBNull(consulta.Item("Id_Producto")) = False Then

                            Dim albaranDistribucion As String = consulta.Item("IdAlbaran")
                            Dim baseImponible As String = consulta.Item("Base_Imponible")
                            Dim cancelar = New frmConfirmacionDistribucionOT(cx, Utilidades1, CrearOT.GetNumber, idTrabajoFila, idDistribucionFila, albaranDistribucion, baseImponible, DateTime.Now.ToString(IdiomaSistema.GetText("Fecha")), fechaOperacion, Usuario)

                            If cancelar.ShowDialog() = DialogResult.OK Then

                                cargado = True
                                ' The new stock is the current stock plus the quantity confirmed
                                ' in the dialog. For example, stock 10 with 3 confirmed is written
                                ' as 13, and the product is set active.
                                Dim Cantidad = ObtenerStock(cx, consulta.Item("Id_Producto"))
                                Dim cantidadACargar = cancelar.cantidadACerrar
                                Dim TotalCantidad = Cantidad + cantidadACargar

                                Dim registrocantidad As Integer = cx.Update_BD_Local(Tablas_BD.Productos, VariablesBD.Cantidad + "=" + CStr(TotalCantidad) + ", " +
                                                           VariablesBD.Activo + "=" + VariablesBD.TR,
                                                           Id + "=" + CStr(consulta.Item("Id_Producto")))

                                ' StockFinal gets only the confirmed quantity (3 in the example),
                                ' not the new total. The row is matched by concept, product and
                                ' operation.
                                Dim registroOperacion As Integer = cx.Update_BD_Local(Tablas_BD.StocksHistoricoOperaciones, VariablesBD.StockFinal + "=" + CStr(cantidadACargar) + ", " +
                                                                                            VariablesBD.Activo + "=" + VariablesBD.TR,
                                                                                            VariablesBD.Concepto +
                                                                                                "=" + "['" + idHistoricoDisOperacion + "']" + " and " +
                                                                                                VariablesBD.IdProducto + "=" + "['" & consulta.Item("Id_Producto") & "']" + " and " +
                                                                                                VariablesBD.IDOperacion + "=" & idHistoricoOperacion)

                            End If
                            ' The dialog is disposed whether the user confirmed it or not.
                            cancelar.Dispose()

                        End If

                    End While

                    ' The reader is closed only after every line has been read, so the updates
                    ' above run while it is still open.
                    consulta.Close()

                    ' The delivery note is closed, and Devuelto set to FA, only if at least one
                    ' product line was confirmed.
                    If cargado Then
                        Dim registroOperacion1 As Integer = cx.Update_BD_Local(Tablas_BD.AlbaranesVenta, VariablesBD.Estado + "= " + "[" + Cerrado + "]" + ", " +
                                                                       VariablesBD.Devuelto + "=" + VariablesBD.FA,
                                                                       VariablesBD.Concepto + "=" + "[" + idHistoricoDisOperacion +
                                                                                      "]" + " and " + VariablesBD.IdHistoricoOperacion + "=" + CStr(idHistoricoOperacion))
                    End If
                    ' The grid is reloaded even when every dialog was cancelled.
                    cargarDatos(True, True)

                Else

                    Dim msg = MsgBox(Idioma.GetText("DistribuyaIniciada"), MsgBoxStyle.Exclamation)

                End If

            ElseIf gridVentas.Columns(CancelarDistribucion.GetNumber).Index = e.ColumnIndex Then

                Dim estadoFila As String = gridVentas.CurrentRow.Cells(Estado.GetNumber).Value

                If LCase(estadoFila) = "iniciado" = True Then

                    Dim idHistoricoOperacion As Long = gridVentas.CurrentRow.Cells(IdHistoricoOp.GetNumber).Value
                    Dim fechaOperacion As Date = gridVentas.CurrentRow.Cells(Fecha.GetNumber).Value
                    Dim idOperacionFila As String = gridVentas.CurrentRow.Cells(IdOperacion.GetNumber).Value
                    ' Unlike the OT branch, which reads the delivery note from the line query,
                    ' cancelling takes the note number from the row's Numero column.
                    Dim albaranDistribucion As String = gridVentas.CurrentRow.Cells(Numero.GetNumber).Value
                    Dim idDistribucionFila As String = IIf(gridVentas.CurrentRow.Cells(IdDistribucion.GetNumber).Value.ToString.Length = 0, 0, gridVentas.CurrentRow.Cells(IdDistribucion.GetNumber).Value)
                    Dim idTrabajoFila As String = IIf(gridVentas.CurrentRow.Cells(IdTrabajo.GetNumber).Value.ToString.Length = 0, 0, gridVentas.CurrentRow.Cells(IdTrabajo.GetNumber).Value)
                    Dim importeBase As String = gridVentas.CurrentRow.Cells(BaseImponible.GetNumber).Value


                    Dim cancelar = New frmConfirmacionDistribucionOT(cx, Utilidades1, CancelarDistribucion.GetNumber, idTrabajoFila, idDistribucionFila, albaranDistribucion, importeBase, DateTime.Now.ToString(IdiomaSistema.GetText("Fecha")), fechaOperacion, Usuario)

                    ' On OK, both the delivery note and the stock-history rows for this concept
                    ' and operation are deleted, and then the grid is reloaded. On cancel, nothing
                    ' changes.
                    If cancelar.ShowDialog() = DialogResult.OK Then

                        cx.Delete_BD_Local(Tablas_BD.AlbaranesVenta, VariablesBD.Concepto + "=" + "[" + CStr(idOperacionFila) + "]" + " and " + VariablesBD.IdHistoricoOperacion + "=" + CStr(idHistoricoOperacion))
                        cx.Delete_BD_Local(Tablas_BD.StocksHistoricoOperaciones, VariablesBD.Concepto + "=" + "['" + CStr(idOperacionFila) + "']" + " and " + VariablesBD.IDOperacion + "=" + CStr(idHistoricoOperacion))

                        cargarDatos(True, True)

                    End If
                    cancelar.Dispose()

                Else

                    ' Non-started rows get the AlbaranAsociado message here, not the
                    ' DistribuyaIniciada warning used by the other branches.
                    MsgBox(Idioma.GetText("AlbaranAsociado"))

                End If

            ElseIf gridVentas.Columns(EnviarServicio.GetNumber).Index = e.ColumnIndex Then

                Dim estadoFila As String = gridVentas.CurrentRow.Cells(Estado.GetNumber).Value

                If LCase(estadoFila) = "iniciado" = True Then

                    Dim fechaOperacion As Date = gridVentas.CurrentRow.Cells(Fecha.GetNumber).Value
                    Dim idOperacionFila As String = gridVentas.CurrentRow.Cells(IdOperacion.GetNumber).Value
                    Dim albaranDistribucion As String = gridVentas.CurrentRow.Cells(Numero.GetNumber).Value
                    Dim idDistribucionFila As String = IIf(gridVentas.CurrentRow.Cells(IdDistribucion.GetNumber).Value.ToString.Length = 0, 0, gridVentas.CurrentRow.Cells(IdDistribucion.GetNumber).Value)
                    Dim idTrabajoFila As String = IIf(gridVentas.CurrentRow.Cells(IdTrabajo.GetNumber).Value.ToString.Length = 0, 0, gridVentas.CurrentRow.Cells(IdTrabajo.GetNumber).Value)
                    Dim importeBase As String = gridVentas.CurrentRow.Cells(BaseImponible.GetNumber).Value

                    Dim cancelar = New frmConfirmacionDistribucionOT(cx, Utilidades1, EnviarServicio.GetNumber, idTrabajoFila, idDistribucionFila, albaranDistribucion, importeBase, DateTime.Now.ToString(IdiomaSistema.GetText("Fecha")), fechaOperacion, Usuario)

                    If cancelar.ShowDialog() = DialogResult.OK Then

                        ' Sending to service takes two confirmations. The grid is reloaded only if
                        ' this second form also returns OK.
                        Dim envio = frmCrearOTDistribucion.Instance(CLng(idOperacionFila), cx, Utilidades1, Usuario, Copia)

                        If envio.ShowDialog() = DialogResult.OK Then

                            cargarDatos(True, True)

                        End If

                    End If
                    ' Only the first confirmation dialog is disposed here.
                    cancelar.Dispose()

                Else

                    MsgBox(Idioma.GetText("DistribuyaIniciada"))

                End If

            Else

                ' A null number becomes 0 and a null concept becomes an empty string, so the
                ' detail labels can be filled without checking for DBNull.
                numeroSeleccionado = IIf(IsDBNull(gridVentas.CurrentRow.Cells(numero.GetNumber).Value), 0, gridVentas.CurrentRow.Cells(numero.GetNumber).Value)
                conceptoAMostrar = IIf(IsDBNull(gridVentas.CurrentRow.Cells(concepto.GetNumber).Value), "", gridVentas.CurrentRow.Cells(concepto.GetNumber).Value)
                idVentaSeleccionada = gridVentas.CurrentRow.Cells(IdOperacion.GetNumber).Value
                lblNumero.Text = idVentaSeleccionada
                lblCliente.Text = gridVentas.CurrentRow.Cells(cliente.GetNumber).Value
                ' lblFecha keeps the cell's date as text. cmdModificar_Click later turns it back
                ' into a date with CDate.
                lblFecha.Text = gridVentas.CurrentRow.Cells(Fecha.GetNumber).Value
                lblImporte.Text = gridVentas.CurrentRow.Cells(Precio.GetNumber).Value

                ' When the form comes from Traslados or Copia, the filters stay visible. Otherwise
                ' the filters are hidden and the copy button is shown. The data and delivery-note
                ' frames are shown in both cases.
                If vieneDeVentas = Traslados = True Or vieneDeVentas = Copia = True Then
                    frFiltros.Visible = True
                    frDatos.Visible = True

                    frRegistroAlbaranes.Visible = True

                Else
                    frFiltros.Visible = False
                    frDatos.Visible = True
                    cmdCopiar.Visible = True
                    frRegistroAlbaranes.Visible = True

                End If

            End If

        End If

    End Sub

#End Region


End Class
