' Runs the form's report listings. Each button handler passes the button's Tag to HacerControles,
' collects parameters from a modal dialog (dates or a tariff, and optionally a customer), copies
' them onto a new GenerarListado and starts one of its Crear methods on a background Thread. The
' UI thread then polls that thread with Application.DoEvents, calling ProgresoTrabajo(True) before
' the wait and ProgresoTrabajo(False) when it ends. After the worker finishes, the handler either
' calls LlamarAFuncionExterna with a looked-up string or opens a frmGrafico_Nube window on
' gListados.listaResultado, and some handlers show the no-data panel when that list is empty.
Imports System.Threading

Partial Public Class frmtalleres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed unchanged to frmFechas and frmSelTarifa. Nothing in these handlers assigns it.
    ''' </summary>
    Dim ListadoPersonalizado As Boolean
    ''' <summary>
    ''' Forwarded to every dialog opened here. It is never assigned in these handlers.
    ''' </summary>
    Dim usuario As Utilidades.Utilidades1
    ''' <summary>
    ''' Shared database connection, handed to the dialogs and to each new GenerarListado.
    ''' </summary>
    Dim conBD As ConexionBD.ConexionBD

    ''' <summary>
    ''' Replaced on every click. Its parameters are set before the worker starts, and its
    ''' listaResultado is read only after the worker has ended.
    ''' </summary>
    Dim gListados As GenerarListado
    ''' <summary>
    ''' Worker thread for the current listing. The wait loops poll IsAlive on it to know when
    ''' gListados holds a finished result.
    ''' </summary>
    Dim tr As Thread

    ''' <summary>
    ''' Asks for a date range and then for an optional customer, and builds the customer
    ''' product-history listing for that range.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If HacerControles(sender.tag) Then
            Dim f As New frmFechas(conBD, usuario, sender.text, False, ListadoPersonalizado, False, False)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Stays -1 when the customer search is not confirmed. For example, if the user
                ' cancels the search, the listing still runs with codCliente = -1.
                Dim cliente As Long = -1
                Dim fc As New Clientes.frmBuscarClientes(conBD, usuario)

                If fc.ShowDialog = Windows.Forms.DialogResult.OK Then
                    cliente = fc.codigoSeleccionado
                End If

                ' desde, hasta and codCliente must all be set before Start, because the worker
                ' reads them from this same object.
                gListados = New GenerarListado(conBD)
                gListados.desde = f.desde
                gListados.hasta = f.hasta
                gListados.codCliente = cliente
                tr = New Thread(AddressOf gListados.CrearListadoHistoricoClientes_PorProductos)
                tr.Start()

                ProgresoTrabajo(True)
                ' The flag starts as True so the loop body runs at least once, even if the thread
                ' has already finished.
                Dim bDejarHilo As Boolean = True
                Do While bDejarHilo
                    ' IsAlive is read before DoEvents, so the pass that first sees a dead thread
                    ' turns the progress indicator off once and then leaves the loop.
                    bDejarHilo = tr.IsAlive
                    ' Lets the form repaint and handle input while the UI thread waits for the
                    ' worker.
                    Application.DoEvents()
                    If Not bDejarHilo Then
                        ProgresoTrabajo(False)
                    End If
                Loop

                ' Reached only after the worker has ended, so the listing it produced is complete
                ' when the external call runs.
                LlamarAFuncionExterna(SCL1.c2116125bdef47f9f4bdc5304693b00c1(19426), "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is the only handler that passes True as the last frmFechas argument. It also copies
    ''' Facturacion_Superior into the generator.
    ''' </summary>
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        If HacerControles(sender.tag) Then
            Dim f As New frmFechas(conBD, usuario, sender.text, False, ListadoPersonalizado, False, True)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                gListados = New GenerarListado(conBD)
                gListados.desde = f.desde
                gListados.hasta = f.hasta
                gListados.FacturacionSuperior = f.Facturacion_Superior
                tr = New Thread(AddressOf gListados.CrearListadoPubliSociales)
                tr.Start()

                ProgresoTrabajo(True)
                Dim bDejarHilo As Boolean = True
                Do While bDejarHilo
                    bDejarHilo = tr.IsAlive
                    Application.DoEvents()
                    If Not bDejarHilo Then
                        ProgresoTrabajo(False)
                    End If
                Loop

                ' An empty result opens no report window. Instead, the no-data panel is shown and
                ' its timer is enabled.
                If gListados.listaResultado.Count > 0 Then
                    Dim f2 As New frmGrafico_Nube
                    f2.tabla = gListados.listaResultado
                    ' The embedded report resource is set before Show, so the viewer opens with
                    ' this report definition and the table just assigned.
                    f2.ReportViewer1.LocalReport.ReportEmbeddedResource = SCL1.c2116125bdef47f9f4bdc5304693b00c1(19501)
                    f2.Show()
                Else
                    frNoHayDatos.Visible = True
                    tmrNoHayDatos.Enabled = True
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Same date and Facturacion_Superior flow as Button23, but it runs the discount-voucher issue
    ''' listing and finishes with an external call instead of a window.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If HacerControles(sender.tag) Then
            Dim f As New frmFechas(conBD, usuario, sender.text, False, ListadoPersonalizado, False, False)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                gListados = New GenerarListado(conBD)
                gListados.desde = f.desde
                gListados.hasta = f.hasta
                ' Read from the dialog even though frmFechas was opened with False as its last
                ' argument.
                gListados.FacturacionSuperior = f.Facturacion_Superior

                tr = New Thread(AddressOf gListados.CrearListadoEmisionValesDescuento)
                tr.Start()

                ProgresoTrabajo(True)
                Dim bDejarHilo As Boolean = True
                Do While bDejarHilo
                    bDejarHilo = tr.IsAlive
                    Application.DoEvents()
                    If Not bDejarHilo Then
                        ProgresoTrabajo(False)
                    End If
                Loop

                LlamarAFuncionExterna(SCL1.c2116125bdef47f9f4bdc5304693b00c1(19562), "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gift-card listing. It follows the same flow as Button7: dates plus Facturacion_Superior, a
    ''' wait on the worker, then an external call.
    ''' </summary>
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        If HacerControles(sender.tag) Then
            Dim f As New frmFechas(conBD, usuario, sender.text, False, ListadoPersonalizado, False, False)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                gListados = New GenerarListado(conBD)
                gListados.desde = f.desde
                gListados.hasta = f.hasta
                gListados.FacturacionSuperior = f.Facturacion_Superior

                tr = New Thread(AddressOf gListados.CrearListadoTarjetasRegalo)
                tr.Start()

                ProgresoTrabajo(True)
                Dim bDejarHilo As Boolean = True
                Do While bDejarHilo
                    bDejarHilo = tr.IsAlive
                    Application.DoEvents()
                    If Not bDejarHilo Then
                        ProgresoTrabajo(False)
                    End If
                Loop

                LlamarAFuncionExterna(SCL1.c2116125bdef47f9f4bdc5304693b00c1(19619), "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses a tariff selection dialog instead of dates, so codTarifa is the only parameter copied
    ''' onto the generator.
    ''' </summary>
    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        If HacerControles(sender.tag) Then
            Dim f As New frmSelTarifa(conBD, usuario, ListadoPersonalizado)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                gListados = New GenerarListado(conBD)
                gListados.codTarifa = f.codTarifa

                tr = New Thread(AddressOf gListados.CrearListadoTarifas)
                tr.Start()

                ProgresoTrabajo(True)
                Dim bDejarHilo As Boolean = True
                Do While bDejarHilo
                    bDejarHilo = tr.IsAlive
                    Application.DoEvents()
                    If Not bDejarHilo Then
                        ProgresoTrabajo(False)
                    End If
                Loop


                ' The report window opens for any result, including an empty listaResultado,
                ' because this handler has no count check.
                Dim f2 As New frmGrafico_Nube
                f2.tabla = gListados.listaResultado
                f2.ReportViewer1.LocalReport.ReportEmbeddedResource = SCL1.c2116125bdef47f9f4bdc5304693b00c1(210)
                f2.Show()
            End If
        End If
    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click

    End Sub

    ''' <summary>
    ''' Invoice listing that records reports. It sets the sale type, the dates and a title derived
    ''' from Button4's caption.
    ''' </summary>
    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        ' Fixed before any checks run, then copied to gListados.tipoVenta after the dialog is
        ' confirmed.
        Dim TipoVenta As String = SCL1.c2116125bdef47f9f4bdc5304693b00c1(13977)
        If HacerControles(sender.tag) Then
            ' The dialog caption is this button's text with one looked-up substring replaced by
            ' another. The same replacement builds the listing title from Button4.Text.
            Dim f As New frmFechas(conBD, usuario, sender.text.Replace(SCL1.c2116125bdef47f9f4bdc5304693b00c1(13909), SCL1.c2116125bdef47f9f4bdc5304693b00c1(3947)), False, ListadoPersonalizado, False, False)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                gListados = New GenerarListado(conBD)
                gListados.desde = f.desde
                gListados.hasta = f.hasta
                gListados.TituloListado = Button4.Text.Replace(SCL1.c2116125bdef47f9f4bdc5304693b00c1(13909), SCL1.c2116125bdef47f9f4bdc5304693b00c1(3947))
                gListados.tipoVenta = TipoVenta

                tr = New Thread(AddressOf gListados.CrearListadoFacturas_GrabandoInformes)
                tr.Start()

                ProgresoTrabajo(True)
                Dim bDejarHilo As Boolean = True
                Do While bDejarHilo
                    bDejarHilo = tr.IsAlive
                    Application.DoEvents()
                    If Not bDejarHilo Then
                        ProgresoTrabajo(False)
                    End If
                Loop

                LlamarAFuncionExterna(SCL1.c2116125bdef47f9f4bdc5304693b00c1(13914), "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Customer telephone listing for a date range. Its title is taken from Button5's caption.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        If HacerControles(sender.tag) Then
            Dim f As New frmFechas(conBD, usuario, sender.Text, False, ListadoPersonalizado, False, False)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                gListados = New GenerarListado(conBD)
                gListados.desde = f.desde
                gListados.hasta = f.hasta
                gListados.TituloListado = Button5.Text
                tr = New Thread(AddressOf gListados.CrearListadoTelefonosClientes)
                tr.Start()

                ProgresoTrabajo(True)
                Dim bDejarHilo As Boolean = True
                Do While bDejarHilo
                    bDejarHilo = tr.IsAlive
                    Application.DoEvents()
                    If Not bDejarHilo Then
                        ProgresoTrabajo(False)
                    End If
                Loop

                ' Exit Sub leaves before frmGrafico_Nube is created, so an empty result shows only
                ' the no-data panel.
                If gListados.listaResultado.Count = 0 Then
                    frNoHayDatos.Visible = True
                    tmrNoHayDatos.Enabled = True
                    Exit Sub
                End If

                Dim f2 As New frmGrafico_Nube
                f2.tabla = gListados.listaResultado
                f2.ReportViewer1.LocalReport.ReportEmbeddedResource = SCL1.c2116125bdef47f9f4bdc5304693b00c1(19676)
                f2.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pending-sales listing for a date range. It copies only desde and hasta onto the generator.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        If HacerControles(sender.tag) Then
            Dim f As New frmFechas(conBD, usuario, sender.text, False, ListadoPersonalizado, False, False)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                gListados = New GenerarListado(conBD)
                gListados.desde = f.desde
                gListados.hasta = f.hasta
                tr = New Thread(AddressOf gListados.CrearListadoVentasPendientes)
                tr.Start()

                ProgresoTrabajo(True)
                Dim bDejarHilo As Boolean = True
                Do While bDejarHilo
                    bDejarHilo = tr.IsAlive
                    Application.DoEvents()
                    If Not bDejarHilo Then
                        ProgresoTrabajo(False)
                    End If
                Loop

                ' Same empty-result guard as Button12. The panel and timer replace the report
                ' window.
                If gListados.listaResultado.Count = 0 Then
                    frNoHayDatos.Visible = True
                    tmrNoHayDatos.Enabled = True
                    Exit Sub
                End If


                Dim f2 As New frmGrafico_Nube
                f2.tabla = gListados.listaResultado
                f2.ReportViewer1.LocalReport.ReportEmbeddedResource = SCL1.c2116125bdef47f9f4bdc5304693b00c1(19365)
                f2.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Daily cash listing by employee. Its result is shown in a report window instead of being
    ''' passed to an external call.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        If HacerControles(sender.tag) Then
            Dim f As New frmFechas(conBD, usuario, sender.text, False, ListadoPersonalizado, False, False)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                gListados = New GenerarListado(conBD)
                gListados.desde = f.desde
                gListados.hasta = f.hasta
                tr = New Thread(AddressOf gListados.CrearListadoCajaDiariaGeneralxEmpleados_lista)
                tr.Start()

                ProgresoTrabajo(True)
                Dim bDejarHilo As Boolean = True
                Do While bDejarHilo
                    bDejarHilo = tr.IsAlive
                    Application.DoEvents()
                    If Not bDejarHilo Then
                        ProgresoTrabajo(False)
                    End If
                Loop

                ' The count is checked only after the loop confirms the worker has ended, so
                ' listaResultado is final at this point.
                If gListados.listaResultado.Count = 0 Then
                    frNoHayDatos.Visible = True
                    tmrNoHayDatos.Enabled = True
                    Exit Sub
                End If

                Dim f2 As New frmGrafico_Nube
                f2.tabla = gListados.listaResultado
                f2.ReportViewer1.LocalReport.ReportEmbeddedResource = SCL1.c2116125bdef47f9f4bdc5304693b00c1(24804)
                f2.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Daily cash delivery-note listing by employee. It copies only the dates onto the generator
    ''' and finishes with an external call.
    ''' </summary>
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        Dim TipoVenta As String = SCL1.c2116125bdef47f9f4bdc5304693b00c1(13879)
        If HacerControles(sender.tag) Then
            Dim f As New frmFechas(conBD, usuario, sender.text, False, ListadoPersonalizado, False, False)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                gListados = New GenerarListado(conBD)
                gListados.desde = f.desde
                gListados.hasta = f.hasta
                tr = New Thread(AddressOf gListados.CrearListadoCajaDiariaGeneralAlbaranesxEmpleados)
                tr.Start()

                ProgresoTrabajo(True)
                Dim bDejarHilo As Boolean = True
                Do While bDejarHilo
                    bDejarHilo = tr.IsAlive
                    Application.DoEvents()
                    If Not bDejarHilo Then
                        ProgresoTrabajo(False)
                    End If
                Loop

                ' Runs once the thread is no longer alive and the progress indicator has been
                ' turned off.
                LlamarAFuncionExterna(SCL1.c2116125bdef47f9f4bdc5304693b00c1(17383), "")
            End If
        End If
    End Sub

End Class
