' Runs stock and program open/close listings from this form. Each handler checks a permission,
' asks for a date range with frmFechas and fills a new GenerarListado. It then runs the listing's
' builder on a background thread while the UI thread pumps messages with Application.DoEvents
' until that thread ends. Local copies of the thread and the listing keep each handler tied to its
' own job, even if the shared fields hilo and lstdo are reassigned during DoEvents, for example by
' another click. The three stock handlers have identical bodies, and the open/close handler shows
' a chart window or a no-data notice instead.
Imports System.Threading
Imports ConexionBD.ConexionBD
Imports Estadisticas.Estadisticas
Imports Microsoft.Reporting.WinForms
Imports Redimensionar.Redimensionar
Imports Utilidades.Utilidades1

Partial Public Class frmListadosGenerales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed into every frmFechas dialog opened from these handlers.
    ''' </summary>
    Dim listado_Detallado As Boolean
    Dim util As Utilidades.Utilidades1
    Dim conexion As ConexionBD.ConexionBD
    ''' <summary>
    ''' Shared across handlers and replaced on each click, so it holds only the most recently
    ''' started listing until a handler restores its own copy.
    ''' </summary>
    Dim lstdo As GenerarListado

    Private Sub ListadoStock1_Click(sender As Object, e As EventArgs) Handles cmdInventarios.Click
        ' The permission check and the dialog are both keyed on the same text read from the
        ' clicked control through CallByName, so each button is gated by its own value.
        If TienePermiso(CStr(CallByName(sender, "", CallType.Get))) Then
            Dim frm As New frmFechas(conexion, util, CStr(CallByName(sender, "", CallType.Get)), False, listado_Detallado, False, False)
            ' Cancelling the date dialog ends the handler without creating a listing or a thread.
            If frm.ShowDialog() = DialogResult.OK Then
                Dim tipo As String = ""
                lstdo = New GenerarListado(conexion)
                lstdo.tipoMov = tipo
                lstdo.desde = frm.FechaDesde
                lstdo.hasta = frm.FechaHasta
                hilo = New Thread(AddressOf lstdo.CrearListadoStock)
                ' These locals pin this click's thread and listing, because DoEvents can run
                ' another handler that overwrites hilo and lstdo before this loop finishes.
                Dim hiloPropio As Thread = hilo
                Dim listadoPropio As GenerarListado = lstdo
                hilo.Start()
                MostrarEsperando(True)
                Dim vivo As Boolean = True
                ' The loop polls without sleeping. DoEvents keeps the form responsive, and the
                ' waiting indicator is hidden exactly once, on the iteration that finds the thread
                ' finished, just before the loop exits.
                Do
                    vivo = hiloPropio.IsAlive
                    Application.DoEvents()
                    If Not vivo Then MostrarEsperando(False)
                Loop While vivo
                ' Restores this click's listing into the shared field before it is displayed,
                ' undoing any reassignment made by a nested click.
                lstdo = listadoPropio
                MostrarListado("", "")
            End If
        End If
    End Sub

    Private Sub ListadoStock2_Click(sender As Object, e As EventArgs) Handles cmdRegularizaciones.Click
        If TienePermiso(CStr(CallByName(sender, "", CallType.Get))) Then
            Dim frm As New frmFechas(conexion, util, CStr(CallByName(sender, "", CallType.Get)), False, listado_Detallado, False, False)
            If frm.ShowDialog() = DialogResult.OK Then
                Dim tipo As String = ""
                lstdo = New GenerarListado(conexion)
                lstdo.tipoMov = tipo
                lstdo.desde = frm.FechaDesde
                lstdo.hasta = frm.FechaHasta
                hilo = New Thread(AddressOf lstdo.CrearListadoStock)
                Dim hiloPropio As Thread = hilo
                Dim listadoPropio As GenerarListado = lstdo
                hilo.Start()
                MostrarEsperando(True)
                Dim vivo As Boolean = True
                Do
                    vivo = hiloPropio.IsAlive
                    Application.DoEvents()
                    If Not vivo Then MostrarEsperando(False)
                Loop While vivo
                lstdo = listadoPropio
                MostrarListado("", "")
            End If
        End If
    End Sub

    Private Sub ListadoStock3_Click(sender As Object, e As EventArgs) Handles cmdEntrada.Click
        If TienePermiso(CStr(CallByName(sender, "", CallType.Get))) Then
            Dim frm As New frmFechas(conexion, util, CStr(CallByName(sender, "", CallType.Get)), False, listado_Detallado, False, False)
            If frm.ShowDialog() = DialogResult.OK Then
                Dim tipo As String = ""
                lstdo = New GenerarListado(conexion)
                lstdo.tipoMov = tipo
                lstdo.desde = frm.FechaDesde
                lstdo.hasta = frm.FechaHasta
                hilo = New Thread(AddressOf lstdo.CrearListadoStock)
                Dim hiloPropio As Thread = hilo
                Dim listadoPropio As GenerarListado = lstdo
                hilo.Start()
                MostrarEsperando(True)
                Dim vivo As Boolean = True
                Do
                    vivo = hiloPropio.IsAlive
                    Application.DoEvents()
                    If Not vivo Then MostrarEsperando(False)
                Loop While vivo
                lstdo = listadoPropio
                MostrarListado("", "")
            End If
        End If
    End Sub

    Private Sub ListadoAperturaCierre_Click(sender As Object, e As EventArgs) Handles cmdCierreApertura.Click
        If TienePermiso(CStr(CallByName(sender, "", CallType.Get))) Then
            Dim frm As New frmFechas(conexion, util, CStr(CallByName(sender, "", CallType.Get)), False, listado_Detallado, False, False)
            If frm.ShowDialog() = DialogResult.OK Then
                lstdo = New GenerarListado(conexion)
                lstdo.filtroempleados = CStr(-1)
                lstdo.codfiltroempleados = -1
                lstdo.desde = frm.FechaDesde
                lstdo.hasta = frm.FechaHasta
                lstdo.TituloListado = ""
                ' Same threading pattern as the stock handlers, but the result is read from
                ' listaResultado rather than passed through MostrarListado.
                hilo = New Thread(AddressOf lstdo.CrearListadoAperturaCierrePrograma)
                Dim hiloPropio As Thread = hilo
                Dim listadoPropio As GenerarListado = lstdo
                hilo.Start()
                MostrarEsperando(True)
                Dim vivo As Boolean = True
                Do
                    vivo = hiloPropio.IsAlive
                    Application.DoEvents()
                    If Not vivo Then MostrarEsperando(False)
                Loop While vivo
                lstdo = listadoPropio
                ' With zero rows the chart is never created. The no-data label is shown instead,
                ' and its timer is enabled.
                If lstdo.listaResultado.Count > 0 Then
                    Dim grafico As New frmGrafico_Nube()
                    ' The chart window receives the result list directly as its table before being
                    ' shown non-modally.
                    grafico.tabla = lstdo.listaResultado
                    grafico.ReportViewer1.LocalReport.ReportEmbeddedResource = ""
                    grafico.Show()
                Else
                    frNoHayDatos.Visible = True
                    tmrNoHayDatos.Enabled = True
                End If
            End If
        End If
    End Sub

End Class
