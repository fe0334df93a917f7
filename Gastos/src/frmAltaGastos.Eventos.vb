Partial Public Class frmAltaGastos

    ''' <summary>
    ''' Nothing means no provider has been picked yet. Phase 1 of FaltaDato checks exactly this, and
    ''' GuardarGasto writes it as codProveedor.
    ''' </summary>
    Dim codProveedorSel As Object = Nothing
    ''' <summary>
    ''' Payment method chosen in the panel. FaltaDato demands it only when the gasto is marked as
    ''' paid.
    ''' </summary>
    Dim codFPagoSel As Object = Nothing

#Region "Carga"
    ''' <summary>
    ''' The cargando flag stays true while the lists are filled, so txtBuscaNombre_TextChanged does
    ''' not reload the providers a second time.
    ''' </summary>
    Private Sub frmAltaGastos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        cargando = True
        gridGastos.AutoGenerateColumns = False
        cbConceptos.Items.Clear()
        For Each fila As DataRow In Tabla(_conexion, "SELECT DISTINCT Concepto FROM GastosCab WHERE Concepto <> '' ORDER BY Concepto").Rows
            cbConceptos.Items.Add(fila(0))
        Next
        CargarProveedores()
        ' Only payment methods whose numDocumento is null are offered. Clicking one calls
        ' SeleccionFPago.
        LlenarPanel(PanelFPago, Tabla(_conexion, "SELECT IdFormaPago, Nombre FROM FormasPago WHERE numDocumento IS NULL ORDER BY IdFormaPago"), AddressOf SeleccionFPago)
        LimpiarGasto()
        cargando = False
    End Sub

    Private Sub CargarProveedores()
        ' The search text is wrapped in % on both sides, so a fragment matches anywhere in the
        ' name and an empty box lists every provider.
        LlenarPanel(panelProveedor, Tabla(_conexion, "SELECT codigo_prov, nombre FROM proveedores WHERE nombre LIKE ? ORDER BY nombre",
                                          "%" & txtBuscaNombre.Text & "%"), AddressOf SeleccionProveedor)
    End Sub

    Private Sub txtBuscaNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBuscaNombre.TextChanged
        If Not cargando Then CargarProveedores()
    End Sub

    Private Sub SeleccionProveedor(ByVal sender As Object, ByVal contenedor As PanelTactil.ObjetoPanel)
        objpanel_Proveedor = contenedor
        codProveedorSel = contenedor.Valor
        lblNomProveedor.Text = contenedor.TextoBoton
    End Sub

    Private Sub SeleccionFPago(ByVal sender As Object, ByVal contenedor As PanelTactil.ObjetoPanel)
        objpanel_FPago = contenedor
        codFPagoSel = contenedor.Valor
        lblNomFPago.Text = contenedor.TextoBoton
    End Sub

    'deja el formulario listo para un gasto nuevo, empezando por elegir el tipo de gasto
    Private Sub LimpiarGasto()
        ' bNuevo marks the form as holding an unsaved gasto. GuardarGasto sets it back to False.
        bNuevo = True
        codProveedorSel = Nothing
        lblNomProveedor.Text = "Nombre Proveedor"
        txtNumDoc.Text = ""
        cbConceptos.Text = ""
        ' Setting these boxes raises TextChanged, so Calcular runs and resets the tax labels and
        ' txtImporte as well.
        txtNeto.Text = "0,00"
        txtTipoImpuesto.Text = ""
        txtTipoRecargoEquiv.Text = ""
        gridImpuesto.Rows.Clear()
        txtObs.Text = ""
        dtpFecha.Value = Date.Today
        dtpFechaPago.Value = Date.Today
        optTicket.Checked = True
        optPagado.Checked = True
        rutaAdjunto = ""
        nombreArchivo = ""
        lblNomAdjunto.Visible = False
        ' Only the type choice is visible. The step frames and navigation buttons appear once
        ' cmdGastoTipo_Click runs.
        frTipoGasto.Visible = True
        Panel5.Visible = False
        cmdSiguiente.Visible = False
        cmdAnterior.Visible = False
        cmdGuardar.Visible = False
    End Sub
#End Region

