' Sets up the history form's header and layout for the kind of document held in Tipo. It picks the
' "latest" label text, and for Factura, Albaran and Pedido it rearranges buttons or plots a line
' chart under the grid. It then derives window sizes, frame offsets and a one-month default date
' range. Finally it aligns the overlay panels with frDatos and, for every type except Tique, shows
' the totals and lines up the action buttons.
Imports System.Data.SqlClient
Imports Utilidades.BD
Imports Utilidades.Mensajes
Imports Utilidades.Seguridad
Imports Utilidades.Cadenas
Imports Utilidades.Instrucciones_SQL
Imports Utilidades.Documentos
Imports Utilidades.GridViews
Imports ImpresionVentas.Ventas
Imports Utilidades.Correo
Imports FacturacionElectronicaPV
Imports Utilidades.Formularios
Imports Utilidades.Mensajes_Ventanas
Imports Utilidades.Comprobaciones
Imports Redimensionar.Redimension
Imports Utilidades.Pantalla_Dispositivo
Imports Utilidades.Listas
Imports Utilidades.Agenda
Imports Utilidades.Fechas
Imports Utilidades.Colores
Imports Utilidades.Varios
Imports Utilidades.Tablas

Partial Public Class frmHistorico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Screen point at the top-left of frDatos: form position plus window border plus the offsets
    ''' of Panel3 and frDatos.
    ''' </summary>
    Dim PosicionInicial As Point
    Dim AnchoMarcoSuperior As Integer
    Dim AlturaMarcoSuperior As Integer
    Dim CargadoDesdeLaNube As Boolean

