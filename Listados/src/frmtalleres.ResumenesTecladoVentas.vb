' Runs report listings from buttons and switches between panels. Each report handler goes ahead
' only if MostrarMensajePregunta returns True for the button's Tag. It then collects a date range,
' and sometimes an employee, service or product filter, through modal dialogs, fills a new
' GenerarListado and runs one of its listing methods on a worker thread. The UI thread polls that
' thread and pumps messages while a loading bar shows, then passes listaResultado to a
' frmGrafico_Nube window or calls MostrarInforme. _Listado and _Hilo are shared by every handler,
' so each handler keeps local references before it pumps messages.
Imports System.Threading
Imports ConexionBD.ConexionBD
Imports Listados.GenerarListado
Imports Utilidades.Utilidades1
Imports Redimensionar.Colorear
Imports CodigoBarras


Partial Public Class frmtalleres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed unchanged as the fifth argument to every frmFechas dialog opened here.
    ''' </summary>
    Dim _Eventos As Boolean
    ''' <summary>
    ''' Given to each filter and date dialog; its disco_num and proc values are also passed to the
    ''' CodigoBarras forms.
    ''' </summary>
    Dim _Utilidades As Utilidades.Utilidades1
    ''' <summary>
    ''' Supplies the focus colour applied to whichever panel button was clicked last.
    ''' </summary>
    Dim _Colorear As Redimensionar.Colorear
    ''' <summary>
    ''' Passed to every dialog and to each new GenerarListado; its conexion member goes to the
    ''' CodigoBarras forms.
    ''' </summary>
    Dim _Conexion As ConexionBD.ConexionBD
    ''' <summary>
    ''' Holds the listing most recently built by any handler; every run replaces it, including runs
    ''' started from inside another handler's message loop.
    ''' </summary>
    Dim _Listado As GenerarListado
    ''' <summary>
    ''' Holds the worker thread of the most recent listing and is replaced on every run, just like
    ''' _Listado.
    ''' </summary>
    Dim _Hilo As Threading.Thread

    ''' <summary>
    ''' Builds the talleres daily invoice summary for the chosen dates, using the permission's sale
    ''' type and the unstripped button text as title. It shows the result with the
    ''' rLabel_Estadisticas report even when no rows come back.
    ''' </summary>
    Private Sub cmdResumenFacturasDiarias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResumenFacturasDiarias.Click
        ' The sale type is read on every click, before the question is asked, so it is read even
        ' when the user declines.
        Dim tipo As String = Global.PermisosEmpleado.Permisos.TipoVentaListados.TipoVentas

        If MostrarMensajePregunta(sender.Tag) Then



            ' The ampersand marks the Windows Forms access key in button text, so it is removed
            ' before the text is passed to the dialog.
            Dim frm As New frmFechas(_Conexion, _Utilidades, sender.Text.Replace("&", ""), False, _Eventos, False, False)

            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' A new instance on each run, so filter values from an earlier listing never carry
                ' over.
                _Listado = New GenerarListado(_Conexion)

                _Listado.desde = frm.desde

                _Listado.hasta = frm.hasta

                _Listado.TituloListado = cmdResumenFacturasDiarias.Text.Replace("&", "")

                _Listado.tipoVenta = tipo

                ' The worker runs this instance's method, so all inputs above must be set before
                ' Start; changing them afterwards would race with the thread.
                _Hilo = New Thread(AddressOf _Listado.CrearListadoResumenFacturasDiariasTalleres)

                _Hilo.Start()

                ' The bar is shown only after Start, and the loop below hides it.
                CrearBarraCarga(True)

                Dim listado As GenerarListado = _Listado
                Dim hilo As Threading.Thread = _Hilo
                Dim activo As Boolean = True
                ' Each pass samples IsAlive and then lets DoEvents repaint the form and handle
                ' clicks. When a sample finds the thread finished, that pass pumps once more,
                ' hides the bar once and the loop exits. A thread that ends between two samples is
                ' noticed on the next pass.
                While activo = True
                    activo = hilo.IsAlive
                    Windows.Forms.Application.DoEvents()
                    If Not activo Then
                        CrearBarraCarga(False)
                    End If
                End While

                ' Opened with Show rather than ShowDialog, so the handler returns at once and
                ' several report windows can stay open.
                Dim frm1 As New Listados.frmGrafico_Nube

                ' listaResultado is read only after the worker thread has ended. It is read from
                ' the local reference to the instance the thread was started on, because this loop pumps
                ' messages and other report buttons also assign _Listado and _Hilo.
                frm1.tabla = listado.listaResultado

                ' Chooses the RDLC report embedded in the Listados assembly that renders tabla.
                frm1.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados.rLabel_Estadisticas.rdlc"


                frm1.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks for dates first, then for a service section; cancelling either dialog ends the click
    ''' without building a listing. The unstripped button text is passed to frmFechas.
    ''' </summary>
    Private Sub BeneficiosServicios_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBeneficiosXServicios.Click
        If MostrarMensajePregunta(sender.Tag) Then
            Dim frm As New frmFechas(_Conexion, _Utilidades, sender.Text, False, _Eventos, False, False)

            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim frmFiltro As New frmFiltroServicios(_Conexion, _Utilidades)

                If frmFiltro.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    _Listado = New GenerarListado(_Conexion)

                    ' Only the section code chosen in frmFiltroServicios reaches the listing.
                    _Listado.codFiltroSeccion = frmFiltro.codigoSeccion
                    _Listado.desde = frm.desde
                    _Listado.hasta = frm.hasta

                    _Hilo = New Thread(AddressOf _Listado.CrearListadoBeneficiosXServicios)

                    _Hilo.Start()

                    CrearBarraCarga(True)

                    Dim listado As GenerarListado = _Listado, hilo As Threading.Thread = _Hilo
                    Dim activo As Boolean = True
                    While activo = True
                        activo = hilo.IsAlive
                        Windows.Forms.Application.DoEvents()
                        If Not activo Then
                            CrearBarraCarga(False)
                        End If
                    End While

                    ' Puts this run's instance back into the shared field. A listing started from
                    ' another button during the loop would otherwise leave its own instance there
                    ' when MostrarInforme is called.
                    _Listado = listado
                    MostrarInforme("", "")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the talleres summary but with CrearListadoResumenFacturasDiarias, an empty
    ''' title and an empty sale type instead of the permission value.
    ''' </summary>
    Private Sub ResumenFacturasDiarias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResumenFacturasDiarias.Click
        Dim tipo As String = ""

        If MostrarMensajePregunta(sender.Tag) Then
            Dim frm As New frmFechas(_Conexion, _Utilidades, sender.Text.Replace("&", ""), False, _Eventos, False, False)

            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                _Listado = New GenerarListado(_Conexion)

                _Listado.desde = frm.desde
                _Listado.hasta = frm.hasta
                _Listado.TituloListado = ""
                _Listado.tipoVenta = tipo

                _Hilo = New Thread(AddressOf _Listado.CrearListadoResumenFacturasDiarias)

                _Hilo.Start()

                CrearBarraCarga(True)

                Dim listado As GenerarListado = _Listado, hilo As Threading.Thread = _Hilo
                Dim activo As Boolean = True
                While activo = True
                    activo = hilo.IsAlive
                    Windows.Forms.Application.DoEvents()
                    If Not activo Then
                        CrearBarraCarga(False)
                    End If
                End While

                Dim frm1 As New Listados.frmGrafico_Nube

                frm1.tabla = listado.listaResultado

                frm1.ReportViewer1.LocalReport.ReportEmbeddedResource = ""

                frm1.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks for an employee filter first (third argument True), then dates, and runs
    ''' CrearListadosCronologia.
    ''' </summary>
    Private Sub Cronologia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCronologia.Click
        If MostrarMensajePregunta(sender.Tag) Then
            Dim frmFiltro As New frmFiltroEmpleados(_Conexion, _Utilidades, True)

            If frmFiltro.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim frm As New frmFechas(_Conexion, _Utilidades, sender.Text, False, _Eventos, False, False)

                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    _Listado = New GenerarListado(_Conexion)

                    ' Both the filter field and its code from frmFiltroEmpleados are passed to the
                    ' listing.
                    _Listado.filtroempleados = frmFiltro.campoFiltro
                    _Listado.codfiltroempleados = frmFiltro.codigoFiltro
                    _Listado.desde = frm.desde
                    _Listado.hasta = frm.hasta

                    _Hilo = New Thread(AddressOf _Listado.CrearListadosCronologia)

                    _Hilo.Start()

                    CrearBarraCarga(True)

                    Dim listado As GenerarListado = _Listado, hilo As Threading.Thread = _Hilo
                    Dim activo As Boolean = True
                    While activo = True
                        activo = hilo.IsAlive
                        Windows.Forms.Application.DoEvents()
                        If Not activo Then
                            CrearBarraCarga(False)
                        End If
                    End While

                    ' Count is read without a Nothing check, so this relies on the listing leaving
                    ' listaResultado assigned even when no rows are found.
                    If listado.listaResultado.Count > 0 Then
                        Dim frm1 As New Listados.frmGrafico_Nube

                        frm1.tabla = listado.listaResultado

                        frm1.ReportViewer1.LocalReport.ReportEmbeddedResource = ""

                        frm1.Show()
                    Else
                        ' With no rows, the no-data notice is shown and its timer started instead
                        ' of opening a report window.
                        frNoHayDatos.Visible = True
                        tmrNoHayDatos.Enabled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks for a product in frmListaProductos first, then dates; cancelling either dialog ends the
    ''' click.
    ''' </summary>
    Private Sub ProductosVendidos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProductosVendidos.Click
        If MostrarMensajePregunta(sender.Tag) Then
            Dim frmProductos As New frmListaProductos(_Conexion, _Utilidades, "", True)

            If frmProductos.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim frm As New frmFechas(_Conexion, _Utilidades, sender.Text, False, _Eventos, False, False)

                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    _Listado = New GenerarListado(_Conexion)

                    _Listado.desde = frm.desde
                    _Listado.hasta = frm.hasta
                    _Listado.codfiltroProducto = frmProductos.codigoProducto
                    ' TipoItem is set to an empty string on every run of this listing.
                    _Listado.TipoItem = ""

                    _Hilo = New Thread(AddressOf _Listado.CrearListadoProductosVendidos)

                    _Hilo.Start()

                    CrearBarraCarga(True)

                    Dim listado As GenerarListado = _Listado, hilo As Threading.Thread = _Hilo
                    Dim activo As Boolean = True
                    While activo = True
                        activo = hilo.IsAlive
                        Windows.Forms.Application.DoEvents()
                        If Not activo Then
                            CrearBarraCarga(False)
                        End If
                    End While

                    ' Restores the field to this run's listing before MostrarInforme, for the same
                    ' reason as in BeneficiosServicios_Click.
                    _Listado = listado
                    MostrarInforme("", "")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles clicks on the listed labels and does nothing, so clicking them has no effect.
    ''' </summary>
    Private Sub SinAccion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPresupuestosTotalizados.Click, lblPresupuestosDetallados.Click, lblHistoricoPresupuestos.Click, lblReimpresionPresupuesto.Click, lblFacturasDetallados.Click, lblEtiquetas.Click, lblAlbaranesXFormasPago.Click, lblEstadoAlbaranes.Click, lblAlbaranesDetallados.Click, lblOTXEmpleados.Click, lblAuditoriaVF.Click, lblAlbaranesConvertidos.Click, lblAseguradoras.Click, lblAseguradorasTotal.Click
    End Sub

    ''' <summary>
    ''' Same dialog order as Cronologia_Click but passes False to frmFiltroEmpleados, runs
    ''' CrearListadoControlHorarioTotalizado and opens the window even for an empty result.
    ''' </summary>
    Private Sub ControlHorarioTotalizado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdControlHorario.Click
        If MostrarMensajePregunta(sender.Tag) Then
            Dim frmFiltro As New frmFiltroEmpleados(_Conexion, _Utilidades, False)

            If frmFiltro.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim frm As New frmFechas(_Conexion, _Utilidades, sender.Text, False, _Eventos, False, False)

                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    _Listado = New GenerarListado(_Conexion)

                    _Listado.filtroempleados = frmFiltro.campoFiltro
                    _Listado.codfiltroempleados = frmFiltro.codigoFiltro
                    _Listado.desde = frm.desde
                    _Listado.hasta = frm.hasta

                    _Hilo = New Thread(AddressOf _Listado.CrearListadoControlHorarioTotalizado)

                    _Hilo.Start()

                    CrearBarraCarga(True)

                    Dim listado As GenerarListado = _Listado, hilo As Threading.Thread = _Hilo
                    Dim activo As Boolean = True
                    While activo = True
                        activo = hilo.IsAlive
                        Windows.Forms.Application.DoEvents()
                        If Not activo Then
                            CrearBarraCarga(False)
                        End If
                    End While

                    Dim frm1 As New Listados.frmGrafico_Nube

                    frm1.tabla = listado.listaResultado

                    frm1.ReportViewer1.LocalReport.ReportEmbeddedResource = ""

                    frm1.Show()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lists invoice modifications for the chosen dates. The sale type is read when it is assigned,
    ''' after both dialogs, and the title keeps any ampersand in the button text.
    ''' </summary>
    Private Sub cmdModFacturas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdModFacturas.Click
        If MostrarMensajePregunta(sender.Tag) Then
            Dim frm As New frmFechas(_Conexion, _Utilidades, sender.Text, False, _Eventos, False, False)

            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                _Listado = New GenerarListado(_Conexion)

                _Listado.desde = frm.desde
                _Listado.hasta = frm.hasta
                _Listado.TituloListado = cmdModFacturas.Text
                _Listado.tipoVenta = Global.PermisosEmpleado.Permisos.TipoVentaListados.TipoVentas

                _Hilo = New Thread(AddressOf _Listado.CrearListadoModificaciones)

                _Hilo.Start()

                CrearBarraCarga(True)

                Dim listado As GenerarListado = _Listado, hilo As Threading.Thread = _Hilo
                Dim activo As Boolean = True
                While activo = True
                    activo = hilo.IsAlive
                    Windows.Forms.Application.DoEvents()
                    If Not activo Then
                        CrearBarraCarga(False)
                    End If
                End While

                ' An empty result shows the no-data notice instead of the rModificaFacturas
                ' report.
                If listado.listaResultado.Count > 0 Then
                    Dim frm1 As New Listados.frmGrafico_Nube

                    frm1.tabla = listado.listaResultado

                    frm1.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados.rModificaFacturas.rdlc"

                    frm1.Show()
                Else
                    frNoHayDatos.Visible = True
                    tmrNoHayDatos.Enabled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lists deleted sales using the permission's sale type, which is read before the question is
    ''' asked. The result goes to the rVentasEliminadas report, or to the no-data notice when empty.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim tipo As String = Global.PermisosEmpleado.Permisos.TipoVentaListados.TipoVentas
        If MostrarMensajePregunta(sender.Tag) Then

            Dim frm As New frmFechas(_Conexion, _Utilidades, sender.Text.Replace("&", ""), False, _Eventos, False, False)

            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                _Listado = New GenerarListado(_Conexion)

                _Listado.desde = frm.desde

                _Listado.hasta = frm.hasta

                _Listado.TituloListado = Button3.Text.Replace("&", "")

                _Listado.tipoVenta = tipo

                _Hilo = New Thread(AddressOf _Listado.CrearListadoVentasEliminadas)

                _Hilo.Start()

                CrearBarraCarga(True)

                Dim listado As GenerarListado = _Listado, hilo As Threading.Thread = _Hilo
                Dim activo As Boolean = True
                While activo = True
                    activo = hilo.IsAlive
                    Windows.Forms.Application.DoEvents()
                    If Not activo Then
                        CrearBarraCarga(False)
                    End If
                End While

                If listado.listaResultado.Count > 0 Then
                    Dim frm1 As New Listados.frmGrafico_Nube

                    frm1.tabla = listado.listaResultado

                    frm1.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados.rVentasEliminadas.rdlc"

                    frm1.Show()
                Else
                    frNoHayDatos.Visible = True
                    tmrNoHayDatos.Enabled = True
                End If
            End If
        End If
    End Sub

#Region "TECLADO_VENTAS"
    ''' <summary>
    ''' Builds the CodigoBarras.Redimensionar helper first because frm_principal takes it as a
    ''' constructor argument, then shows that form modally.
    ''' </summary>
    Private Sub CodigoBarras_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEtiquetas.Click
        Dim frmr As New CodigoBarras.Redimensionar(_Conexion.conexion, _Utilidades.disco_num, _Utilidades.proc)
        Dim frm As New CodigoBarras.frm_principal(_Conexion.conexion, _Utilidades.disco_num, _Utilidades.proc, frmr, "")

        Dim resultado As Windows.Forms.DialogResult = frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' ColocarPaneles runs first, so whatever it sets on the panels and buttons is applied before
    ''' this panel is shown and this button takes the focus colour.
    ''' </summary>
    Private Sub cmdVerVentas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVerVentas.Click
        ColocarPaneles()
        frVentas.Visible = True
        cmdVerVentas.BackColor = _Colorear.ObtenerColor_Foco
    End Sub

    ''' <summary>
    ''' Same order as cmdVerVentas_Click, for the frPresupuestos panel.
    ''' </summary>
    Private Sub cmdVerPresu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVerPresu.Click
        ColocarPaneles()
        frPresupuestos.Visible = True
        cmdVerPresu.BackColor = _Colorear.ObtenerColor_Foco
    End Sub

    ''' <summary>
    ''' Same order as cmdVerVentas_Click, for the frFacturas panel.
    ''' </summary>
    Private Sub cmdVerFactura_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVerFactura.Click
        ColocarPaneles()
        frFacturas.Visible = True
        cmdVerFactura.BackColor = _Colorear.ObtenerColor_Foco
    End Sub

    ''' <summary>
    ''' Same order as cmdVerVentas_Click, for the frOtros panel.
    ''' </summary>
    Private Sub cmdVerOtros_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVerOtros.Click
        ColocarPaneles()
        frOtros.Visible = True
        cmdVerOtros.BackColor = _Colorear.ObtenerColor_Foco
    End Sub

    ''' <summary>
    ''' Same order as cmdVerVentas_Click, for the frAlbaranes panel.
    ''' </summary>
    Private Sub cmdVerAlbaranes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVerAlbaranes.Click
        ColocarPaneles()
        frAlbaranes.Visible = True
        cmdVerAlbaranes.BackColor = _Colorear.ObtenerColor_Foco
    End Sub
#End Region

End Class
