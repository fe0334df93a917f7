Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmPrincipal

    Dim tamGrande As Size

    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal disco As String, ByVal proc As String) As frmPrincipal
        Get
            If _instance Is Nothing Then
                _instance = New frmPrincipal(_bd, disco, proc)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property

    Private Sub frmPrincipal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        For Each cb As ComboBox In {cbAnyoPresupuesto, cbAnyoFactura, cbAnyoGasto, cbAnyoAlbaran}
            For a As Integer = Date.Today.Year - 9 To Date.Today.Year
                cb.Items.Add(a)
            Next
            cb.SelectedItem = Date.Today.Year
        Next
        For Each cb As ComboBox In {cbMesPresupuesto, cbMesFactura, cbMesGastos, cbMesAlbaran}
            For m As Integer = 1 To 12
                cb.Items.Add(MonthName(m))
            Next
            cb.SelectedIndex = Date.Today.Month - 1
        Next
        For Each b As Button In {cmdAnualPresupuesto, cmdMensualPresupuesto, cmdAnualFacturas, cmdMensualFacturas, cmdAnualGastos, cmdMensualGastos, cmdAnualAlbaran, cmdMensualAlbaran}
            b.Visible = False
        Next
        'las cinco graficas en mosaico dentro de Panel3
        tamGrande = frFacturas.Size
        Dim paneles As Panel() = {frFacturas, frAlbaranes, frPresupuestos, frGastos, frComparativa}
        For i As Integer = 0 To paneles.Length - 1
            Reducir(paneles(i))
            paneles(i).Location = New Point((i Mod 3) * (Panel3.ClientSize.Width \ 3), (i \ 3) * (Panel3.ClientSize.Height \ 2))
            paneles(i).Visible = True
        Next
        Actualizar("FACTURA", 0)
        Actualizar("ALBARAN", 0)
        Actualizar("PRESUPUESTO", 0)
        Actualizar("GASTOS", 0)
    End Sub

    Private Sub Reducir(ByVal panel As Panel)
        panel.Scale(New SizeF(CSng((Panel3.ClientSize.Width \ 3) / tamGrande.Width), CSng((Panel3.ClientSize.Height \ 2) / tamGrande.Height)))
        panel.Tag = Nothing
    End Sub

    'dibuja la grafica de un tipo para el año de su selector, entero (mes = 0) o del mes elegido
    Friend Sub Actualizar(ByVal tipo As String, ByVal mes As Integer)
        Dim chart As Chart, cbAnyo As ComboBox, lblTotal As Label, titulo As String
        Select Case tipo
            Case "FACTURA" : chart = chartFacturas : cbAnyo = cbAnyoFactura : lblTotal = lblTotalFact : titulo = Label4.Text
            Case "ALBARAN" : chart = chartAlbaranes : cbAnyo = cbAnyoAlbaran : lblTotal = lblTotalAlbaran : titulo = Label11.Text
            Case "PRESUPUESTO" : chart = chartPresupuestos : cbAnyo = cbAnyoPresupuesto : lblTotal = lblTotalPresup : titulo = Label1.Text
            Case Else : chart = Chartgastos : cbAnyo = cbAnyoGasto : lblTotal = lblTotalGast : titulo = Label5.Text
        End Select
        Dim anyo As Integer = CInt(cbAnyo.SelectedItem)
        chart.Series(0).Color = Color.SteelBlue
        Dim total As Single = CSng(DibujarSerie(chart.Series(0), SumasPeriodo(_bdConnection, tipo, anyo, mes), mes = 0))
        chart.Titles(0).Text = titulo & " " & If(mes > 0, MonthName(mes) & " ", "") & anyo
        lblTotal.Text = Format(total, "#,##0.00 €")
        Select Case tipo
            Case "FACTURA" : _totalFacturasAmount = total
            Case "ALBARAN" : _totalAlbaranesAmount = total
            Case "PRESUPUESTO" : _totalPresupuestosAmount = total
            Case Else : _totalGastosAmount = total
        End Select
        If tipo = "FACTURA" Or tipo = "GASTOS" Then ActualizarComparativa()
    End Sub

    'facturas frente a gastos del año de las facturas, por mes
    Private Sub ActualizarComparativa()
        Dim anyo As Integer = CInt(cbAnyoFactura.SelectedItem)
        chartComparativa.Series(0).Color = Color.IndianRed
        chartComparativa.Series(1).Color = Color.SteelBlue
        Dim gastos As Double = DibujarSerie(chartComparativa.Series(0), SumasPeriodo(_bdConnection, "GASTOS", anyo, 0), True)
        Dim facturas As Double = DibujarSerie(chartComparativa.Series(1), SumasPeriodo(_bdConnection, "FACTURA", anyo, 0), True)
        chartComparativa.Titles(0).Text = Label6.Text & " " & anyo
        lblTotalFacturas.Text = Format(facturas, "#,##0.00 €")
        lblTotalGastos.Text = Format(gastos, "#,##0.00 €")
        _totalComparativaAmount = CSng(facturas - gastos)
    End Sub

    'muestra el selector de año y mes de una grafica con sus botones anual y mensual
    Private Sub MostrarSelector(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCambiaFacturas.Click, cmdCambiaAlbaranes.Click, cmdCambiaPresupuestos.Click, Button4.Click
        Dim panel As Control = CType(sender, Control).Parent
        For Each c As Control In panel.Controls
            If c.Name.StartsWith("frSel") Or c.Name.StartsWith("cmdAnual") Or c.Name.StartsWith("cmdMensual") Then c.Visible = True
        Next
        CType(sender, Control).Visible = False
    End Sub

    Private Sub Periodo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAnualFacturas.Click, cmdMensualFacturas.Click, cmdAnualAlbaran.Click, cmdMensualAlbaran.Click,
                                                                                         cmdAnualPresupuesto.Click, cmdMensualPresupuesto.Click, cmdAnualGastos.Click, cmdMensualGastos.Click
        Dim panel As Control = CType(sender, Control).Parent
        Dim tipo As String = If(panel Is frFacturas, "FACTURA", If(panel Is frAlbaranes, "ALBARAN", If(panel Is frPresupuestos, "PRESUPUESTO", "GASTOS")))
        Dim cbMes As ComboBox = If(panel Is frFacturas, cbMesFactura, If(panel Is frAlbaranes, cbMesAlbaran, If(panel Is frPresupuestos, cbMesPresupuesto, cbMesGastos)))
        Actualizar(tipo, If(CType(sender, Control).Name.StartsWith("cmdMensual"), cbMes.SelectedIndex + 1, 0))
        For Each c As Control In panel.Controls
            If c.Name.StartsWith("frSel") Or c.Name.StartsWith("cmdAnual") Or c.Name.StartsWith("cmdMensual") Then c.Visible = False
            If c.Name.StartsWith("cmdCambia") Or c Is Button4 Then c.Visible = True
        Next
    End Sub

    'la comparativa cambia entre columnas y lineas
    Private Sub cmdCambiaComparativa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCambiaComparativa.Click
        Dim tipo As SeriesChartType = If(chartComparativa.Series(0).ChartType = SeriesChartType.Column, SeriesChartType.Line, SeriesChartType.Column)
        For Each s As Series In chartComparativa.Series
            s.ChartType = tipo
        Next
    End Sub

    'amplia una grafica a todo el panel o la devuelve a su sitio en el mosaico
    Private Sub Ampliar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAmpliarFacturas.Click, cmdAmpliarAlbaranes.Click, cmdAmpliarPresupuestos.Click, cmdAmpliarGastos.Click, cmdAmpliarComparativa.Click
        Dim panel As Panel = CType(CType(sender, Control).Parent, Panel)
        If panel.Tag Is Nothing Then
            panel.Tag = panel.Location
            panel.Scale(New SizeF(CSng(tamGrande.Width / panel.Width), CSng(tamGrande.Height / panel.Height)))
            panel.Location = New Point(0, 0)
            panel.BringToFront()
        Else
            Dim sitio As Point = CType(panel.Tag, Point)
            Reducir(panel)
            panel.Location = sitio
        End If
    End Sub

    Private Sub cmdSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub

    Private Sub frmPrincipal_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        _instance = Nothing
    End Sub

End Class
