Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' Gráfico de los correos enviados por mes, del registro Correos_Enviados.
''' </summary>
Public Class FrmGrafico
    Private bd As ConexionBD.ConexionBD
    Private ut As Utilidades.Utilidades1

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)
        bd = _bd
        ut = _ut
        InitializeComponent()
        Dim re As New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        re.ColorearFormulario(Me)
    End Sub

    Private Sub FrmGrafico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim serie As Series = grafico.Series(0)
        serie.Points.Clear()
        Dim tabla As DataTable = bd.ConsultaBD_DataTable("SELECT Fecha FROM Correos_Enviados")
        Dim meses As New SortedDictionary(Of Date, Integer)
        If tabla IsNot Nothing Then
            For Each fila As DataRow In tabla.Rows
                If IsDate(fila("Fecha")) Then
                    Dim mes As New Date(CDate(fila("Fecha")).Year, CDate(fila("Fecha")).Month, 1)
                    meses(mes) = If(meses.ContainsKey(mes), meses(mes), 0) + 1
                End If
            Next
        End If
        For Each par In meses
            serie.Points.AddXY(par.Key.ToString("MM/yyyy"), par.Value)
        Next
    End Sub

    Private Sub bt_salir_Click(sender As Object, e As EventArgs) Handles bt_salir.Click
        Me.Close()
    End Sub
End Class
