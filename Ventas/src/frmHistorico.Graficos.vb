' Opens the chart panel and draws invoice charts for the current year and month into one shared
' chart control, with each of the three drawing buttons taking its last two arguments from a
' different checkbox and combo box pair.
Imports System.Data.SqlClient
Imports Utilidades.Mensajes
Imports Utilidades
Imports Utilidades.Excel
Imports Utilidades.ToolTips
Imports ImpresionVentas.ImpresionVentas.SeleccionDeImpresora
Imports PanelTactil
Imports Ventas.Ventas_Clientes
Imports EnvioEmail
Imports EnvioMensajes
Imports EnvioMensajes.GeneralEnvio
Imports Ventas.frmHistorialPagoReservas
Imports Microsoft.VisualBasic.Devices
Imports FacturacionElectronicaPV
Imports FacturacionElectronicaPV.FELogicaNegocios
Imports Comprobaciones
Imports Ventas.FacturasElectronicas
Imports Ventas.frmLineasFacturaAbonada
Imports Ventas.frmAnyadirPagoaFactura

Partial Public Class frmHistorico
    Inherits System.Windows.Forms.Form

#Region "   Graficos"
    ''' <summary>
    ''' Both chart buttons only make the chart panel visible and do not draw anything.
    ''' </summary>
    Private Sub btnChartFacturas_Click(sender As Object, e As EventArgs) Handles btnChartFacturas.Click
        frGraficos.Visible = True
    End Sub
    Private Sub btnChartProductos_Click(sender As Object, e As EventArgs) Handles btnChartProductos.Click
        frGraficos.Visible = True
    End Sub
    Private Sub btnGraficoFacturas_Click(sender As Object, e As EventArgs) Handles btnGraficoFacturas.Click
        ' The year and month are read from the clock at click time, and CStr gives the month with
        ' no leading zero, such as "3" rather than "03". SelectedIndex is passed as -1 when no
        ' option is chosen.
        CrearChartFacturas(Constantes.OPCION_FACTURA, CStr(Now.Year), CStr(Now.Month), chartFacturas, chkMesGraf.Checked, cmbTipoGrafMeses.SelectedIndex)
    End Sub
    Private Sub btnGraficoFacturasPagadas_Click(sender As Object, e As EventArgs) Handles btnGraficoFacturasPagadas.Click
        ' This uses the same invoice option and chart as the button above, but reads the checkbox
        ' and combo box in the months and days group.
        CrearChartFacturas(Constantes.OPCION_FACTURA, CStr(Now.Year), CStr(Now.Month), chartFacturas, chkPorMesDias.Checked, cmbTipoMesDias.SelectedIndex)
    End Sub
    Private Sub btnGraficoFacturasProductos_Click(sender As Object, e As EventArgs) Handles btnGraficoFacturasProductos.Click
        ' This takes its two final arguments from the type checkbox and the type combo box.
        CrearChartFacturas(Constantes.OPCION_FACTURA, CStr(Now.Year), CStr(Now.Month), chartFacturas, chkTipo.Checked, cmbTipo.SelectedIndex)
    End Sub
#End Region

End Class
