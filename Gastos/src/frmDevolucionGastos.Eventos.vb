Partial Public Class frmDevolucionGastos

    ''' <summary>
    ''' Current list behind gridGastos. The panels look up a gasto's concept here by its number.
    ''' </summary>
    Dim dtGastos As DataTable
    ''' <summary>
    ''' Amount still returnable for the selected gasto: pagado_gasto minus devuelto. For example,
    ''' 120 paid and 20 returned leaves 100.
    ''' </summary>
    Dim devolvible As Double

#Region "Inicio"
    ''' <summary>
    ''' The connection and helper are set before colouring, because the colouring reads them.
    ''' instance is set to this window and cleared again in FormClosed.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)
        ConexionPPAL = _bd
        ut = _ut
        InitializeComponent()
        Dim r As New Redimensionar.Redimensionar
        r.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        colorear = New Redimensionar.Colorear(ConexionPPAL.conexion, ut.disco_num, ut.proc)
        colorear.ColorearFormulario(Me)
        instance = Me
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Sub frmDevolucionGastos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' primera_carga stops the checkbox handlers from reloading during setup. CargarGastos is
        ' called once explicitly.
        primera_carga = True
        objBusqueda = New CriteriosBusqueda
        For Each g As DataGridView In {gridGastos, gridHistPagos, gridImpuesto, gridPagos}
            g.AutoGenerateColumns = False
        Next
        LlenarPanel(PanelFPago, Tabla(ConexionPPAL, "SELECT IdFormaPago, Nombre FROM FormasPago WHERE numDocumento IS NULL ORDER BY IdFormaPago"), AddressOf SeleccionFPago)
        lblDesde.Text = ""
        lblHasta.Text = ""
        CargarGastos()
        primera_carga = False
    End Sub

    Friend Sub CargarGastos()
        ' The four state checkboxes are copied into the criteria on every load, so the list always
        ' follows what is ticked.
        objBusqueda.Previsto = chkPrevisto.Checked
        objBusqueda.Pedido = chkPedido.Checked
        objBusqueda.Pendiente = chkPendiente.Checked
        objBusqueda.Pagados = chkPagados.Checked
        dtGastos = ListaGastos(ConexionPPAL, objBusqueda)
        gridGastos.DataSource = dtGastos
        txtTotal.Text = Format(Suma(dtGastos, "importe"), "0.00")
        txtTotalNeto.Text = Format(Suma(dtGastos, "Neto"), "0.00")
        txtTotalImpuesto.Text = Format(Suma(dtGastos, "Impuesto"), "0.00")
        txtTotalPendiente.Text = Format(Suma(dtGastos, "deuda_actual"), "0.00")
        ' The detail panel is hidden because the previous selection may no longer be in the list.
        frDatos.Visible = False
    End Sub

    Private Sub chkEstado_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrevisto.CheckedChanged, chkPedido.CheckedChanged, chkPendiente.CheckedChanged, chkPagados.CheckedChanged
        ' The IsNot Nothing check covers checkbox events that are raised before Load creates the
        ' criteria.
        If Not primera_carga AndAlso objBusqueda IsNot Nothing Then CargarGastos()
    End Sub

    Private Sub gridGastos_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles gridGastos.CellClick
        If e.RowIndex < 0 Then Exit Sub
        GridIndex = e.RowIndex
        Dim fila As DataRowView = CType(gridGastos.Rows(e.RowIndex).DataBoundItem, DataRowView)
        codGasto = CStr(fila("numGasto"))
        codFactura = CStr(If(IsDBNull(fila("num_factura")), "", fila("num_factura")))
        nombre = CStr(If(IsDBNull(fila("nomProveedor")), "", fila("nomProveedor")))
        ' devolvible drives both buttons below. With nothing left to return, they stay disabled.
        devolvible = CDbl(fila("pagado_gasto")) - CDbl(fila("devuelto"))
        lblNumero.Text = codFactura
        lblFecha.Text = CDate(fila("fecha")).ToShortDateString
        lblNomProveedor.Text = nombre
        lblImporteGasto.Text = Format(fila("importe"), "0.00")
        lblNomAdjunto.Text = IO.Path.GetFileName(CStr(If(IsDBNull(fila("nomArchivo")), "", fila("nomArchivo"))))
        cmdDevolverGasto.Enabled = devolvible > 0
        cmdDevolucion.Enabled = devolvible > 0
        frDatos.Visible = True
    End Sub
