' Sums one value from a named query source per month or per day and draws the totals as a single
' series on the given Chart. With MesFinal it covers the twelve months ending with the current
' one, oldest first; with a nonzero Mes it covers each day of that month; otherwise it covers the
' twelve months of Anno. Each point is its own SUM query through PuntoServicio, and a missing row
' or null sum becomes zero. The finished DataTable is then bound to the chart, and styling, legend
' and title are set by the series type.
Imports Filtros
Imports ConexionBD
Imports Redimensionar.Funciones
Imports Listados.TipoDesglose
Imports PermisosEmpleado.Valor
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmHistorico
    Inherits System.Windows.Forms.Form

    Private Sub CargarGrafico(Consulta As String, Anno As String, Mes As String, Grafico As Chart, Optional MesFinal As Boolean = False, Optional Tipo As SeriesChartType = SeriesChartType.Column)
        ' The converted flag only changes the title chosen for ventas_mensual.
        Dim _BD As Boolean = CBool(Principal.LocalONube(PuntoServicio))
        Dim Datos As String = ""
        Dim TotalTodos As Integer = 0

        ' 1S = 1 evaluates to True, so value labels are on unless the per-day branch turns them
        ' off.
        Dim _MostrarEtiquetas As Boolean = 1S = 1

        Dim Tit As String = ""

        ' Matching uses LCase, so the source name is case-insensitive; an unrecognised name leaves
        ' Tit empty and the title is only the mode suffix.
        If LCase(Consulta) = "ventas_mensual" Then
            Tit = strTitVentas
            If _BD Then Tit = strTitVentasMensual
        ElseIf LCase(Consulta) = "clientes_mensual" Then
            Tit = strTitVentasClientes
        ElseIf LCase(Consulta) = "cajero_mensual" Then
            Tit = strTitCobrosCajero
        ElseIf LCase(Consulta) = "tecnico_mensual" Then
            Tit = strTitTecnico
        End If

        Dim Resultados As New DataTable()
        ' Column order matters: every Rows.Add below passes the total first and the axis label
        ' second.
        Dim dcValor As DataColumn = Resultados.Columns.Add(strTitResultados, GetType(Integer))
        Resultados.Columns.Add(strEje, GetType(String))

        If MesFinal Then
            Tit += strTitVentasMesFinalMensual

            ' Counting down from 11 to 0 orders points oldest first; if the current month is
            ' March, the first point is the previous April and the last is this March.
            For DesdeMes = 11 To 0 Step -1

                Dim Fecha As Date = DateAdd(DateInterval.Month, 0 - DesdeMes, Date.Now)
                Dim NombreMes As String = MonthName(Month(Fecha), True)
                Datos = "Select SUM(" & strTitResultados & ") AS " & strTitResultados & " From " & Consulta & " WHERE " & strYear & " = " & Fecha.Year & " AND " & strMonth & " = " & Fecha.Month

                Dim Reader As DataTableReader = Me.PuntoServicio.ConsultaBD_DataTableReader(Datos)
                If (Reader.Read()) Then
                    ' SUM over no matching rows gives DBNull, which is stored as 0 so the month
                    ' still appears.
                    Dim TotalMensual As Integer = If(IsDBNull(Reader(strTitResultados)), 0, CInt(Reader(strTitResultados)))
                    TotalTodos += TotalMensual

                    Resultados.Rows.Add(TotalMensual, NombreMes)
                Else
                    Resultados.Rows.Add(0, NombreMes)
                End If
            Next

        ElseIf Mes > 0 Then

            ' This branch runs when Mes converts to a number above zero; Anno and Mes are strings
            ' converted implicitly here and below.
            Tit += strTitVentasMes & MonthName(Mes, True) & " de " & Anno

            ' The point count follows the calendar, e.g. a February in a leap year gives 29 daily
            ' points labelled "1" to "29".
            Dim DiasMes = DateTime.DaysInMonth(Anno, Mes)

            For Dia As Integer = 1 To DiasMes
                Datos = "Select SUM(" & strTitResultados & ") AS " & strTitResultados & " From " & Consulta & " WHERE " & strYear & " = " & CInt(Anno) & " AND " & strMonth & " = " & CInt(Mes) & " AND " & strDay & " = " & Dia

                Dim Reader As DataTableReader = Me.PuntoServicio.ConsultaBD_DataTableReader(Datos)
                If (Reader.Read()) Then
                    Dim Total As Integer = If(IsDBNull(Reader(strTitResultados)), 0, CInt(Reader(strTitResultados)))
                    TotalTodos += Total

                    Resultados.Rows.Add(Total, Dia.ToString())
                Else
                    Resultados.Rows.Add(0, Dia.ToString())
                End If
            Next

            ' Per-day charts show no value labels, except when Tipo is Pie, which turns them back
            ' on below.
            _MostrarEtiquetas = False

        Else
            Tit += " de " & Anno

            For MesDesde = 1 To 12
                Datos = "Select SUM(" & strTitResultados & ") AS " & strTitResultados & " From " & Consulta & " WHERE " & strYear & " = " & Val(Anno) & " AND " & strMonth & " = " & MesDesde

                Dim Reader As DataTableReader = Me.PuntoServicio.ConsultaBD_DataTableReader(Datos)
                If (Reader.Read()) Then
                    Dim Total As Integer = If(IsDBNull(Reader(strTitResultados)), 0, CInt(Reader(strTitResultados)))
                    TotalTodos += Total

                    Resultados.Rows.Add(Total, MonthName(MesDesde, True))
                Else
                    Resultados.Rows.Add(0, MonthName(MesDesde, True))
                End If
            Next

        End If

        ' Clearing the source, series and legends first lets the same Chart be reloaded without
        ' earlier series piling up.
        Grafico.DataSource = Nothing
        Grafico.Series.Clear()
        Grafico.Legends.Clear()

        ' Later lines index ChartAreas(0), so an area is created when none exists.
        If Grafico.ChartAreas.Count = 0 Then Grafico.ChartAreas.Add("")

        ' After Series.Clear this new series is the only one, so Series(0) below refers to it.
        Dim Serie As Series = Grafico.Series.Add(strResultados)

        Grafico.DataSource = Resultados
        Grafico.Series(0).XValueMember = strEje
        Grafico.Series(0).YValueMembers = strTitResultados
        Grafico.Series(0).ChartType = Tipo
        Grafico.Series(0).IsValueShownAsLabel = _MostrarEtiquetas
        Grafico.Series(0).LabelForeColor = Color.Black


        Grafico.BackColor = Color.White
        Grafico.ChartAreas(0).BackColor = Color.Transparent
        Grafico.ChartAreas(0).BorderColor = Color.Transparent

        ' The integer 0 converts to False, disabling grids and tick marks on both axes.
        Grafico.ChartAreas(0).AxisX.MajorGrid.Enabled = 0
        Grafico.ChartAreas(0).AxisX.MajorTickMark.Enabled = 0
        Grafico.ChartAreas(0).AxisX.Interval = 1
        Grafico.ChartAreas(0).AxisY.MajorGrid.Enabled = 0
        Grafico.ChartAreas(0).AxisY.MajorTickMark.Enabled = 0

        Select Case Tipo

            ' Pie adds a legend, forces value labels on with outside placement, and hides axis
            ' labels.
            Case SeriesChartType.Pie
                Dim Leyenda As Legend = Grafico.Legends.Add("")
                Grafico.Series(0).IsVisibleInLegend = 1
                Grafico.Series(0).IsValueShownAsLabel = 1S
                Grafico.Series(0)("PieLabelStyle") = "Outside"
                Grafico.ChartAreas(0).AxisX.LabelStyle.Enabled = 0S
                Grafico.ChartAreas(0).AxisY.LabelStyle.Enabled = 0S

            Case SeriesChartType.Line
                Grafico.Series(0).MarkerStyle = MarkerStyle.Circle
                Grafico.Series(0).MarkerSize = 1
                Grafico.Series(0).BorderWidth = 6

            Case SeriesChartType.Column
                Grafico.Series(0).BorderWidth = 1

        End Select

        ' Earlier titles are removed so only the title built above is shown.
        Grafico.Titles.Clear()
        Dim Titu As Title = Grafico.Titles.Add(Tit)

    End Sub
End Class
