Partial Public Class frmHistoricoGastos

    ''' <summary>
    ''' Current list behind gridGastos. Concept and dates for the panels are read from it by gasto
    ''' number.
    ''' </summary>
    Dim dtGastos As DataTable
    ''' <summary>
    ''' Payment method chosen in the panel. It is passed unchanged to the payment movement and may
    ''' be Nothing.
    ''' </summary>
    Dim codFPagoSel As Object = Nothing
    ''' <summary>
    ''' deuda_actual of the selected row. It caps the amount that can be paid.
    ''' </summary>
    Dim deudaSel As Double

#Region "Lista"
    Private Sub frmHistoricoGastos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        con = bd
        ' In pay or forecast mode, the criteria add Pendiente, drop Pagado and require
        ' deuda_actual > 0, whatever the Pagados box says. Prevision is set only in forecast mode.
        cs = New CriteriosBusqueda With {.SoloPendientes = bPagar Or bPrevision, .Prevision = bPrevision}
        For Each g As DataGridView In {gridGastos, gridHistPagos, gridImpuesto, gridPagos}
            g.AutoGenerateColumns = False
        Next
        borrar.Visible = True
        LlenarPanel(PanelFPago, Tabla(bd, "SELECT IdFormaPago, Nombre FROM FormasPago WHERE numDocumento IS NULL ORDER BY IdFormaPago"), AddressOf SeleccionFPago)
        ' DisplayMember and ValueMember are set before DataSource, so the combo binds with the
        ' right columns from the start.
        cbProveedoresMod.DisplayMember = "nombre"
        cbProveedoresMod.ValueMember = "codigo_prov"
        cbProveedoresMod.DataSource = Tabla(bd, "SELECT codigo_prov, nombre FROM proveedores ORDER BY nombre")
        ' Shows "Sin Especificar" when the bound is Nothing.
        lblDesde.Text = If(DESDE, "Sin Especificar")
        lblHasta.Text = If(HASTA, "Sin Especificar")
        ' bIniciado is raised before the first load, so from here on every checkbox change reloads
        ' the list.
        bIniciado = True
        CargarGastos()
    End Sub

    Friend Sub CargarGastos()
        cs.Previsto = chkPrevisto.Checked
        cs.Pedido = chkPedido.Checked
        cs.Pendiente = chkPendiente.Checked
        cs.Pagados = chkPagados.Checked
        dtGastos = ListaGastos(bd, cs)
        gridGastos.DataSource = dtGastos
        txtTotal.Text = Format(Suma(dtGastos, "importe"), "0.00")
        txtTotalNeto.Text = Format(Suma(dtGastos, "Neto"), "0.00")
        txtTotalImpuesto.Text = Format(Suma(dtGastos, "Impuesto"), "0.00")
        txtTotalPendiente.Text = Format(Suma(dtGastos, "deuda_actual"), "0.00")
        For Each fila As DataGridViewRow In gridGastos.Rows
            ' Rows are coloured by state: Previsto, Pedido, Pendiente and Pagado take
            ' ColoresGrid(0) to (3), and any other value keeps the default colour. This runs after
            ' DataSource is set so that the grid rows exist.
            Dim i As Integer = Array.IndexOf({"Previsto", "Pedido", "Pendiente", "Pagado"}, CStr(fila.Cells(estado.Index).Value))
            If i >= 0 Then fila.DefaultCellStyle.BackColor = ColoresGrid(i)
        Next
        frDatos.Visible = False
    End Sub

    Private Sub chkEstado_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrevisto.CheckedChanged, chkPedido.CheckedChanged, chkPendiente.CheckedChanged, chkPagados.CheckedChanged
        If bIniciado Then CargarGastos()
    End Sub

    Private Sub gridGastos_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles gridGastos.CellClick
        If e.RowIndex < 0 Then Exit Sub
        Dim fila As DataRowView = CType(gridGastos.Rows(e.RowIndex).DataBoundItem, DataRowView)
        codGasto = CStr(fila("numGasto"))
        ' Provider code is kept as text and is empty when null. AbrirCambioEstado uses it to
        ' preselect the provider combo.
        codProveedorSel = CStr(If(IsDBNull(fila("codProveedor")), "", fila("codProveedor")))
        ' cNomGasto holds the stored attachment path, and the view button is enabled only when
        ' there is one.
        cNomGasto = CStr(If(IsDBNull(fila("nomArchivo")), "", fila("nomArchivo")))
        deudaSel = CDbl(fila("deuda_actual"))
        lblNumero.Text = CStr(If(IsDBNull(fila("num_factura")), "", fila("num_factura")))
        lblFecha.Text = CDate(fila("fecha")).ToShortDateString
        lblNomProveedor.Text = CStr(If(IsDBNull(fila("nomProveedor")), "", fila("nomProveedor")))
        lblImporteGasto.Text = Format(fila("importe"), "0.00")
        ' Both pay buttons are enabled only while something is still owed.
        cmdPagarGasto.Enabled = deudaSel > 0
        cmdPagoGasto.Enabled = deudaSel > 0
        cmdVerFactura.Enabled = cNomGasto <> ""
        frDatos.Visible = True
    End Sub
#End Region

#Region "Pago y modificacion"
    Private Sub cmdPagarGasto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPagarGasto.Click, cmdPagoGasto.Click
        AbrirCambioEstado(False)
    End Sub

    Private Sub cmdModificar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdModificar.Click
        AbrirCambioEstado(True)
    End Sub

    'panel de pago del gasto seleccionado o, en edicion, de cambio de sus datos
    Private Sub AbrirCambioEstado(ByVal edicion As Boolean)
        If codGasto = "" Then Exit Sub
        bEdicion = edicion
        Dim fila As DataRow = dtGastos.Select("numGasto = " & codGasto)(0)
        lblPendientePago.Text = Format(deudaSel, "0.00")
        txtPago.Text = Format(deudaSel, "0.00")
        dtpFecha.Value = Date.Today
        lblImporte.Text = Format(fila("importe"), "0.00")
        lblconcepto.Text = CStr(If(IsDBNull(fila("Concepto")), "", fila("Concepto")))
        lblProveedor.Text = lblNomProveedor.Text
        txtImporteMod.Text = lblImporte.Text
        txtConceptoMod.Text = lblconcepto.Text
        ' Without a provider, the combo keeps its previous selection.
        If codProveedorSel <> "" Then cbProveedoresMod.SelectedValue = CInt(codProveedorSel)
        dtpFechaGasto.Value = CDate(fila("fecha"))
        ' When no expected payment date is stored, dtpFechaPago keeps the value it had before.
        If Not IsDBNull(fila("fecha_estimada_pago")) Then dtpFechaPago.Value = CDate(fila("fecha_estimada_pago"))
        gridImpuesto.DataSource = ImpuestosGasto(bd, CLng(codGasto))
        gridHistPagos.DataSource = MovimientosGasto(bd, CLng(codGasto))
        For Each c As Control In {txtPago, Label19, dtpFecha, Label18, frFPago, gridImpuesto, Label16, lblPendientePago, Label17}
            c.Visible = Not edicion
        Next
        For Each c As Control In {Panel6, picCambiaImporte, txtImporteMod}
            c.Visible = edicion
        Next
        gridImpuesto.Visible = True
        MostrarPanel(frCambioEstado)
    End Sub

    Private Sub SeleccionFPago(ByVal sender As Object, ByVal contenedor As PanelTactil.ObjetoPanel)
        objpanel_FPago = contenedor
        codFPagoSel = contenedor.Valor
        lblNomFPago.Text = contenedor.TextoBoton
    End Sub

    Private Sub cmdGuardarPago_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGuardarPago.Click
        ' In edit mode nothing is written here. Each change was already saved by its own picture
        ' button, so this only closes the panel and reloads.
        If Not bEdicion Then
            Dim cantidad As Double = LeerImporte(txtPago.Text)
            ' Example with 80 owed: 0 or 100 is rejected, while 50 is accepted and recorded as a
            ' movement of type "P" with nEmpleado.
            If cantidad <= 0 OrElse cantidad > deudaSel Then
                MsgBox("Importe de Pago", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            GrabarMovimiento(bd, CLng(codGasto), dtpFecha.Value.Date, codFPagoSel, cantidad, "P", Nothing, nEmpleado)
        End If
        frCambioEstado.Visible = False
        CargarGastos()
    End Sub

    Private Sub cmdCancelarPago_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancelarPago.Click
        frCambioEstado.Visible = False
    End Sub

    Private Sub picCambiaImporte_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picCambiaImporte.Click
        ' The new amount is written first, and RecalcularGasto then runs on the same gasto.
        Ejecutar(bd, "UPDATE GastosCab SET importe = ? WHERE numGasto = ?", LeerImporte(txtImporteMod.Text), CLng(codGasto))
        RecalcularGasto(bd, CLng(codGasto))
        lblImporte.Text = Format(LeerImporte(txtImporteMod.Text), "0.00")
        ' bDatosChange is set by every edit here to record that stored data changed.
        bDatosChange = True
    End Sub

    Private Sub picCambiaConcepto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picCambiaConcepto.Click
        Ejecutar(bd, "UPDATE GastosCab SET Concepto = ? WHERE numGasto = ?", Trim(txtConceptoMod.Text), CLng(codGasto))
        lblconcepto.Text = Trim(txtConceptoMod.Text)
        bDatosChange = True
    End Sub

    Private Sub picCambiaProveedor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picCambiaProveedor.Click
        If cbProveedoresMod.SelectedValue Is Nothing Then Exit Sub
        Ejecutar(bd, "UPDATE GastosCab SET codProveedor = ? WHERE numGasto = ?", cbProveedoresMod.SelectedValue, CLng(codGasto))
        lblProveedor.Text = cbProveedoresMod.Text
        bDatosChange = True
    End Sub

    Private Sub picCambiarFecha_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picCambiarFecha.Click
        ' Both dates are saved together from the two pickers, even if only one of them was
        ' changed.
        Ejecutar(bd, "UPDATE GastosCab SET fecha = ?, fecha_estimada_pago = ? WHERE numGasto = ?", dtpFechaGasto.Value.Date, dtpFechaPago.Value.Date, CLng(codGasto))
        bDatosChange = True
    End Sub

    Private Sub btnModImg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModImg.Click
        Using dlg As New OpenFileDialog
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                Ejecutar(bd, "UPDATE GastosCab SET nomArchivo = ? WHERE numGasto = ?", dlg.FileName, CLng(codGasto))
                ' Keeping the new path in cNomGasto lets the view button open it without reloading
                ' the list.
                cNomGasto = dlg.FileName
                bDatosChange = True
            End If
        End Using
    End Sub

    Private Sub cmdVerFactura_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVerFactura.Click, btnVerFotoGasto.Click
        If cNomGasto <> "" AndAlso IO.File.Exists(cNomGasto) Then Process.Start(cNomGasto)
    End Sub
#End Region

#Region "Pagos realizados"
    Private Sub cmdVerMovimientos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVerMovimientos.Click, cmdHistorial.Click
        If codGasto = "" Then Exit Sub
        gridPagos.DataSource = MovimientosGasto(bd, CLng(codGasto))
        frEliminarPago.Visible = False
        MostrarPanel(frMovimientos)
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        frMovimientos.Visible = False
    End Sub

    Private Sub gridPagos_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles gridPagos.CellClick
        ' Only clicks on a data row in the borrar column ask for deletion. The payment number is
        ' kept until Button4 confirms.
        If e.RowIndex < 0 OrElse e.ColumnIndex <> borrar.Index Then Exit Sub
        Dim fila As DataRowView = CType(gridPagos.Rows(e.RowIndex).DataBoundItem, DataRowView)
        codMovimiento = CStr(fila("num_pago"))
        Label29.Text = "Se está borrando el pago efectuado en fecha " & CDate(fila("FechaEmision")).ToShortDateString
        Label28.Text = Format(fila("Pagado"), "0.00")
        MostrarPanel(frEliminarPago)
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' After deleting, both panels close and the list reloads.
        EliminarMovimiento(bd, CLng(codMovimiento))
        frEliminarPago.Visible = False
        frMovimientos.Visible = False
        CargarGastos()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        frEliminarPago.Visible = False
    End Sub
#End Region

#Region "Eliminar y salir"
    Private Sub cmdEliminarGasto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEliminarGasto.Click
        If codGasto = "" Then Exit Sub
        txtNumero.Text = lblNumero.Text
        txtProveedor.Text = lblNomProveedor.Text
        txtConcepto.Text = CStr(dtGastos.Select("numGasto = " & codGasto)(0)("Concepto"))
        txtImporte.Text = lblImporteGasto.Text
        MostrarPanel(frEliminarGasto)
    End Sub

    Private Sub cmdEliminar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEliminar.Click
        EliminarGasto(bd, CLng(codGasto))
        ' Clearing codGasto makes the buttons that check it do nothing until another row is
        ' clicked.
        codGasto = ""
        frEliminarGasto.Visible = False
        CargarGastos()
    End Sub

    Private Sub cmdCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        frEliminarGasto.Visible = False
    End Sub

    Private Sub cmdSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub

    Private Sub frmHistoricoGastos_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' _instance is cleared so it no longer points at the closed form.
        _instance = Nothing
    End Sub
#End Region

End Class
