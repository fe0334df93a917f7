''' <summary>
''' The report window every listing menu opens: the caller hands it the rows (tabla) and names the
''' report in ReportViewer1.LocalReport.ReportEmbeddedResource; on Load the rows become the report's
''' data source.
''' </summary>
Public Class frmGrafico_Nube
    Inherits System.Windows.Forms.Form

    Public tabla As New List(Of DatosListados)

    Public Property Titulo As String
    Public Property Empresa As String

    Friend WithEvents ReportViewer1 As Microsoft.Reporting.WinForms.ReportViewer

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.ReportViewer1 = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.SuspendLayout()
        Me.ReportViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReportViewer1.Name = "ReportViewer1"
        Me.ClientSize = New System.Drawing.Size(930, 670)
        Me.Controls.Add(Me.ReportViewer1)
        Me.Name = "frmGrafico_Nube"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Listado"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmGrafico_Nube_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReportViewer1.LocalReport.DataSources.Clear()
        ' Name must match the report's dataset.
        ReportViewer1.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("FondoDataSet", tabla))
        ReportViewer1.RefreshReport()
    End Sub

End Class
