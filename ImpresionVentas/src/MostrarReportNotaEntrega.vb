''' <summary>
''' Builds a printable sale document for one of several tipoVenta keys and either saves it as a PDF
''' or shows it. The constructor sets up a GenerarListado for the sale type and runs the matching
''' list-building method on a worker thread while a wait form stays on screen. It then passes the
''' resulting lists to a frmGrafico and picks that form's RDLC resource from tipoVenta and tamaño.
''' Espera(True) must run before Espera(False), because closing reuses the wait form that opening
''' created.
''' </summary>
Public Class MostrarReportNotaEntrega
    Dim esperaReport As Utilidades.frmEspera
    Dim mCargarDatos As GenerarListado
    Dim mThreadCarga As Threading.Thread

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, tipoVenta As String, ByVal numeroVenta As Long, Optional nomArchivoPDF As String = "", Optional tamaño As String = "", Optional seccion As Integer = -1)
        mCargarDatos = New GenerarListado(bd)

        mCargarDatos.NumeroVentaImprimir = numeroVenta

        'PARAMETRIZO EL INFORME 
        Select Case tipoVenta
            Case "FacturaNotaEntrega"
                mCargarDatos.esPresupuesto = False

                If UCase(bd.conexion.ConnectionString).Contains("CLIENTEDEMO") Then
                    mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoNotaEntrega)
                Else
                    mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoNotaEntrega)
                End If

            Case "AlbaranNotaEntrega"
                'imprimo solo el albaran mediante el informe del albaran
                mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoNotaEntregaAlbaran)

            Case "PresupuestoNotaEntrega"
                mCargarDatos.esPresupuesto = True

                If UCase(bd.conexion.ConnectionString).Contains("CLIENTEDEMO") Then

                    mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoNotaEntrega)
                Else
                    mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoNotaEntrega)
                End If
            ' The same number is passed to the loader as both the sale number and the credit-note
            ' number.
            Case "AbonoNotaEntrega"
                mCargarDatos.NumeroAbonoImprimir = numeroVenta
                mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoNotaEntrega)
            Case "FacturaProforma"
                mCargarDatos.esPresupuesto = True
                mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoNotaEntrega)
            ' Orders are loaded with esPresupuesto set and with seccion fixed at 1.
            Case "Pedido"
                mCargarDatos.esPresupuesto = True
                mCargarDatos.seccion = 1
                mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoNotaEntrega)
        End Select

        mThreadCarga.Start()

        Espera(True)

        ' The loop polls IsAlive and calls DoEvents so the UI thread keeps painting the wait form,
        ' and it exits only once the loader has stopped, so the lists read below are complete.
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

        Dim nombreReport As String = "NotaEntrega"

        ' Variant 2 needs both the FACTURA2 configuration flag and a tipoVenta of exactly Factura.
        If (ModeloFactura2(bd) And tipoVenta = "Factura") = True Then nombreReport = "NotaEntrega2"
        If tipoVenta = "PresupuestoNotaEntrega" Then nombreReport = "Presupuestos"

        ' For example, PresupuestoNotaEntrega with A5 gives PresupuestosA5Report.rdlc, while
        ' ticket replaces any earlier name and always yields TicketNotaEntregaReport.rdlc.
        If tamaño = "A5" Then
            nombreReport &= "A5"
        ElseIf tamaño = "ticket" Then
            nombreReport = "TicketNotaEntrega"
        Else
        End If

        FORM.NombreRecursoRdlc = nombreReport & "Report.rdlc"

        Dim escala As Integer = UtilidadesReport.ObtenerEscala
        ' With a blank or Nothing path, the code chooses between a temporary PDF and the in-app
        ' viewer. A supplied path is only written, and nothing is shown.
        If nomArchivoPDF Is Nothing OrElse nomArchivoPDF.Trim.Length <= 0 Then
            If escala > 0 Or UtilidadesReport.MostrarEnPDF(bd) Then
                Dim tempPath As String = System.IO.Path.GetTempPath()
                ' For example, Ventas.exe, Pedido and sale 123 give VentasPedido123 followed by a
                ' new GUID and .pdf in the temp folder, so repeat prints of one sale never share a
                ' file name.
                Dim nomarchivopdf1 As String = Split(My.Computer.FileSystem.GetName(Application.ExecutablePath), ".")(0)
                Dim asignaNombre() As String = {nomarchivopdf1, tipoVenta, numeroVenta.ToString(), "", "", System.Guid.NewGuid().ToString(), ".pdf"}
                Dim PdfTempFile As String = System.IO.Path.Combine(tempPath, String.Concat(asignaNombre))
                FORM.ExportarPDFDirecto(PdfTempFile)

                Dim display As New ProcessStartInfo

                display.FileName = PdfTempFile
                ' Shell execute opens the PDF in whatever application the system associates with
                ' .pdf.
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
    ''' Reads only the first row of the configuration query and returns True when its indicador
    ''' equals True. If no row comes back, it returns False.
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
    ''' True creates and shows a new wait form, and False closes the one held in esperaReport.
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
