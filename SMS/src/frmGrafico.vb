''' <summary>
''' Shows report graphics. The constructor keeps the database and utility objects and builds a color
''' helper from the connection and from UT's disco_num and proc. lanzarPrincipal creates the
''' controls, scales the form to the primary screen's working area and records the resulting size.
''' On load, the Informes table is filled and the report viewer is refreshed.
''' </summary>
Public Class frmGrafico
    'Formulario para visualizar gráficos en el apartado de informes

    Dim Ancho, Alto As Double
    Dim UT As Utilidades.Utilidades1
    Dim TAM As New Redimensionar.Redimensionar
    Dim COL As Redimensionar.Colorear
    Dim BD As ConexionBD.ConexionBD

    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1)

        BD = _bd
        UT = _ut
        COL = New Redimensionar.Colorear(BD.conexion, UT.disco_num, UT.proc)
        lanzarPrincipal()
    End Sub

    Public Sub lanzarPrincipal()
        InitializeComponent()

        Dim Tam As New Redimensionar.Redimensionar
        Tam.CambiarTamaño(Me, Me.Width, Me.Height, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height)
        Ancho = Me.Width
        Alto = Me.Height
        ' Sets a shared setting from the text color, so it affects more than this form.
        App.DatabaseHelpers.AlternateColor = COL.Obtenercolorletra

    End Sub

    Private Sub frmGrafico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Result As Integer
        Result = Me.InformesTableAdapter.Fill(Me.InformesDataSet.Informes)

        Me.ReportViewer1.RefreshReport()
    End Sub
End Class
