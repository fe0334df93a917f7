''' <summary>
''' Builds a credit-note report: a GenerarListado worker thread fills the rows, remarks and tax
''' breakdown, and CrearInforme waits for it while pumping messages. It then picks an RDLC resource
''' name from the page size and the loaded data, and either exports a PDF or shows the report form.
''' Both constructors go through CrearInforme, and the first one always passes esDevolucionProductos
''' as False. A panel and a one-second timer act as the wait indicator, and Espera toggles them
''' together.
''' </summary>
Public Class MostrarReportAbono
    Private mCargarDatos As GenerarListado
    Private mThreadCarga As System.Threading.Thread
    Private frEspera As System.Windows.Forms.Panel
    Private tmrEspera As System.Windows.Forms.Timer

    Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal numeroAbono As Long, ByVal posicionEspera As System.Drawing.Point, ByVal tamEspera As System.Drawing.Size, Optional ByVal nomArchivoPDF As String = "", Optional ByVal tamaño As String = "")
        'No será una devolucion
        Call CrearInforme(bd, numeroAbono, False, nomArchivoPDF, tamaño, tamEspera, posicionEspera)
    End Sub

    ''' <summary>
    ''' Same as the other constructor, but lets the caller mark the credit note as a product return.
    ''' </summary>
    Sub New(ByVal esDevolucionProductos As Boolean, ByVal bd As ConexionBD.ConexionBD, ByVal numeroAbono As Long, ByVal posicionEspera As System.Drawing.Point, ByVal tamEspera As System.Drawing.Size, Optional ByVal nomArchivoPDF As String = "", Optional ByVal tamaño As String = "")


        Call CrearInforme(bd, numeroAbono, esDevolucionProductos, nomArchivoPDF, tamaño, tamEspera, posicionEspera)

    End Sub

    Private Sub CrearInforme(ByVal bd As ConexionBD.ConexionBD, ByVal numeroAbono As Long, ByVal esDevolucionProductos As Boolean, ByVal nomArchivoPdf As String, ByVal tamaño As String, ByVal tamEspera As System.Drawing.Size, ByVal posicionEspera As System.Drawing.Point)
        frEspera = New System.Windows.Forms.Panel
        tmrEspera = New System.Windows.Forms.Timer
        ' Ticks every second; Espera(True) enables it again and Espera(False) stops it.
        tmrEspera.Interval = 1000
        tmrEspera.Enabled = True
        frEspera.Size = tamEspera
        frEspera.Location = posicionEspera
        mCargarDatos = New GenerarListado(bd)

        'Establecer si es una devolucion
        mCargarDatos.esDevolucionProductos = esDevolucionProductos

        ' Set before Start, because CrearListadoAbono takes no parameters and reads these fields
        ' from the loader.
        mCargarDatos.NumeroAbonoImprimir = numeroAbono
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoAbono)
        mThreadCarga.Start()

        Espera(True)

        'Hasta que no termine el thread de carga
        Dim continuarEspera As Boolean = True
        ' Waits for the loader thread with DoEvents so the UI keeps responding, and hides the wait
        ' indicator on the pass where the thread is found finished.
        Do
            continuarEspera = mThreadCarga.IsAlive

            ' We give time to the OS so
            ' it can interact with us
            System.Windows.Forms.Application.DoEvents()

            If continuarEspera = False Then
                Call Espera(False)

            End If
        Loop While continuarEspera

        Dim mustrarInforme As New frmGrafico
        mustrarInforme.tabla = mCargarDatos.listaResultado
        mustrarInforme.Observaciones = mCargarDatos.listaObservaciones
        mustrarInforme.desgloseImpuestos = mCargarDatos.listaSubInforme
        mustrarInforme.nomArchivo = nomArchivoPdf
        Dim NombreInforme As String
        ' The name is assembled from parts. For example, "A4" with a non-empty tax breakdown and
        ' TieneIRPF gives "ImpresionVentas.ReportAbonoA4ImpuestosIRPF", while a non-A4 size with
        ' neither gives just "ImpresionVentas.ReportAbono".
        NombreInforme = "ImpresionVentas.ReportAbono"
        If tamaño = "A4" Then
            NombreInforme = NombreInforme & "A4"
            ' listaSubInforme must not be Nothing at this point, because its Count is read
            ' directly.
            If mustrarInforme.desgloseImpuestos.Count > 0 Then
                NombreInforme = NombreInforme & "Impuestos"
            End If

            If mCargarDatos.TieneIRPF Then
                NombreInforme = NombreInforme & "IRPF"
            End If
        Else
            If mustrarInforme.desgloseImpuestos.Count > 0 Then
                NombreInforme = NombreInforme & "Impuestos"
            End If
            If mCargarDatos.TieneIRPF Then
                NombreInforme = NombreInforme & "IRPF"
            End If
        End If
        mustrarInforme.NombreRecursoRdlc = NombreInforme & "Report.rdlc"

        ' Used here only as a flag, since any value above zero sends the report down the PDF path.
        Dim modoExportar As Integer = UtilidadesReport.ObtenerEscala()

        ' A file name from the caller takes priority: the PDF is written there and no viewer is
        ' opened.
        If (nomArchivoPdf IsNot Nothing AndAlso nomArchivoPdf.Trim.Length > 0) Then
            'Llamada para que genere el pdf
            mustrarInforme.ExportarPDFDirecto(nomArchivoPdf)
        Else
            ' VB's Or does not short-circuit, so MostrarEnPDF(bd) is evaluated even when
            ' modoExportar is already positive.
            If modoExportar > 0 Or UtilidadesReport.MostrarEnPDF(bd) Then
                Dim carpetaTemp As String = System.IO.Path.GetTempPath

                ' The GUID keeps each export distinct. For example, credit note 42 becomes
                ' Abono_42_ followed by a new GUID and .pdf inside the temp folder.
                Dim partesNombre() As String = {"Abono_", numeroAbono.ToString, "_", Guid.NewGuid.ToString("D"), ".pdf"}
                Dim nomArchivoSalida As String = IO.Path.Combine(carpetaTemp, String.Concat(partesNombre))

                'Llamada para que genere el pdf
                mustrarInforme.ExportarPDFDirecto(nomArchivoSalida)

                Dim info As New System.Diagnostics.ProcessStartInfo
                info.FileName = nomArchivoSalida
                ' With shell execute on, the PDF opens in whatever application is associated with
                ' .pdf, instead of being run as a program.
                info.UseShellExecute = True

                System.Diagnostics.Process.Start(info)
            Else
                mustrarInforme.ReportViewer1.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)
                mustrarInforme.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the panel and starts or stops the timer together, so the two always change
    ''' state at the same time.
    ''' </summary>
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
