''' <summary>
''' Shows a local report whose rows come from the public list, bound as "FondoDataSet" when the form
''' loads.
''' </summary>
Public Class frmGrafico_Nube

	''' <summary>
	''' Fill this list before showing the form, because the Load handler binds it at that point.
	''' </summary>
	Public tabla As New List(Of DatosListados)

	Public Property Titulo As String
	Public Property Empresa As String

	Private Sub frmGrafico_Nube_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		ReportViewer1.LocalReport.DataSources.Clear()
		ReportViewer1.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("FondoDataSet", tabla))
		ReportViewer1.RefreshReport()
	End Sub

End Class
