' Displays a local report in a ReportViewer. On load it fills three tables of InformesDataSet and
' binds Informes to the main report. It also registers infoParametros, so each subreport receives
' SubInformes and SubInformes2 under the names its definition expects. GenerePDF can render the
' same report to a PDF file, replacing any existing file at that path.
Imports System
Imports System.Text
Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms
Imports System.IO

Public Class frmGrafico

    Public Sub New()
        lanzarPrincipal()
    End Sub

    Public Sub lanzarPrincipal()
        Me.InitializeComponent()
    End Sub

    Private Sub frmGrafico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.InformesTableAdapter.Fill(Me.InformesDataSet.Informes)
        Dim qty As Integer = Me.SubInformesTableAdapter.Fill(Me.InformesDataSet.SubInformes)
        Me.SubInformes2TableAdapter.Fill(Me.InformesDataSet.SubInformes2)
        ' The handler must be attached before RefreshReport, because subreports are processed
        ' during rendering and would otherwise get no data.
        AddHandler Me.ReportViewer1.LocalReport.SubreportProcessing, AddressOf Me.infoParametros
        'add datasources for the reports
        Dim datasource As New ReportDataSource
        ' This name must match the data source name declared in the report definition.
        datasource.Name = "InformesDataSet"
        datasource.Value = Me.InformesDataSet.Informes
        Me.ReportViewer1.LocalReport.DataSources.Add(datasource)
        Me.ReportViewer1.RefreshReport() 'refresh report   
    End Sub

    Public Sub infoParametros(ByVal sender As System.Object, ByVal e As Microsoft.Reporting.WinForms.SubreportProcessingEventArgs)
        'add datasources for the reports
        Dim datasource As New ReportDataSource
        datasource.Name = "InformesDataSet"
        datasource.Value = Me.InformesDataSet.SubInformes
        e.DataSources.Add(datasource)
        Dim datasource2 As New ReportDataSource
        ' A distinct name lets the subreport reach both tables, since every processed subreport
        ' gets both sources.
        datasource2.Name = "InformesDataSet2"
        datasource2.Value = Me.InformesDataSet.SubInformes2
        e.DataSources.Add(datasource2)
    End Sub


    Private Sub GenerePDF(ByVal fullFileName As String)
        If File.Exists(fullFileName) Then
            File.Delete(fullFileName)
        End If
        'Opciones del viewer que definen el tipo de salida 
        Dim warnings() As Warning = Nothing
        Dim streamids() As String = Nothing
        Dim mimeType As String = Nothing
        Dim encoding As String = Nothing
        Dim extension As String = Nothing

        'Renderizar el reporte 
        Dim bytes As Byte() = Me.ReportViewer1.LocalReport.Render("PDF", Nothing, mimeType, encoding, extension, streamids, warnings)

        'Crear el archivo 
        Dim fs As New FileStream(fullFileName, FileMode.Create)
        fs.Write(bytes, 0, bytes.Length)
        fs.Close()
        fs.Dispose()
    End Sub

    Private Sub frmGrafico_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    End Sub
End Class