#Region "Pasos"
    Private Sub cmdGastoTipo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGastoLaboral.Click, cmdGastoFiscal.Click
        ' The laboral button gives "L" and any other sender gives "F". GuardarGasto saves
        ' operativa = "L" as the GastoLaboral flag.
        operativa = If(sender Is cmdGastoLaboral, "L", "F")
        frTipoGasto.Visible = False
        Panel5.Visible = True
        MostrarFase(1)
    End Sub

    ''' <summary>
    ''' numFase1 holds the current step, from 1 to 3. One frame shows at a time, Siguiente is hidden
    ''' on the last step, and Guardar appears only there.
    ''' </summary>
    Private Sub MostrarFase(ByVal fase As Long)
        numFase1 = fase
        frUno.Visible = (fase = 1)
        frDos.Visible = (fase = 2)
        frTres.Visible = (fase = 3)
        cmdAnterior.Visible = True
        cmdSiguiente.Visible = (fase < 3)
        cmdGuardar.Visible = (fase = 3)
    End Sub

    Private Sub cmdSiguiente_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSiguiente.Click
        ' Only the current step is checked here. GuardarGasto checks all three again before
        ' writing.
        Dim falta As String = FaltaDato(numFase1)
        If falta <> "" Then
            MsgBox(falta, MsgBoxStyle.Exclamation)
        Else
            MostrarFase(numFase1 + 1)
        End If
    End Sub

    Private Sub cmdAnterior_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAnterior.Click
        ' Going back from step 1 leaves the steps and returns to the gasto-type choice.
        If numFase1 <= 1 Then
            Panel5.Visible = False
            cmdAnterior.Visible = False
            cmdSiguiente.Visible = False
            cmdGuardar.Visible = False
            frTipoGasto.Visible = True
        Else
            MostrarFase(numFase1 - 1)
        End If
    End Sub

    'texto del dato obligatorio que falta en la fase, o "" si esta completa
    Friend Function FaltaDato(ByVal fase As Long) As String
        ' The first missing item wins. For example, an empty document number is reported before an
        ' empty concept.
        Select Case fase
            Case 1
                If codProveedorSel Is Nothing Then Return "Proveedor"
            Case 2
                If Trim(txtNumDoc.Text) = "" Then Return "Número que aparece en el documento"
                If Trim(cbConceptos.Text) = "" Then Return "Concepto"
                ' With no detail rows, the total in txtImporte must be non-zero. Once a row
                ' exists, the typed amount is no longer required.
                If gridImpuesto.Rows.Count = 0 AndAlso LeerImporte(txtImporte.Text) = 0 Then Return "Neto"
            Case 3
                ' A pending gasto needs no payment method, because no payment is recorded for it
                ' on save.
                If optPagado.Checked AndAlso codFPagoSel Is Nothing Then Return "Forma de pago"
        End Select
        Return ""
    End Function

    Private Sub optEstado_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPagado.CheckedChanged, optPendiente.CheckedChanged
        lblFechaPago.Visible = optPendiente.Checked
        dtpFechaPago.Visible = optPendiente.Checked
        frFPago.Visible = optPagado.Checked
    End Sub
#End Region