#Region "Cargar"
    ''' <summary>
    ''' The default text stays only when Tipo matches none of the cases below.
    ''' </summary>
    Private Sub InfoUltimas()
        lblInfoUltimas.Text = "Últimas " & GridViews.UltimasVentas
        Select Case Tipo
            Case Presupuesto
                lblInfoUltimas.Text = "Últimos " & GridViews.UltimosPresupuestos
            Case Factura
                lblInfoUltimas.Text = "Últimas " & GridViews.UltimasFacturas
                ' The Factura buttons share one row: cmdVentas takes half the grid width and the
                ' chart button a quarter, placed right after it. A grid 800 wide gives 400 and
                ' 200.
                cmdVentas.Width = gridVentas.Width / 2
                cmdGraficosFacturas.Width = gridVentas.Width / 4
                cmdGraficosFacturas.Left = cmdVentas.Left + cmdVentas.Width
                cmdGraficosFacturas.Top = cmdVentas.Top
                cmdGraficosFacturas.Visible = True
                cmdVentas.Visible = True
                lblInfoUltimas.Visible = True
            Case Albaran
                lblInfoUltimas.Text = "Últimos " & GridViews.UltimosAlbaranes
                ' The query is "SELECT " plus the stored fragment, charted for the current year
                ' and month. The grid then shrinks by the chart height plus 60, and the chart sits
                ' 10 below it. A 600-high grid with a 200-high chart leaves 340, so the chart
                ' starts 350 below the grid top. Top must be set after the shrink.
                GraficoLineas("SELECT " & GridViews.UltimosGraficos, Year(Date.Now), Month(Date.Now), chartPresupuestos, True, DataVisualization.Charting.SeriesChartType.Line)
                gridVentas.Height -= chartPresupuestos.Height + 60
                chartPresupuestos.Visible = True
                chartPresupuestos.Left = gridVentas.Left
                chartPresupuestos.Top = gridVentas.Top + gridVentas.Height + 10
            Case Pedido
                lblInfoUltimas.Text = "Últimos " & GridViews.UltimosPedidos
                GraficoLineas("SELECT " & GridViews.UltimosGraficosPedidos, Year(Date.Now), Month(Date.Now), chartPresupuestos, True, DataVisualization.Charting.SeriesChartType.Line)
                gridVentas.Height -= chartPresupuestos.Height + 60
                chartPresupuestos.Visible = True
                chartPresupuestos.Left = gridVentas.Left
                chartPresupuestos.Top = gridVentas.Top + gridVentas.Height + 10
            Case Tique
                lblInfoUltimas.Text = "Últimos Tiques"
                If CargadoDesdeLaNube Then
                    lblInfoUltimas.Text = "Últimos Tiques del Cliente"
                End If
            Case Parte
                lblInfoUltimas.Text = "Últimos Partes"
            Case Previsa
                lblInfoUltimas.Text = "Últimas Previsualizaciones de Albarán"
            Case Previsp
                lblInfoUltimas.Text = "Últimas Previsualizaciones de Presupuesto"
            Case Previsf
                lblInfoUltimas.Text = "Últimas Previsualizaciones de Factura"
            Case Proforma
                lblInfoUltimas.Text = "Últimas Pro-Formas"
        End Select

        ' Shared window size and position are derived from this form's size. VB "/" yields a
        ' Double that is rounded on assignment, so a width of 1000 gives 200.
        Principal.TamanoVentana.Width = Me.Width / 5
        Principal.TamanoVentana.Height = frDatos.Height / 15
        Principal.PosicionVentana.X = Me.Width / 2
        Principal.PosicionVentana.Y = (Me.Height - frDatos.Height) / 12
        ' The side border is half the width the client area lacks: 816 against 800 gives 8. The
        ' top frame is the rest of the height: 639 - 8 - 600 gives 31.
        AnchoMarcoSuperior = (Me.Width - ClientSize.Width) / 2
        AlturaMarcoSuperior = Me.Height - AnchoMarcoSuperior - ClientSize.Height
        PosicionInicial.X = Me.Left + AnchoMarcoSuperior + Panel3.Left + frDatos.Left
        PosicionInicial.Y = Me.Top + AlturaMarcoSuperior + Panel3.Top + frDatos.Top
        ' The date filter defaults to the last month up to now.
        dtpDesde.Value = Date.Now.AddMonths(-1)
        dtpHasta.Value = Date.Now
        cmdConvertir.BackColor = Color.Yellow

        'Redimensionar elementos del panel
        frFiltros.BackColor = frDatos.BackColor
        ' frPagos and frRegistroAlbaranes copy frDatos's bounds and visibility, so frDatos must be
        ' resized first.
        frDatos.Width = gridVentas.Width
        frDatos.Left = gridVentas.Left
        frPagos.Location = frDatos.Location
        frPagos.Size = frDatos.Size
        frPagos.Visible = frDatos.Visible
        frRegistroAlbaranes.Location = frDatos.Location
        frRegistroAlbaranes.Size = frDatos.Size
        frRegistroAlbaranes.Visible = frDatos.Visible

        frEliminarPago.Location = New Point(185, 0)
        frEliminacionFactura.Location = Panel4.Location
        cmdConvertir.Top = frAcciones.Top + cmdEliminar.Top
        ' Centres cmdConvertir at two thirds of frDatos's width.
        cmdConvertir.Left = (frDatos.Width / 1.5) - (cmdConvertir.Width / 2)

        If Tipo <> Tique Then
            frFiltros.Height = cmdPendientes.Top
            Label12.Visible = True
            Label13.Visible = True
            Label14.Visible = True
            Label16.Visible = True
            txtTotalPendiente.Visible = True
            txtTotalParcial.Visible = True
            txtTotalPagado.Visible = True
            txtTotalDevuelto.Visible = True
            cmdMovimientos.Visible = True

            ' Buttons follow cmdModificar left to right, 5 apart.
            cmdImprimir.Left = cmdModificar.Left + cmdModificar.Width + 5
            cmdCopiar.Left = cmdImprimir.Left + cmdImprimir.Width + 5
            cmdEnviar.Left = cmdCopiar.Left + cmdCopiar.Width + 5
        End If
    End Sub


#End Region

End Class
