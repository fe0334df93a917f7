''' <summary>
''' Produces the work-order report for a sale: a GenerarListado builds its lists on a worker thread
''' while a wait form is shown. A frmGrafico then receives those lists and renders an RDLC resource
''' chosen from tipoVenta and tamaño. The result goes to a caller-given PDF, to a temporary PDF
''' opened externally, or to the on-screen viewer.
''' </summary>
Public Class MostrarReportTalleres
    Dim esperaReport As Utilidades.frmEspera
    Dim mCargarDatos As GenerarListado
    Dim mThreadCarga As Threading.Thread

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, tipoVenta As String, ByVal numeroVenta As Long, Optional nomArchivoPDF As String = "", Optional tamaño As String = "", Optional seccion As Integer = -1)
        mCargarDatos = New GenerarListado(bd)

        mCargarDatos.NumeroVentaImprimir = numeroVenta

        'PARAMETRIZO EL INFORME 
        Select Case tipoVenta
            Case "OrdenTrabajo"

                mCargarDatos.esPresupuesto = False

                ' The caller's seccion is handed to the loader here, and it is -1 when omitted.
                mCargarDatos.seccion = seccion
                mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoOrdenTrabajo)
        End Select

        mThreadCarga.Start()

        Espera(True)

        ' DoEvents keeps the wait form responsive while the loop polls the thread, and the result
        ' lists are read only after IsAlive turns False.
        Dim thraux As Boolean = True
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

        Dim nombreReport As String = "NotasAsunto"

        If (ModeloFactura2(bd) And tipoVenta = "Factura") = True Then nombreReport = "NotasAsunto2"
        ' OrdenTrabajo overrides the name set just above, so with A5 the resource becomes
        ' OrdenTrabajoA5Report.rdlc. A ticket size leaves the name unchanged.
        If tipoVenta = "OrdenTrabajo" Then nombreReport = "OrdenTrabajo"
        If tamaño = "A5" Then
            nombreReport &= "A5"
        ElseIf tamaño = "ticket" Then
        Else
        End If

        FORM.NombreRecursoRdlc = nombreReport & "Report.rdlc"

        Dim escala As Integer = UtilidadesReport.ObtenerEscala
        ' A blank or Nothing path chooses between a temporary PDF and the viewer. Otherwise the
        ' report is written straight to the given file without being shown.
        If nomArchivoPDF Is Nothing OrElse nomArchivoPDF.Trim.Length <= 0 Then
            If escala > 0 Or UtilidadesReport.MostrarEnPDF(bd) Then
                Dim tempPath As String = System.IO.Path.GetTempPath()
                ' The executable name up to its first dot, tipoVenta, the sale number and a fresh
                ' GUID are joined into a unique temp file name.
                Dim nomarchivopdf1 As String = Split(My.Computer.FileSystem.GetName(Application.ExecutablePath), ".")(0)
                Dim asignaNombre() As String = {nomarchivopdf1, tipoVenta, numeroVenta.ToString(), "", "", Guid.NewGuid().ToString(), ".pdf"}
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
    ''' Returns True only when the first configuration row has an indicador equal to True, and False
    ''' when no row exists.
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
    ''' The False branch closes the form created by the earlier True call.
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
