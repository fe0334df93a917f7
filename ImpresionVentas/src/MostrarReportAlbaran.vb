' Builds a delivery-note report for one record number on a background GenerarListado thread and
' passes the lists it produced to a frmGrafico. Both constructors lead into CrearInforme, which
' shows the wait panel and polls the thread until it ends before reading any result list. The
' embedded RDLC name is assembled from the paper size, the tax-breakdown row count and the IRPF
' flag. Output goes to a named PDF, to a temporary PDF opened by the shell, or to an on-screen
' preview.
Imports System.Drawing
Imports System.Windows.Forms
Imports ConexionBD
Imports Utilidades

Public Class MostrarReportAlbaran
    ''' <summary>
    ''' Filled by the worker thread; its lists are read only after that thread has ended.
    ''' </summary>
    Dim mCargarDatos As GenerarListado
    Dim mThreadCarga As Threading.Thread
    Dim frEspera As Panel
    Dim tmrEspera As Timer

    Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal numeroAbono As Long, ByVal posicionEspera As Point, ByVal tamEspera As Size, Optional nomArchivoPDF As String = "", Optional ByVal tamaño As String = "")
        ''SEGUN TU TIPO DE VENTA SACA UN LISTADO U OTRO
        CrearInforme(bd, numeroAbono, False, nomArchivoPDF, tamaño, tamEspera, posicionEspera)

    End Sub

    Sub New(ByVal esDevolucionProductos As Boolean, ByVal bd As ConexionBD.ConexionBD, ByVal numeroAbono As Long, ByVal posicionEspera As Point, ByVal tamEspera As Size, Optional nomArchivoPDF As String = "", Optional ByVal tamaño As String = "")
        ''SEGUN TU TIPO DE VENTA SACA UN LISTADO U OTRO
        CrearInforme(bd, numeroAbono, esDevolucionProductos, nomArchivoPDF, tamaño, tamEspera, posicionEspera)

    End Sub

    Private Sub CrearInforme(ByVal bd As ConexionBD.ConexionBD, ByVal numeroAbono As Long, ByVal esDevolucionProductos As Boolean, ByVal nomArchivoPdf As String, ByVal tamaño As String, ByVal tamEspera As Size, ByVal posicionEspera As Point)
        frEspera = New Panel
        tmrEspera = New System.Windows.Forms.Timer
        tmrEspera.Interval = 1
        tmrEspera.Enabled = True
        frEspera.Size = tamEspera
        frEspera.Location = posicionEspera
        mCargarDatos = New GenerarListado(bd)
        mCargarDatos.esDevolucionProductos = esDevolucionProductos
        mCargarDatos.NumeroAbonoImprimir = numeroAbono
        ' The properties are assigned before Start so they are in place before CrearListadoAlbaran
        ' runs on the new thread.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoAlbaran)
        mThreadCarga.Start()
        Espera(True)
        Dim hilovivo As Boolean = True
        ' Busy-wait that keeps the UI message pump running; the iteration that first sees the
        ' thread dead hides the wait panel once and then exits, so the lists read below are
        ' complete.
        Do
            hilovivo = mThreadCarga.IsAlive
            Application.DoEvents()
            If hilovivo = False Then
                Espera(False)
            End If
        Loop While hilovivo = True

        
        Dim mForm = New frmGrafico()
        mForm.tabla = mCargarDatos.listaResultado
        ''Cargamos la lista de observaciones
        mForm.Observaciones = mCargarDatos.listaObservaciones
        mForm.desgloseImpuestos = mCargarDatos.listaSubInforme
        mForm.nomArchivo = nomArchivoPdf

        Dim nombreRdlc As String = "ImpresionVentas.ReportesNew.RptAlbaranSinLogo"

        ' Example: A4 with 60 breakdown rows and IRPF gives RptAlbaranSinLogoA42IRPF, while any
        ' other size with 45 rows and no IRPF gives RptAlbaranSinLogo2; the row threshold is 57
        ' for A4 and 40 otherwise.
        If tamaño = "A4" Then
            nombreRdlc += "A4"
            If mForm.desgloseImpuestos.Count > 57 Then nombreRdlc += "2"

            If mCargarDatos.TieneIRPF Then nombreRdlc += "IRPF"
        Else
            If mForm.desgloseImpuestos.Count > 40 Then nombreRdlc += "2"

            If mCargarDatos.TieneIRPF Then nombreRdlc += "IRPF"
        End If
        mForm.NombreRecursoRdlc = nombreRdlc & ".rdlc"

        Dim tieneCodigoBarras As Integer = UtilidadesReport.ObtenerEscala()

        ' An explicit file name takes priority over every other output, and a null or blank name
        ' falls through to the next checks.
        If Not nomArchivoPdf Is Nothing AndAlso nomArchivoPdf.Trim.Length > 0 Then
            mForm.ExportarPDFDirecto(nomArchivoPdf)
        ElseIf tieneCodigoBarras > 0 Or UtilidadesReport.MostrarEnPDF(bd) Then
            Dim pdfPath As String = System.IO.Path.GetTempPath()
            ' A new GUID keeps repeated prints of the same number from colliding in the temp
            ' folder.
            Dim path() As String = {"ALB_", numeroAbono.ToString(), "_", Guid.NewGuid.ToString("D"), ".pdf"}
            Dim nombreArchivoPDF As String = System.IO.Path.Combine(pdfPath, String.Concat(path))
            mForm.ExportarPDFDirecto(nombreArchivoPDF)
            Dim startInfo As New System.Diagnostics.ProcessStartInfo
            startInfo.FileName = nombreArchivoPDF
            startInfo.UseShellExecute = True
            System.Diagnostics.Process.Start(startInfo)
        Else
            mForm.ReportViewer1.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)
            mForm.Show()
        End If


    End Sub

    Private Sub Espera(ByVal activar As Boolean)
        If activar Then
            frEspera.Visible = True
            tmrEspera.Enabled = True
        Else
            frEspera.Visible = False
            tmrEspera.Enabled = False
        End If
    End Sub

End Class
