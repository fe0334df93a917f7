Imports System.Data.OleDb

'importes de ventas y gastos por periodos para las pantallas de estadisticas
Module DatosEstadisticas

    Friend Function Tabla(ByVal bd As ConexionBD.ConexionBD, ByVal sql As String, ByVal ParamArray valores() As Object) As DataTable
        Dim cmd As New OleDbCommand(sql, bd.conexion)
        For Each v As Object In valores
            cmd.Parameters.AddWithValue("?", v)
        Next
        Dim dt As New DataTable
        Using da As New OleDbDataAdapter(cmd)
            da.Fill(dt)
        End Using
        Return dt
    End Function

    'fecha e importe de los documentos de venta de un tipo (FACTURA, ALBARAN, PRESUPUESTO, TICKET) o, con tipo "GASTOS", de los gastos
    Friend Function Importes(ByVal bd As ConexionBD.ConexionBD, ByVal tipo As String, ByVal desde As Date, ByVal hasta As Date) As DataTable
        If tipo = "GASTOS" Then
            Return Tabla(bd, "SELECT fecha, importe AS total FROM GastosCab WHERE fecha >= ? AND fecha < ?", desde, hasta)
        End If
        Return Tabla(bd, "SELECT fecha, total FROM ventas WHERE tipo = ? AND fecha >= ? AND fecha < ?", tipo, desde, hasta)
    End Function

    'sumas del año por mes (12) o, con mes > 0, del mes por dia
    Friend Function SumasPeriodo(ByVal bd As ConexionBD.ConexionBD, ByVal tipo As String, ByVal anyo As Integer, ByVal mes As Integer) As Double()
        Dim desde As Date = If(mes > 0, New Date(anyo, mes, 1), New Date(anyo, 1, 1))
        Dim hasta As Date = If(mes > 0, desde.AddMonths(1), desde.AddYears(1))
        Dim sumas(If(mes > 0, Date.DaysInMonth(anyo, mes), 12) - 1) As Double
        For Each fila As DataRow In Importes(bd, tipo, desde, hasta).Rows
            Dim f As Date = CDate(fila("fecha"))
            sumas(If(mes > 0, f.Day, f.Month) - 1) += If(IsDBNull(fila("total")), 0, CDbl(fila("total")))
        Next
        Return sumas
    End Function

    'pone las sumas en la serie (una columna por mes o por dia) y devuelve su total
    Friend Function DibujarSerie(ByVal serie As System.Windows.Forms.DataVisualization.Charting.Series, ByVal sumas() As Double, ByVal porMes As Boolean) As Double
        serie.Points.Clear()
        For i As Integer = 0 To sumas.Length - 1
            serie.Points.AddXY(If(porMes, MonthName(i + 1, True), CStr(i + 1)), Math.Round(sumas(i), 2))
        Next
        Return sumas.Sum()
    End Function

End Module
