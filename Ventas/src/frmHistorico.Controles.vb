' Controls that frmHistorico's code uses (or whose events it handles) and no file declared.

Partial Class frmHistorico

    ''' <summary>
    ''' Every control here is declared WithEvents. Handles clauses in the other partial files of
    ''' frmHistorico therefore attach to whatever control the field currently holds, and assigning a
    ''' new control to a field moves those handlers with it.
    ''' </summary>
    Friend WithEvents btBorrarFactura As System.Windows.Forms.Button
    Friend WithEvents btnChartFacturas As System.Windows.Forms.Button
    Friend WithEvents btnChartProductos As System.Windows.Forms.Button
    ''' <summary>
    ''' Its Click is handled by btnConvertirPresupuestoFactura_Click, which converts the sale held
    ''' in idVentaNew into an invoice.
    ''' </summary>
    Friend WithEvents btnConvertirPresupuestoFactura As System.Windows.Forms.Button
    Friend WithEvents btnGraficoFacturas As System.Windows.Forms.Button
    Friend WithEvents btnGraficoFacturasPagadas As System.Windows.Forms.Button
    Friend WithEvents btnGraficoFacturasProductos As System.Windows.Forms.Button
    Friend WithEvents btnPasarAFactura As System.Windows.Forms.Button
    ''' <summary>
    ''' chkMesGraf and cmbTipoGrafMeses supply the flag and index for btnGraficoFacturas_Click, and
    ''' the other check/combo pairs do the same for the two remaining chart buttons.
    ''' </summary>
    Friend WithEvents chkMesGraf As System.Windows.Forms.CheckBox
    Friend WithEvents chkPorMesDias As System.Windows.Forms.CheckBox
    Friend WithEvents chkTipo As System.Windows.Forms.CheckBox
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTipoGrafMeses As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTipoMesDias As System.Windows.Forms.ComboBox
    Friend WithEvents cmdBuscarCliente As System.Windows.Forms.Button
    Friend WithEvents cmdBuscarFactura As System.Windows.Forms.Button
    Friend WithEvents cmdDevoluciones As System.Windows.Forms.Button
    Friend WithEvents cmdEstados As System.Windows.Forms.ComboBox
    Friend WithEvents cmdFechas As System.Windows.Forms.Button
    Friend WithEvents cmdIrCaja As System.Windows.Forms.Button

End Class
