' Shows an invoice report built from three in-memory lists, which callers fill before the form
' loads. On load, the main "Factura" data source is bound, and the "Observaciones" and
' "DatosDesgloseImp" lists are passed to each subreport as it is processed. If nomArchivo holds a
' path, the form hides itself, renders the report to PDF at that path and closes, so it acts as a
' silent exporter rather than a preview.
Imports Microsoft.Reporting.WinForms
Public Class frmGrafico
    Public nomArchivo As String = ""
    'PROPIEDAD DONDE SE VA APASAR LA TABLA
    Public tabla As List(Of DatosListados) = New List(Of DatosListados)
    Public desgloseImpuestos As List(Of DatosListados) = New List(Of DatosListados)
    Public Observaciones As List(Of DatosListados) = New List(Of DatosListados)
    Private Sub frmGrafico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Removes any data source already attached so the report binds only to the tabla list,
        ' under the name "Factura".
        Me.ReportViewer1.LocalReport.DataSources.Clear()

        Me.ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("Factura", tabla))

        ' The handler runs for each subreport instance the report processes, and it is attached
        ' before RefreshReport so subreports find their data.
        AddHandler Me.ReportViewer1.LocalReport.SubreportProcessing, AddressOf infoParametros

        Me.ReportViewer1.LocalReport.EnableExternalImages = True


        Me.ReportViewer1.RefreshReport()
        ' An empty nomArchivo leaves an interactive preview, while any non-empty path triggers a
        ' hidden export.
        If nomArchivo.Length > 0 Then
            Me.Size = New Size(0, 0)
            Me.Visible = False
            Me.TopMost = False
            exportaPDF(nomArchivo)
        End If

    End Sub
    ''' <summary>
    ''' The names given here must match the dataset names the subreport definition expects, or that
    ''' subreport gets no data.
    ''' </summary>
    Sub infoParametros(ByVal sender As Object, ByVal e As Microsoft.Reporting.WinForms.SubreportProcessingEventArgs)
        Dim ds As ReportDataSource = New ReportDataSource()
        ds.Name = "Observaciones"
        ds.Value = Observaciones
        e.DataSources.Add(ds)

        Dim ds1 As ReportDataSource = New ReportDataSource()
        ds1.Name = "DatosDesgloseImp"
        ds1.Value = desgloseImpuestos
        e.DataSources.Add(ds1)

    End Sub
    ''' <summary>
    ''' Deletes any existing file, renders the whole report to PDF bytes and writes them with
    ''' FileMode.Create, then closes the form to end the export.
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
