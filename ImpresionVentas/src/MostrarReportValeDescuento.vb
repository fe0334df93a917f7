''' <summary>
''' Prints a discount voucher tied to a sale. The constructor copies the voucher values onto a
''' GenerarListado and runs CrearListadoValeDescuento on a worker thread while a wait form is shown.
''' The resulting lists then fill a frmGrafico using the ImprimirVale RDLC resource, which is
''' exported to a given PDF, opened as a temporary PDF, or shown in the viewer.
''' </summary>
Public Class MostrarReportValeDescuento
    Dim esperaReport As Utilidades.frmEspera
    Dim mCargarDatos As GenerarListado
    Dim mThreadCarga As Threading.Thread

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, tipoVenta As String, ByVal numeroVenta As Long, ByVal numvale As Long, ByVal Descuento As Double, ByVal FechaHasta As String, ByVal minproximaCompra As Double, Optional nomArchivoPDF As String = "", Optional tamaño As String = "", Optional seccion As Integer = -1)
        mCargarDatos = New GenerarListado(bd)
        ' All voucher values are set on the loader before the thread starts, because the thread is
        ' started with no argument and reads them from the loader.
        mCargarDatos.NumeroVentaImprimir = numeroVenta
        mCargarDatos.numvale = numvale
        mCargarDatos.Descuento = Descuento
        mCargarDatos.FechaHasta = FechaHasta
        mCargarDatos.minproximaCompra = minproximaCompra

        ' The sale number also serves as the credit-note number for the loader.
        mCargarDatos.NumeroAbonoImprimir = numeroVenta
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoValeDescuento)
        mThreadCarga.Start()
        Espera(True)
        Dim thraux As Boolean = True
        ' Polling IsAlive with DoEvents keeps the wait form painted, and the lists below are read
        ' only after the loader has finished.
        Do
            thraux = mThreadCarga.IsAlive
            System.Windows.Forms.Application.DoEvents()

            If thraux = False Then
                Espera(False)
                Exit Do
            End If
        Loop

        'COMPROBAR QUE RDCL MOSTRAR
        Dim FORM As New frmGrafico
        FORM.tabla = mCargarDatos.listaResultado
        FORM.Observaciones = mCargarDatos.listaObservaciones
        FORM.desgloseImpuestos = mCargarDatos.listaSubInforme

        FORM.nomArchivo = nomArchivoPDF

        Dim nombreReport As String = "ImprimirVale"

        FORM.NombreRecursoRdlc = nombreReport & "Report.rdlc"

        Dim escala As Integer = UtilidadesReport.ObtenerEscala
        ' Without a target path, the report either becomes a uniquely named temp PDF opened by the
        ' shell or appears in the print-layout viewer. With a path, it is only written to that
        ' file.
        If nomArchivoPDF Is Nothing OrElse nomArchivoPDF.Trim.Length <= 0 Then
            If escala > 0 Or UtilidadesReport.MostrarEnPDF(bd) Then
                Dim tempPath As String = System.IO.Path.GetTempPath()
                Dim nomarchivopdf1 As String = Split(My.Computer.FileSystem.GetName(Application.ExecutablePath), ".")(0)
                Dim asignaNombre() As String = {nomarchivopdf1, tipoVenta, numeroVenta.ToString(), "", "", System.Guid.NewGuid().ToString(), ".pdf"}
                Dim PdfTempFile As String = System.IO.Path.Combine(tempPath, String.Concat(asignaNombre))
                FORM.ExportarPDFDirecto(PdfTempFile)

                Dim display As New ProcessStartInfo

                display.FileName = PdfTempFile
                display.UseShellExecute = True

                Dim start As Process
                start = Process.Start(display)
            Else
                FORM.ReportViewer1.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)
                FORM.Show()
            End If
        Else
            FORM.ExportarPDFDirecto(nomArchivoPDF)
        End If
    End Sub


    ''' <summary>
    ''' Returns True only when the first configuration row's indicador equals True, and False when
    ''' there is no row.
    ''' </summary>
    Private Function ModeloFactura2(bd As ConexionBD.ConexionBD) As Boolean
        ModeloFactura2 = False
        Dim sql As String = "Select indicador from configuracion where Codigo = 'VARIOS' And Clave Like 'FACTURA2'"
        Dim res2 As DataTableReader = bd.ConsultaBD_DataTableReader(sql)

        If res2.Read Then
            If res2.Item("indicador") = True Then
                ModeloFactura2 = True
            End If
        End If
    End Function

    ''' <summary>
    ''' True opens a new wait form, and False closes the one stored in esperaReport.
    ''' </summary>
    Private Sub Espera(ByVal activar As Boolean)
        If activar Then
            esperaReport = New Utilidades.frmEspera("Se estan cargando los datos...")
            esperaReport.Show()
        Else
            esperaReport.Cerrar()
        End If
    End Sub
End Class