#Region "Importes"
    ''' <summary>
    ''' Tax and surcharge are each rounded to two decimals before they are added. Example: net 100,
    ''' rate 21 and surcharge rate 5.2 give 21.00 and 5.20, so txtImporte shows 126.20.
    ''' </summary>
    Private Sub Calcular(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNeto.TextChanged, txtTipoImpuesto.TextChanged, txtTipoRecargoEquiv.TextChanged
        Dim neto As Double = LeerImporte(txtNeto.Text)
        Dim cuota As Double = Math.Round(neto * LeerImporte(txtTipoImpuesto.Text) / 100, 2)
        Dim recargo As Double = Math.Round(neto * LeerImporte(txtTipoRecargoEquiv.Text) / 100, 2)
        lblValorImpuesto.Text = Format(cuota, "0.00")
        lblRecargoEquivalencia.Text = Format(recargo, "0.00")
        txtImporte.Text = Format(neto + cuota + recargo, "0.00")
    End Sub

    Private Sub btnGuardarDetalle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGuardarDetalle.Click
        If LeerImporte(txtNeto.Text) = 0 Then Exit Sub
        ' The cells follow the grid's column order: document, concept, date, net, tax rate, tax,
        ' surcharge rate, surcharge and total.
        gridImpuesto.Rows.Add(txtNumDoc.Text, cbConceptos.Text, dtpFecha.Value.ToShortDateString, LeerImporte(txtNeto.Text), LeerImporte(txtTipoImpuesto.Text),
                              LeerImporte(lblValorImpuesto.Text), LeerImporte(txtTipoRecargoEquiv.Text), LeerImporte(lblRecargoEquivalencia.Text), LeerImporte(txtImporte.Text))
        ' Clearing the inputs fires Calcular again, so the labels and total return to zero for the
        ' next line.
        txtNeto.Text = "0,00"
        txtTipoImpuesto.Text = ""
        txtTipoRecargoEquiv.Text = ""
    End Sub

    Private Sub gridImpuesto_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles gridImpuesto.CellClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = borrar.Index Then gridImpuesto.Rows.RemoveAt(e.RowIndex)
    End Sub

    'lineas de impuesto del gasto: las del detalle o, si no hay, la que esta escrita
    Private Function LineasImpuesto() As List(Of Double())
        ' Each line holds six numbers: net, tax rate, tax, surcharge rate, surcharge and total.
        ' GuardarGasto sums positions 0, 2, 4 and 5.
        Dim lineas As New List(Of Double())
        For Each fila As DataGridViewRow In gridImpuesto.Rows
            lineas.Add({CDbl(fila.Cells(baseImp.Index).Value), CDbl(fila.Cells(tipoImp.Index).Value), CDbl(fila.Cells(cuotaImp.Index).Value),
                        CDbl(fila.Cells(TipoRecargoEquiv.Index).Value), CDbl(fila.Cells(RecargoEquiv.Index).Value), CDbl(fila.Cells(TotalImpuesto.Index).Value)})
        Next
        ' The typed line is used only when the grid is empty. If the grid has rows, amounts left
        ' in the boxes that were not added are ignored.
        If lineas.Count = 0 AndAlso LeerImporte(txtNeto.Text) <> 0 Then
            lineas.Add({LeerImporte(txtNeto.Text), LeerImporte(txtTipoImpuesto.Text), LeerImporte(lblValorImpuesto.Text),
                        LeerImporte(txtTipoRecargoEquiv.Text), LeerImporte(lblRecargoEquivalencia.Text), LeerImporte(txtImporte.Text)})
        End If
        Return lineas
    End Function
#End Region

#Region "Guardar"
    Private Sub cmdArchivo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdArchivo.Click
        ' Only the path is kept here. GuardarGasto stores the full path, not just the file name,
        ' as nomArchivo.
        Using dlg As New OpenFileDialog
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                rutaAdjunto = dlg.FileName
                nombreArchivo = IO.Path.GetFileName(dlg.FileName)
                lblNomAdjunto.Text = nombreArchivo
                lblNomAdjunto.Visible = True
            End If
        End Using
    End Sub

    'graba el gasto con sus lineas de impuesto y, si esta pagado, su pago
    Friend Function GuardarGasto() As Boolean
        ' All three steps are checked again in order. The form jumps to the first incomplete step
        ' so the user can fill it.
        For fase As Long = 1 To 3
            Dim falta As String = FaltaDato(fase)
            If falta <> "" Then
                MsgBox(falta, MsgBoxStyle.Exclamation)
                MostrarFase(fase)
                Return False
            End If
        Next
        Dim lineas As List(Of Double()) = LineasImpuesto()
        Dim neto, cuota, recargo, total As Double
        For Each l As Double() In lineas
            ' Header totals are sums over the lines. Example: lines with net/tax/surcharge/total
            ' of 100/21/0/121 and 50/5/0/55 give net 150, tax 26, surcharge 0 and total 176.
            neto += l(0) : cuota += l(2) : recargo += l(4) : total += l(5)
        Next
        ' The number comes from SiguienteNumero over GastosCab.numGasto. The detail lines and the
        ' payment reuse it.
        numeroGasto = CStr(SiguienteNumero(_conexion, "GastosCab", "numGasto"))
        ' The placeholders are positional, so the 19 values must keep the column order. Every
        ' header starts as Pendiente, with deuda_actual equal to the total and nothing returned.
        ' The expected payment date is the gasto date when paid and dtpFechaPago otherwise.
        Ejecutar(_conexion, "INSERT INTO GastosCab (numGasto, num_factura, fecha, codProveedor, Concepto, codFPago, tipo, Neto, Impuesto, RecargoEquiv, importe, " &
                 "deuda_actual, devuelto, estado, fecha_estimada_pago, prevision, GastoLaboral, nomArchivo, ObsGasto) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)",
                 CLng(numeroGasto), Trim(txtNumDoc.Text), dtpFecha.Value.Date, codProveedorSel, Trim(cbConceptos.Text), codFPagoSel,
                 If(optFactura.Checked, "Factura", "Ticket"), neto, cuota, recargo, total, total, 0, "Pendiente",
                 If(optPagado.Checked, dtpFecha.Value.Date, dtpFechaPago.Value.Date), False, operativa = "L", rutaAdjunto, txtObs.Text)
        Dim indice As Integer = 0
        For Each l As Double() In lineas
            indice += 1
            Ejecutar(_conexion, "INSERT INTO GastosDet (numGasto, indice, Neto, Impuesto, importe_de_impuesto, TipoRecargoEquiv, RecargoEquiv, TotalImpuestos) VALUES (?,?,?,?,?,?,?,?)",
                     CLng(numeroGasto), indice, l(0), l(1), l(2), l(3), l(4), l(5))
        Next
        If optPagado.Checked Then
            ' A paid gasto also gets a movement of type "P" for the whole total, dated on the
            ' gasto date.
            GrabarMovimiento(_conexion, CLng(numeroGasto), dtpFecha.Value.Date, codFPagoSel, total, "P", Nothing, "")
        End If
        ' A new concept joins the suggestions at once, so the next gasto in this session can pick
        ' it.
        If Not cbConceptos.Items.Contains(Trim(cbConceptos.Text)) Then cbConceptos.Items.Add(Trim(cbConceptos.Text))
        bNuevo = False
        Return True
    End Function

    Private Sub cmdGuardar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGuardar.Click, Button2.Click
        If GuardarGasto() Then Me.Close()
    End Sub

    Private Sub cmdNuevoGasto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNuevoGasto.Click
        ' After a successful save the form is cleared for another gasto. A notice shows until the
        ' timer's first tick stops it.
        If GuardarGasto() Then
            LimpiarGasto()
            lblInfoGuardado.Visible = True
            tmrInfoGuardado.Start()
        End If
    End Sub

    Private Sub tmrInfoGuardado_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrInfoGuardado.Tick
        tmrInfoGuardado.Stop()
        lblInfoGuardado.Visible = False
    End Sub

    Private Sub cmdSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub

    Private Sub frmAltaGastos_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Clearing the shared instance makes Instance build a new form next time instead of
        ' activating a closed one.
        miInstancia = Nothing
    End Sub
#End Region

#Region "Ultimos gastos"
    Private Sub cmdHistorial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHistorial.Click
        ' Lists the 50 highest gasto numbers, newest first. Estado is derived from deuda_actual,
        ' not from the stored estado column, and the left joins keep gastos with no provider or
        ' payment method.
        Dim dt As DataTable = Tabla(_conexion, "SELECT TOP 50 g.numGasto, g.num_factura AS NumDoc, g.fecha, p.nombre AS nomProveedor, g.Concepto, " &
                                    "IIf(g.deuda_actual > 0, 'Pendiente', 'Pagado') AS Estado, f.Nombre AS nombre_FPago, g.Neto, g.Impuesto AS Importe_Impuesto, " &
                                    "g.importe, g.tipo AS Tipo, g.nomArchivo AS Archivo FROM (GastosCab g LEFT JOIN proveedores p ON g.codProveedor = p.codigo_prov) " &
                                    "LEFT JOIN FormasPago f ON g.codFPago = f.IdFormaPago ORDER BY g.numGasto DESC")
        gridGastos.DataSource = dt
        Dim suma As Object = dt.Compute("SUM(importe)", "")
        ' Compute returns DBNull when the table has no rows, and that case is shown as 0.00.
        txtTotal.Text = Format(If(IsDBNull(suma), 0, suma), "0.00")
        frHistorico.Visible = True
        frHistorico.BringToFront()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        frHistorico.Visible = False
    End Sub
#End Region

End Class
