Imports Utilidades.Cadenas
Imports System.IO
Imports Microsoft.Reporting.WinForms

Public Class frmGrafico

    Public nomArchivo As String

    ' Ruta al Recurso a Procesar
    ' Debe ser al menos requerida
    Public NombreRecursoRdlc As String = ""

    Public tabla As New List(Of DatosListados)

    Public desgloseImpuestos As New List(Of DatosListados)

    Public Observaciones As New List(Of DatosListados)

    Private reportePreparado As Boolean = False

    Sub New()
        InitializeComponent()
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.AutoSize = True
        Me.ReportViewer1.Dock = DockStyle.None
    End Sub

    Private Sub frmGrafico_Nube_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.ReportViewer1.Dock = DockStyle.Fill

        PrepararReporte()
        Me.ReportViewer1.RefreshReport()

        ' A Nothing name compares as Nothing, so only a non-empty name exports and closes.
        If (nomArchivo?.Length > 0) Then
            ExportarPDFDirecto(nomArchivo)
            Me.Close()
        End If
    End Sub


    ' Prepara el reporte a procesar
    ' Si se llama mas de 1 vez, solo lo prepara una vez
    Public Sub PrepararReporte()

        If (reportePreparado) Then
            Exit Sub
        End If

        ' Monstrar error si no se definio el recurso a renderizar
        If (NombreRecursoRdlc?.Trim?.Length = 0) Then
            Throw New Exception("Nombre de recurso a procesar requerido.")
        End If


        ' Reset discards the resource and data source set in the designer, so both are assigned
        ' again below.
        Me.ReportViewer1.Reset()
        Me.ReportViewer1.ProcessingMode = ProcessingMode.Local
        Me.ReportViewer1.LocalReport.ReportEmbeddedResource = NombreRecursoRdlc

        Me.ReportViewer1.LocalReport.DataSources.Clear()
        Me.ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("Detalles", tabla))

        ' Removing before adding keeps repeated calls from attaching the handler twice, which
        ' would add each data source twice per subreport.
        RemoveHandler ReportViewer1.LocalReport.SubreportProcessing, New SubreportProcessingEventHandler(AddressOf infoParametros)

        ' Habilitar a registros de Configuracion que sean utilizados en el reporte
        AddHandler ReportViewer1.LocalReport.SubreportProcessing, New SubreportProcessingEventHandler(AddressOf infoParametros)

        ReportViewer1.LocalReport.EnableExternalImages = True

        ' Set only after every step succeeds; after an exception, the next call prepares again.
        reportePreparado = True
    End Sub


    ' Exporta a un archivo PDF, sin eventos
    ' Si el archivo existe, lo borra antes de sobreescribirlo
    Public Sub ExportarPDFDirecto(ByVal FileName As String)
        ' The old file is deleted before rendering, so a failed render leaves no file at all.
        If (IO.File.Exists(FileName)) Then
            IO.File.Delete(FileName)
        End If
        PrepararReporte()

        Dim Warnings() As Warning
        Dim StreamIds() As String
        Dim MimeType As String = ""
        Dim Encoding As String = ""
        Dim Extension As String = ""

        ' Exporamos a PDF
        Dim Bytes As Byte() = Me.ReportViewer1.LocalReport.Render("PDF", Nothing, MimeType, Encoding, Extension, StreamIds, Warnings)

        ' Salvamos el PDF a disco
        IO.File.WriteAllBytes(FileName, Bytes)
    End Sub


    ''' <summary>
    ''' Every subreport receives both data sources, whichever one is being processed; the names must
    ''' match the dataset names in the subreport definitions.
    ''' </summary>
    Public Sub infoParametros(ByVal sender As Object, ByVal e As Microsoft.Reporting.WinForms.SubreportProcessingEventArgs)


        'Establecemos el detalle de la factura
        Dim rsDetalles As New ReportDataSource()
        rsDetalles.Name = "DetallesListados"
        rsDetalles.Value = Me.Observaciones
        e.DataSources.Add(rsDetalles)

        Dim rsImpuestos As New ReportDataSource()
        rsImpuestos.Name = "DesgloseImp"
        rsImpuestos.Value = Me.desgloseImpuestos
        e.DataSources.Add(rsImpuestos)
    End Sub
End Class
