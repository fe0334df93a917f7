' Shows a report fed from a typed dataset instead of lists. Table adapters fill the Informes and
' SubInformes tables on load: Informes backs the main "Factura" source, and SubInformes is handed
' to every subreport under the same name. If nomArchivo holds a path, the form hides, exports the
' report to PDF there and closes.
Imports Microsoft.Reporting.WinForms
Public Class frmGrafico_tpv
    Private SubTipoIva As Double
    Private SubBaseImponible As Double
    Public nomArchivo As String = ""
    ''' <summary>
    ''' The constructor calls lanzarPrincipal, which runs InitializeComponent, so the viewer,
    ''' dataset and adapters exist only after it runs.
    ''' </summary>
    Public Sub New()
        lanzarPrincipal()
    End Sub
    Public Sub lanzarPrincipal()
        InitializeComponent()
    End Sub

    Private Sub frmGrafico_tpv_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Both tables are filled before any binding or RefreshReport, so the main report and its
        ' subreports read loaded rows.
        InformesTableAdapter.Fill(Me.InformesDataSet.Informes)
        SubInformesTableAdapter.Fill(Me.InformesDataSet.SubInformes)
        'PARA PODER PASAR VALORES A UN SUBREPORT
        AddHandler Me.ReportViewer1.LocalReport.SubreportProcessing, AddressOf infoParametros

        Dim rds = New ReportDataSource()
        rds.Name = "Factura"

        rds.Value = Me.InformesDataSet.Informes
        ' Print layout shows the report paginated as it would be printed.
        Me.ReportViewer1.SetDisplayMode(DisplayMode.PrintLayout)

        Me.ReportViewer1.LocalReport.DataSources.Add(rds)
        Me.ReportViewer1.RefreshReport()

        If nomArchivo.Length > 0 Then
            Me.Size = New Size(0, 0)
            Me.Visible = False
            Me.TopMost = False
            exportaPDF(nomArchivo)
        End If

    End Sub
    ''' <summary>
    ''' Each subreport receives the whole SubInformes table, named "Factura" to match the dataset
    ''' name in the subreport definition.
    ''' </summary>
    Sub infoParametros(ByVal sender As Object, ByVal e As Microsoft.Reporting.WinForms.SubreportProcessingEventArgs)

        Dim ds1 As ReportDataSource = New ReportDataSource()
        ds1.Name = "Factura"
        ds1.Value = Me.InformesDataSet.SubInformes
        e.DataSources.Add(ds1)

    End Sub
    ''' <summary>
    ''' Replaces any existing file with a PDF rendering of the loaded report, then closes the form
    ''' once the file exists.
    ''' </summary>
    Private Sub exportaPDF(ByVal archivoExportar As String)
        If System.IO.File.Exists(archivoExportar) Then
            System.IO.File.Delete(archivoExportar)
        End If
        Dim warnings() As Microsoft.Reporting.WinForms.Warning = Nothing
        Dim streamids() As String = Nothing
        Dim mimeType As String = Nothing
        Dim encoding As String = Nothing
        Dim filenameExtension As String = Nothing

        Dim bytes() As Byte = Me.ReportViewer1.LocalReport.Render("PDF", Nothing, mimeType, encoding, filenameExtension, streamids, warnings)
        Using fs As New System.IO.FileStream(archivoExportar, System.IO.FileMode.Create)
            fs.Write(bytes, 0, bytes.Length)
        End Using
        Do While (Not System.IO.File.Exists(archivoExportar))
        Loop
        Me.Close()

    End Sub


End Class
