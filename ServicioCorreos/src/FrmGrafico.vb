''' <summary>
''' Gráfico de barras de los correos enviados por mes, del registro Correos_Enviados. (Mono's chart
''' control has no working series, so the bars are drawn on a panel.)
''' </summary>
Public Class FrmGrafico
    Private bd As ConexionBD.ConexionBD
    Private ut As Utilidades.Utilidades1
    Private meses As New SortedDictionary(Of Date, Integer)

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)
        bd = _bd
        ut = _ut
        InitializeComponent()
        Dim coloreador As New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        coloreador.ColorearFormulario(Me)
    End Sub

    Private Sub FrmGrafico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        meses.Clear()
        Dim tabla As DataTable = bd.ConsultaBD_DataTable("SELECT Fecha FROM Correos_Enviados")
        If tabla IsNot Nothing Then
            For Each fila As DataRow In tabla.Rows
                If IsDate(fila("Fecha")) Then
                    Dim mes As New Date(CDate(fila("Fecha")).Year, CDate(fila("Fecha")).Month, 1)
                    meses(mes) = If(meses.ContainsKey(mes), meses(mes), 0) + 1
                End If
            Next
        End If
        grafico.Invalidate()
    End Sub

    Private Sub grafico_Paint(sender As Object, e As PaintEventArgs) Handles grafico.Paint
        If meses.Count = 0 Then Exit Sub
        Dim maximo As Integer = meses.Values.Max()
        Dim ancho As Integer = grafico.Width \ meses.Count
        Dim alto As Integer = grafico.Height - 40
        Dim i As Integer = 0
        For Each par In meses
            Dim barra As Integer = CInt(alto * par.Value / maximo)
            e.Graphics.FillRectangle(Brushes.SteelBlue, i * ancho + 5, 20 + alto - barra, ancho - 10, barra)
            e.Graphics.DrawString(par.Value.ToString, Font, Brushes.Black, i * ancho + 5, 5 + alto - barra)
            e.Graphics.DrawString(par.Key.ToString("MM/yyyy"), Font, Brushes.Black, i * ancho + 5, grafico.Height - 18)
            i += 1
        Next
    End Sub

    Private Sub bt_salir_Click(sender As Object, e As EventArgs) Handles bt_salir.Click
        Me.Close()
    End Sub
End Class