#End Region

#Region "Devolucion"
    Private Sub cmdDevolverGasto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDevolverGasto.Click, cmdDevolucion.Click
        If codGasto = "" Then Exit Sub
        ' The refund form opens with the full returnable amount already filled in.
        lblPendientePago.Text = Format(devolvible, "0.00")
        txtPago.Text = Format(devolvible, "0.00")
        dtpFecha.Value = Date.Today
        lblImporte.Text = lblImporteGasto.Text
        lblProveedor.Text = nombre
        ' Looks up the selected number in dtGastos. The list is not reloaded here.
        lblconcepto.Text = CStr(dtGastos.Select("numGasto = " & codGasto)(0)("Concepto"))
        gridImpuesto.DataSource = ImpuestosGasto(ConexionPPAL, CLng(codGasto))
        gridHistPagos.DataSource = MovimientosGasto(ConexionPPAL, CLng(codGasto))
        MostrarPanel(frCambioEstado)
    End Sub

    Private Sub SeleccionFPago(ByVal sender As Object, ByVal contenedor As PanelTactil.ObjetoPanel)
        objpanel_FPago = contenedor
        ' An empty codFPago is sent as Nothing when the refund is saved.
        codFPago = CStr(contenedor.Valor)
        lblNomFPago.Text = contenedor.TextoBoton
    End Sub

    'graba la devolucion: no puede pasar de lo pagado y aun no devuelto
    Private Sub cmdGuardarPago_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGuardarPago.Click
        Dim cantidad As Double = LeerImporte(txtPago.Text)
        ' Example with 100 returnable: 0 or 150 is rejected, while 60 is accepted.
        If cantidad <= 0 OrElse cantidad > devolvible Then
            MsgBox("Importe del Pago :", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The refund is written as a movement of type "D". The list is then reloaded, which also
        ' hides the detail panel.
        GrabarMovimiento(ConexionPPAL, CLng(codGasto), dtpFecha.Value.Date, If(codFPago = "", Nothing, CObj(codFPago)), cantidad, "D", Nothing, "")
        frCambioEstado.Visible = False
        CargarGastos()
    End Sub

    Private Sub cmdCancelarPago_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancelarPago.Click
        frCambioEstado.Visible = False
    End Sub

    Private Sub cmdVerMovimientos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVerMovimientos.Click, cmdHistorial.Click
        If codGasto = "" Then Exit Sub
        gridPagos.DataSource = MovimientosGasto(ConexionPPAL, CLng(codGasto))
        MostrarPanel(frMovimientos)
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        frMovimientos.Visible = False
    End Sub

    Private Sub cmdVerFactura_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVerFactura.Click, btnVerFotoGasto.Click
        ' The path is read from the database rather than from the grid, so a file just chosen with
        ' cmdArchivo opens without a reload. Nothing happens if no path is stored or the file is
        ' gone.
        Dim ruta As String = CStr(If(Valor(ConexionPPAL, "SELECT nomArchivo FROM GastosCab WHERE numGasto = ?", CLng(codGasto)), ""))
        If ruta <> "" AndAlso IO.File.Exists(ruta) Then Process.Start(ruta)
    End Sub

    Private Sub cmdArchivo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdArchivo.Click, btnModImg.Click
        Using dlg As New OpenFileDialog
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                ' The full path is stored, while only the file name is shown.
                Ejecutar(ConexionPPAL, "UPDATE GastosCab SET nomArchivo = ? WHERE numGasto = ?", dlg.FileName, CLng(codGasto))
                lblNomAdjunto.Text = IO.Path.GetFileName(dlg.FileName)
            End If
        End Using
    End Sub
#End Region

#Region "Eliminar y salir"
    Private Sub cmdEliminarGasto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEliminarGasto.Click
        If codGasto = "" Then Exit Sub
        txtNumero.Text = codFactura
        txtProveedor.Text = nombre
        txtConcepto.Text = CStr(dtGastos.Select("numGasto = " & codGasto)(0)("Concepto"))
        txtImporte.Text = lblImporteGasto.Text
        MostrarPanel(frEliminarGasto)
    End Sub

    Private Sub cmdEliminar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEliminar.Click
        EliminarGasto(ConexionPPAL, CLng(codGasto))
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

    Private Sub frmDevolucionGastos_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' instance is cleared so it no longer points at the closed form.
        instance = Nothing
    End Sub
#End Region

End Class
