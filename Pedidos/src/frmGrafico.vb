''' <summary>
''' Shows a local report built from three lists, or quietly saves it as a PDF file and closes. On
''' load, the main list is bound as the "DatosListados" source, and a subreport handler supplies the
''' observations and tax breakdown lists. The public fields must be set before the form loads, and
''' nomArchivo must not be Nothing because its length is read.
''' </summary>
Public Class frmGrafico

    Public nomArchivo As String
    Public tabla As New List(Of DatosListados)
    Public desgloseImpuestos As New List(Of DatosListados)
    Public Observaciones As New List(Of DatosListados)


    Private Sub frmGrafico_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ReportViewer1.LocalReport.DataSources.Clear()
        ReportViewer1.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("DatosListados", tabla))

        ' Runs as each subreport is processed and adds both lists, so every subreport can find the
        ' source name it declares.
        AddHandler ReportViewer1.LocalReport.SubreportProcessing, AddressOf infoParametros ''parametro que hace que se haga el grafico del reporte 

        ReportViewer1.LocalReport.EnableExternalImages = True
        ReportViewer1.RefreshReport()

        ' Only paths longer than five characters trigger the silent export: "ab.pdf" (6) exports,
        ' but "a.pdf" (5) just shows the viewer.
        If nomArchivo.Length > 5 Then
            Me.Size = New Size(100, 100)
            Me.Visible = False
            Me.TopMost = False
            GenerarPDF(nomArchivo)
        End If


    End Sub
    Public Sub infoParametros(ByVal sender As Object, ByVal e As Microsoft.Reporting.WinForms.SubreportProcessingEventArgs)

        ' Set the datasource parameter for the first subreport
        Dim ds1 As New Microsoft.Reporting.WinForms.ReportDataSource
        ds1.Name = "Observaciones"
        ds1.Value = Observaciones
        e.DataSources.Add(ds1)

        ' Set the datasource parameter for the second subreport
        Dim ds2 As New Microsoft.Reporting.WinForms.ReportDataSource
        ds2.Name = "desglose_impuestos"
        ds2.Value = desgloseImpuestos
        e.DataSources.Add(ds2)
    End Sub

    Private Sub GenerarPDF(nomSalida As String)
        ' An existing file is removed first, so the output is always a fresh render.
        If System.IO.File.Exists(nomSalida) Then
            System.IO.File.Delete(nomSalida)
        End If

        Dim nomTipo, nomArchivo, nomExtension As String
        Dim warnings() As Microsoft.Reporting.WinForms.Warning
        Dim streamids() As String
        ' The whole PDF is rendered into memory; the mime type, encoding, extension, stream and
        ' warning outputs go unused.
        Dim Bytes As Byte() = ReportViewer1.LocalReport.Render("PDF", Nothing, nomTipo, nomExtension, nomArchivo, streamids, warnings)

        Dim stream As New System.IO.FileStream(nomSalida, System.IO.FileMode.Create)
        stream.Write(Bytes, 0, Bytes.Length)
        stream.Close()
        stream.Dispose()


        While System.IO.File.Exists(nomSalida) = False
        End While

        ' Closing here ends the hidden form once the file is on disk.
        Me.Close()
    End Sub

    Private Sub DatosListadosBindingSource_CurrentChanged(sender As Object, e As EventArgs) Handles DatosListadosBindingSource.CurrentChanged

    End Sub
End Class
