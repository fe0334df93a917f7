' Runs the general listings for this form: each click handler checks access with
' ObtenerCodigoTabla on the button's Tag, asks for filters through modal dialogs, fills a new
' GenerarListado and runs one of its listing methods on a background thread. While the worker
' runs, the handler loops on IsAlive with Application.DoEvents and shows the progress bar through
' BarraProgreso. Afterwards some handlers put listaResultado into a frmGrafico_Nube with an
' embedded report, or show the no-data panel; the rest only clear tooltips. The fields
' _GenerarListado and hilo are shared by all handlers and replaced on every run, so handlers keep
' local copies of their own thread and listing. The Load handler colours the header labels and may
' create a report file and open an installer dialog.
Imports ConexionBD
Imports System.Data.SqlClient
Imports Utilidades
Imports System.Threading
Imports System.IO
Imports Redimensionar
Imports System.Drawing.Drawing2D
Imports PermisosEmpleado

Partial Public Class frmListadosGenerales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed as the fifth argument to every frmFechas dialog; nothing in this part changes it.
    ''' </summary>
    Private _AcsesoTotal As Boolean
    Private _Utilidades As Utilidades1
    Private _Colores As Redimensionar.Colorear
    ''' <summary>
    ''' Used by the Load handler as a folder under the drive root: with "Informes" the checked path
    ''' is "\Informes\FacturasPV2.rdlc".
    ''' </summary>
    Private _reportdefinitionpath As String
    Private _ConexionBD As ConexionBD.ConexionBD
    ''' <summary>
    ''' Replaced by a fresh instance on every run so filters and results from an earlier listing
    ''' never carry over.
    ''' </summary>
    Private _GenerarListado As GenerarListado
    ''' <summary>
    ''' Holds the most recently started worker; another click during a DoEvents loop can overwrite
    ''' it.
    ''' </summary>
    Private hilo As Thread

    ''' <summary>
    ''' Made visible, together with enabling tmrNoHayDatos, when a listing finishes with no rows.
    ''' </summary>
    Friend WithEvents frNoHayDatos As Panel
    Friend WithEvents tmrNoHayDatos As System.Windows.Forms.Timer
    Friend WithEvents Label9 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Label2 As Label

    ''' <summary>
    ''' Sales listing: it sets tipoVenta "Ventas" and takes the listing title from Button4 rather
    ''' than from the clicked control. Nothing is shown here once the worker ends; only the two
    ''' tooltips are cleared. sender is Object, so Tag and text are resolved by late binding at run
    ''' time.
    ''' </summary>
    Private Sub Kla_Click(sender As Object, e As EventArgs) Handles cmdVentas.Click
        Dim tipoVenta As String = "Ventas"
        ' A False result ends the handler with no dialog and no worker.
        If ObtenerCodigoTabla(sender.Tag) Then
            ' Replace removes every " - ": "Listado - Ventas" becomes "ListadoVentas".
            Dim fechas As New frmFechas(_ConexionBD, _Utilidades, sender.text.Replace(" - ", ""), False, _AcsesoTotal, False, False)
            If fechas.ShowDialog = Windows.Forms.DialogResult.OK Then
                _GenerarListado = New GenerarListado(_ConexionBD)
                _GenerarListado.desde = fechas.desde
                _GenerarListado.hasta = fechas.hasta
                _GenerarListado.TituloListado = Button4.Text.Replace(" - ", "")
                _GenerarListado.tipoVenta = tipoVenta
                ' The delegate binds to the instance just built, so the worker keeps filling that
                ' object even if the field is later reassigned.
                hilo = New System.Threading.Thread(AddressOf _GenerarListado.CrearListadoFacturas_GrabandoInformes)
                hilo.Start()
                BarraProgreso(True)
                Dim HiloAV As Boolean = True
                Dim hiloListado As Thread = hilo
                ' Polls the worker and pumps messages with DoEvents so the form keeps repainting.
                ' Other clicks can therefore run inside this loop and replace hilo and
                ' _GenerarListado, so this loop reads its own thread from a local.
                Do While (HiloAV = True)
                    HiloAV = hiloListado.IsAlive
                    Application.DoEvents()
                    If HiloAV = False Then
                        ' BarraProgreso(False) runs on the pass that sees the thread finished; the
                        ' loop then exits on its next check.
                        BarraProgreso(False)
                    End If
                Loop
                ' Runs only after the worker has ended, so the tooltips are reset once the listing
                ' is complete.
                CambiarTooltip("NOMBRE", "")
                CambiarTooltip("NOMBRE_OTROS", "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deleted-sales listing: it runs CrearListadoVentasEliminadas and shows RptVentasEliminadas
    ''' when the result has rows. Local copies of the thread and the listing keep this run's result
    ''' even if another click replaces the shared fields meanwhile.
    ''' </summary>
    Private Sub Repor1_Click(sender As Object, e As EventArgs) Handles cmdventaseliminadas.Click
        Dim tipoVenta As String = "Ventas"
        If ObtenerCodigoTabla(sender.Tag) Then
            Dim fechas As New frmFechas(_ConexionBD, _Utilidades, sender.text.Replace(" - ", ""), False, _AcsesoTotal, False, False)
            If fechas.ShowDialog = Windows.Forms.DialogResult.OK Then
                _GenerarListado = New GenerarListado(_ConexionBD)
                _GenerarListado.desde = fechas.desde
                _GenerarListado.hasta = fechas.hasta
                _GenerarListado.TituloListado = Button3.Text.Replace(" - ", "")
                _GenerarListado.tipoVenta = tipoVenta
                hilo = New System.Threading.Thread(AddressOf _GenerarListado.CrearListadoVentasEliminadas)
                Dim hiloPropio As Thread = hilo
                Dim listadoPropio As GenerarListado = _GenerarListado
                hilo.Start()
                BarraProgreso(True)
                Dim HiloAV As Boolean = True
                Do While (HiloAV = True)
                    HiloAV = hiloPropio.IsAlive
                    Application.DoEvents()
                    If HiloAV = False Then
                        BarraProgreso(False)
                    End If
                Loop
                ' Puts this run's listing back into the field, because a click handled inside the
                ' DoEvents loop may have replaced it.
                _GenerarListado = listadoPropio
                ' listaResultado is read only after the worker has stopped, so the UI thread never
                ' reads it while it is being filled.
                If _GenerarListado.listaResultado.Count > 0 Then

                    Dim informes As New frmGrafico_Nube
                    informes.tabla = _GenerarListado.listaResultado
                    ' This is a resource name, so it has to match the embedded .rdlc's
                    ' namespace-qualified name exactly.
                    informes.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados.RptVentasEliminadas.rdlc"
                    informes.Show()
                Else
                    ' No rows: the panel is shown and the timer started instead of opening an
                    ' empty report.
                    Me.frNoHayDatos.Visible = True
                    Me.tmrNoHayDatos.Enabled = True
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Creates the file empty, or truncates it if it already exists, and closes it at once so the
    ''' handle is not held. It returns False on any exception, such as a missing folder or no write
    ''' permission, and True otherwise.
    ''' </summary>
    Function crearArchivo(ByVal nombre As String) As Boolean
        Dim completo As Boolean = True
        Try
            Dim fs As FileStream = File.Create(nombre)
            fs.Close()
        Catch ex As Exception
            completo = False
        End Try
        Return completo
    End Function

    ''' <summary>
    ''' Totalised time-control listing: an employee filter dialog (third argument False) comes
    ''' first, then the date dialog. Cancelling either one stops the handler before any worker
    ''' starts.
    ''' </summary>
    Private Sub btControl_Horario_Click(sender As Object, e As EventArgs) Handles cmdControlHorario.Click
        If ObtenerCodigoTabla(sender.Tag) Then
            Dim filtroEmp As New frmFiltroEmpleados(_ConexionBD, _Utilidades, False)
            If filtroEmp.ShowDialog = Windows.Forms.DialogResult.OK Then

                Dim fechas As New frmFechas(_ConexionBD, _Utilidades, sender.text, False, _AcsesoTotal, False, False)
                If fechas.ShowDialog = Windows.Forms.DialogResult.OK Then
                    _GenerarListado = New GenerarListado(_ConexionBD)
                    ' The filter field and code are copied before the thread starts; the worker
                    ' reads them from the instance, not from the dialog.
                    _GenerarListado.filtroempleados = filtroEmp.campoFiltro
                    _GenerarListado.codfiltroempleados = filtroEmp.codigoFiltro
                    _GenerarListado.desde = fechas.desde
                    _GenerarListado.hasta = fechas.hasta
                    hilo = New System.Threading.Thread(AddressOf _GenerarListado.CrearListadoControlHorarioTotalizado)
                    Dim hiloPropio As Thread = hilo
                    Dim listadoPropio As GenerarListado = _GenerarListado
                    hilo.Start()
                    BarraProgreso(True)
                    Dim HiloAV As Boolean = True
                    Do While (HiloAV = True)
                        HiloAV = hiloPropio.IsAlive
                        Application.DoEvents()
                        If HiloAV = False Then
                            BarraProgreso(False)
                        End If
                    Loop
                    _GenerarListado = listadoPropio
                    ' An empty result shows the no-data panel instead of PT_EmpleadosHorario.
                    If _GenerarListado.listaResultado.Count > 0 Then
                        Dim informes As New frmGrafico_Nube
                        informes.tabla = _GenerarListado.listaResultado
                        informes.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados.PT_EmpleadosHorario.rdlc"
                        informes.Show()
                    Else
                        Me.frNoHayDatos.Visible = True
                        Me.tmrNoHayDatos.Enabled = True
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as btControl_Horario_Click, but the employee filter is built with True, the worker
    ''' runs CrearListadosCronologia and the report is Cronologia.rdlc.
    ''' </summary>
    Private Sub mnControl_Horario_Click_1(sender As Object, e As EventArgs) Handles cmdCronologia.Click
        If ObtenerCodigoTabla(sender.Tag) Then
            Dim filtroEmp As New frmFiltroEmpleados(_ConexionBD, _Utilidades, True)
            If filtroEmp.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim fechas As New frmFechas(_ConexionBD, _Utilidades, sender.text, False, _AcsesoTotal, False, False)
                If fechas.ShowDialog = Windows.Forms.DialogResult.OK Then
                    _GenerarListado = New GenerarListado(_ConexionBD)
                    _GenerarListado.filtroempleados = filtroEmp.campoFiltro
                    _GenerarListado.codfiltroempleados = filtroEmp.codigoFiltro
                    _GenerarListado.desde = fechas.desde
                    _GenerarListado.hasta = fechas.hasta
                    hilo = New System.Threading.Thread(AddressOf _GenerarListado.CrearListadosCronologia)
                    Dim hiloPropio As Thread = hilo
                    Dim listadoPropio As GenerarListado = _GenerarListado
                    hilo.Start()
                    BarraProgreso(True)
                    Dim HiloAV As Boolean = True
                    Do While (HiloAV = True)
                        HiloAV = hiloPropio.IsAlive
                        Application.DoEvents()
                        If HiloAV = False Then
                            BarraProgreso(False)
                        End If
                    Loop
                    _GenerarListado = listadoPropio
                    If _GenerarListado.listaResultado.Count > 0 Then
                        Dim informes As New frmGrafico_Nube
                        informes.tabla = _GenerarListado.listaResultado
                        informes.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados.Cronologia.rdlc"
                        informes.Show()
                    Else
                        Me.frNoHayDatos.Visible = True
                        Me.tmrNoHayDatos.Enabled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same inputs and worker as btControl_Horario_Click, but it opens the PT_EmpleadosHorario
    ''' viewer whatever the row count.
    ''' </summary>
    Private Sub tdasCronologia_Click(sender As Object, e As EventArgs)
        If ObtenerCodigoTabla(sender.Tag) Then
            Dim filtroEmp As New frmFiltroEmpleados(_ConexionBD, _Utilidades, False)
            If filtroEmp.ShowDialog = Windows.Forms.DialogResult.OK Then

                Dim fechas As New frmFechas(_ConexionBD, _Utilidades, sender.text, False, _AcsesoTotal, False, False)
                If fechas.ShowDialog = Windows.Forms.DialogResult.OK Then
                    _GenerarListado = New GenerarListado(_ConexionBD)
                    _GenerarListado.filtroempleados = filtroEmp.campoFiltro
                    _GenerarListado.codfiltroempleados = filtroEmp.codigoFiltro
                    _GenerarListado.desde = fechas.desde
                    _GenerarListado.hasta = fechas.hasta
                    hilo = New System.Threading.Thread(AddressOf _GenerarListado.CrearListadoControlHorarioTotalizado)
                    Dim hiloPropio As Thread = hilo
                    Dim listadoPropio As GenerarListado = _GenerarListado
                    hilo.Start()
                    BarraProgreso(True)
                    Dim HiloAV As Boolean = True
                    Do While (HiloAV = True)
                        HiloAV = hiloPropio.IsAlive
                        Application.DoEvents()
                        If HiloAV = False Then
                            BarraProgreso(False)
                        End If
                    Loop
                    _GenerarListado = listadoPropio
                    ' Opened even when listaResultado is empty, since no Count check comes before
                    ' it.
                    Dim informes As New frmGrafico_Nube
                    informes.tabla = _GenerarListado.listaResultado
                    informes.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados.PT_EmpleadosHorario.rdlc"
                    informes.Show()
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Load handler: Label9, Label2, Label24 and the form take the bar colour from _Colores with
    ''' white text. For one kind of connection it also makes sure a report definition file exists.
    ''' </summary>
    Private Sub ConfigurarFormGeneral(sender As Object, e As EventArgs) Handles Me.Load
        Me.Label9.ForeColor = Color.White
        Me.Label9.BackColor = _Colores.ObtenerColor_Barras
        Me.Label2.ForeColor = Color.White
        Me.Label2.BackColor = _Colores.ObtenerColor_Barras
        Me.Label24.ForeColor = Color.White
        Me.Label24.BackColor = _Colores.ObtenerColor_Barras
        Me.BackColor = _Colores.ObtenerColor_Barras
        ' LCase makes the Contains test case-insensitive on the connection string.
        If LCase(_ConexionBD.conexion.ConnectionString).Contains("lanmeno") Then
            If Not IO.File.Exists("\" & _reportdefinitionpath & "\FacturasPV2.rdlc") Then
                ' The empty file is created before the installer opens, so on later loads the
                ' Exists check passes and the installer is not shown again; crearArchivo's result
                ' is not checked.
                crearArchivo("\" & _reportdefinitionpath & "\FacturasPV2.rdlc")
                Dim instalar As New frmInstalarReport
                ' Modal, so loading continues only after the installer dialog closes.
                instalar.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stock listing with tipoMov "Stocks". It sets no title and shows no report; after the worker
    ''' ends only the NOMBRE tooltip is cleared. Only the thread is kept in a local, since nothing
    ''' reads the listing afterwards.
    ''' </summary>
    Private Sub Rol2_Click(sender As Object, e As EventArgs)
        If ObtenerCodigoTabla(sender.Tag) Then
            Dim fechas As New frmFechas(_ConexionBD, _Utilidades, sender.text, False, _AcsesoTotal, False, False)
            If fechas.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim tipoMov As String = "Stocks"
                _GenerarListado = New GenerarListado(_ConexionBD)
                _GenerarListado.tipoMov = tipoMov
                _GenerarListado.desde = fechas.desde
                _GenerarListado.hasta = fechas.hasta
                ' CrearListadoStock runs on the instance just configured with tipoMov and the date
                ' range.
                hilo = New System.Threading.Thread(AddressOf _GenerarListado.CrearListadoStock)
                Dim hiloPropio As Thread = hilo
                hilo.Start()
                BarraProgreso(True)
                Dim HiloAV As Boolean = True
                Do While (HiloAV = True)
                    HiloAV = hiloPropio.IsAlive
                    Application.DoEvents()
                    If HiloAV = False Then
                        BarraProgreso(False)
                    End If
                Loop
                CambiarTooltip("NOMBRE", "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Rol2_Click: a stock listing for the chosen dates, followed by the NOMBRE
    ''' tooltip reset.
    ''' </summary>
    Private Sub Bka_Click(sender As Object, e As EventArgs)
        If ObtenerCodigoTabla(sender.Tag) Then
            Dim fechas As New frmFechas(_ConexionBD, _Utilidades, sender.text, False, _AcsesoTotal, False, False)
            If fechas.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim tipoMov As String = "Stocks"
                _GenerarListado = New GenerarListado(_ConexionBD)
                _GenerarListado.tipoMov = tipoMov
                _GenerarListado.desde = fechas.desde
                _GenerarListado.hasta = fechas.hasta
                hilo = New System.Threading.Thread(AddressOf _GenerarListado.CrearListadoStock)
                Dim hiloPropio As Thread = hilo
                hilo.Start()
                BarraProgreso(True)
                Dim HiloAV As Boolean = True
                Do While (HiloAV = True)
                    HiloAV = hiloPropio.IsAlive
                    Application.DoEvents()
                    If HiloAV = False Then
                        BarraProgreso(False)
                    End If
                Loop
                CambiarTooltip("NOMBRE", "")

            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Rol2_Click and Bka_Click: a stock listing for the chosen dates on a background
    ''' thread, then the NOMBRE tooltip is cleared.
    ''' </summary>
    Private Sub Bks_Click(sender As Object, e As EventArgs)
        If ObtenerCodigoTabla(sender.Tag) Then
            Dim fechas As New frmFechas(_ConexionBD, _Utilidades, sender.text, False, _AcsesoTotal, False, False)
            If fechas.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim tipoMov As String = "Stocks"
                _GenerarListado = New GenerarListado(_ConexionBD)
                _GenerarListado.tipoMov = tipoMov
                _GenerarListado.desde = fechas.desde
                _GenerarListado.hasta = fechas.hasta
                hilo = New System.Threading.Thread(AddressOf _GenerarListado.CrearListadoStock)
                Dim hiloPropio As Thread = hilo
                hilo.Start()
                BarraProgreso(True)
                Dim HiloAV As Boolean = True
                Do While (HiloAV = True)
                    HiloAV = hiloPropio.IsAlive
                    Application.DoEvents()
                    If HiloAV = False Then
                        BarraProgreso(False)
                    End If
                Loop
                CambiarTooltip("NOMBRE", "")
            End If
        End If
    End Sub

End Class
