' Click handlers on the main form that each produce one listing. The user passes an authorization
' check on the button's Tag and picks dates (or a rate, or a client) in a modal dialog, and the
' choices are copied into a fresh GenerarListado. The matching Crear* method then runs on a worker
' thread while the UI thread shows a loading indicator and pumps messages until that thread ends.
' Afterwards the handler either shows listaResultado in a frmGrafico_Nube with an embedded RDLC
' layout or passes control to mostrarReporte. Every handler shares the fields listadolistados and
' hilo, so each one keeps local references to its own job while it waits.
Imports System.Data.SqlClient
Imports ConexionBD.ConexionBD
Imports Utilidades.Utilidades
Imports System.Threading


Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Connection object handed to every dialog and to each GenerarListado built here; nothing in
    ''' this file creates it.
    ''' </summary>
    Private objConexion As ConexionBD.ConexionBD

    ''' <summary>
    ''' Most recent listing. Each handler replaces it with a new instance and, after its worker
    ''' finishes, points it back at its own instance before the result is read.
    ''' </summary>
    Dim listadolistados As GenerarListado
    ''' <summary>
    ''' Worker thread of the most recently started listing. A handler started while another is still
    ''' waiting overwrites it, which is why the wait loops check a local copy instead.
    ''' </summary>
    Dim hilo As Threading.Thread
    ''' <summary>
    ''' Flag forwarded to frmFechas and frmSelTarifa when they are created; this file does not set
    ''' or read it anywhere else.
    ''' </summary>
    Private imprimirllevados As Boolean

    ''' <summary>
    ''' Utility object forwarded to the dialogs alongside objConexion.
    ''' </summary>
    Private objUtilidades As Utilidades.Utilidades1

#Region "CAJAS"
    ''' <summary>
    ''' Gift-card listing for a date range. Unlike the other date-range handlers, it also copies
    ''' FacturacionSuperior from the dialog. The result goes to mostrarReporte under the label "Caja
    ''' resumen".
    ''' </summary>
    Private Sub CajaResumen_Click(sender As Object, e As EventArgs) Handles cmdTarjetasRegalo.Click
        ' The button's Tag is read late-bound. It serves as the permission key here and, below, as
        ' the value given to frmFechas. Nothing happens if the check fails.
        If comprobarAutorizacion(sender.tag) Then
            Dim ff As New frmFechas(objConexion, objUtilidades, sender.tag, False, imprimirllevados, False, False)
            ' Only an OK result continues; cancelling the date dialog leaves listadolistados and
            ' hilo untouched.
            If ff.ShowDialog() = Windows.Forms.DialogResult.OK Then
                listadolistados = New GenerarListado(objConexion)
                listadolistados.desde = ff.fechainicio
                listadolistados.hasta = ff.fechafin
                listadolistados.FacturacionSuperior = ff.FacturacionSuperior

                ' The thread entry point is bound to this particular GenerarListado instance, so
                ' the worker fills that object's results.
                hilo = New Thread(AddressOf listadolistados.CrearListadoTarjetasRegalo)
                ' Local copies of the thread and the listing. Application.DoEvents below can run
                ' another click handler that reassigns hilo and listadolistados, and these locals
                ' keep this handler watching and reading its own job.
                Dim hiloPropio As Thread = hilo
                Dim listadoPropio As GenerarListado = listadolistados
                hilo.Start()
                ' The indicator is switched on after Start, so the worker may already be running
                ' by the time it appears.
                mostrarCargando(True)

                Dim ejecucion As Boolean = True
                ' Polls IsAlive and pumps the message queue on each pass, which keeps the form
                ' responsive while the worker runs. The pass that sees the thread finished hides
                ' the indicator and leaves the loop, so mostrarCargando(False) runs once per wait.
                Do
                    ejecucion = hiloPropio.IsAlive
                    Application.DoEvents()
                    If ejecucion = False Then
                        mostrarCargando(False)
                    End If
                Loop While ejecucion

                ' Restores the shared field to this handler's listing in case a nested handler
                ' replaced it during the wait.
                listadolistados = listadoPropio
                ' At this point listadolistados holds this handler's finished listing.
                mostrarReporte("Caja resumen", "")
            End If
        End If
    End Sub

#End Region

#Region "TARIFAS"
    ''' <summary>
    ''' Rate listing. frmSelTarifa supplies only a rate code, so no date range is set on the
    ''' GenerarListado.
    ''' </summary>
    Private Sub btnTarifa_Click(sender As Object, e As EventArgs) Handles cmdTarifas.Click
        If comprobarAutorizacion(sender.tag) Then
            Dim ftarifa As New frmSelTarifa(objConexion, objUtilidades, imprimirllevados)

            If ftarifa.ShowDialog() = Windows.Forms.DialogResult.OK Then


                listadolistados = New GenerarListado(objConexion)
                listadolistados.codTarifa = ftarifa.codTarifa


                ' CrearListadoTarifas runs on the worker with codTarifa as the only input set
                ' here.
                hilo = New Thread(AddressOf listadolistados.CrearListadoTarifas)
                Dim hiloPropio As Thread = hilo
                Dim listadoPropio As GenerarListado = listadolistados
                hilo.Start()
                mostrarCargando(True)

                Dim ejecucion As Boolean = True
                Do
                    ejecucion = hiloPropio.IsAlive
                    Application.DoEvents()
                    If ejecucion = False Then
                        mostrarCargando(False)
                    End If
                Loop While ejecucion
                listadolistados = listadoPropio

                ' The viewer form receives listaResultado as its data and takes its layout from
                ' the embedded ReporteTarifa resource. Show is modeless, so the handler returns as
                ' soon as the form opens.
                Dim GraficoTarifas As New frmGrafico_Nube
                GraficoTarifas.tabla = listadolistados.listaResultado

                GraficoTarifas.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados.ReporteTarifa.rdlc"
                GraficoTarifas.Show()

            End If
        End If
    End Sub
#End Region

#Region "FACTURAS"
    ''' <summary>
    ''' Invoice history for a date range with tipoVenta "FACTURA", shown in the ReporteFacturasVenta
    ''' layout.
    ''' </summary>
    Private Sub cmd_historicofacturas_Click(sender As Object, e As EventArgs) Handles cmd_historicofacturas.Click
        Dim tipoventa As String = "FACTURA"

        If comprobarAutorizacion(sender.tag) Then
            ' Line breaks in the Tag become spaces before it reaches the dialog. For example, a
            ' Tag of "Historico" + vbCrLf + "facturas" arrives as "Historico facturas". The
            ' authorization check above still uses the raw Tag.
            Dim ff As New frmFechas(objConexion, objUtilidades, sender.tag.Replace(vbCrLf, " "), False, imprimirllevados, False, False)
            If ff.ShowDialog() = Windows.Forms.DialogResult.OK Then

                listadolistados = New GenerarListado(objConexion)
                listadolistados.desde = ff.fechainicio
                listadolistados.hasta = ff.fechafin
                ' The title is taken from Button3's caption, with line breaks flattened the same
                ' way.
                listadolistados.TituloListado = Button3.Text.Replace(vbCrLf, " ")
                listadolistados.tipoVenta = tipoventa

                hilo = New Thread(AddressOf listadolistados.CrearListadoFacturas)
                Dim hiloPropio As Thread = hilo
                Dim listadoPropio As GenerarListado = listadolistados
                hilo.Start()
                mostrarCargando(True)

                Dim ejecucion As Boolean = True
                Do
                    ejecucion = hiloPropio.IsAlive
                    Application.DoEvents()
                    If ejecucion = False Then
                        mostrarCargando(False)
                    End If
                Loop While ejecucion
                listadolistados = listadoPropio

                Dim GraficoFacturas As New frmGrafico_Nube
                GraficoFacturas.tabla = listadolistados.listaResultado

                GraficoFacturas.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados.ReporteFacturasVenta.rdlc"
                GraficoFacturas.Show()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes the same inputs as the invoice history handler, but runs
    ''' CrearListadoFacturas_GrabandoInformes. It then calls mostrarReporte with the report resource
    ''' name rather than opening a viewer here.
    ''' </summary>
    Private Sub cmd_historicoFacturasGrab_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim tipoventa As String = "FACTURA"
        If comprobarAutorizacion(sender.tag) Then
            Dim ff As New frmFechas(objConexion, objUtilidades, sender.tag.Replace(vbCrLf, " "), False, imprimirllevados, False, False)
            If ff.ShowDialog() = Windows.Forms.DialogResult.OK Then

                listadolistados = New GenerarListado(objConexion)
                listadolistados.desde = ff.fechainicio
                listadolistados.hasta = ff.fechafin
                listadolistados.TituloListado = Button4.Text.Replace(vbCrLf, " ")
                listadolistados.tipoVenta = tipoventa

                hilo = New Thread(AddressOf listadolistados.CrearListadoFacturas_GrabandoInformes)
                Dim hiloPropio As Thread = hilo
                Dim listadoPropio As GenerarListado = listadolistados
                hilo.Start()
                mostrarCargando(True)

                Dim ejecucion As Boolean = True
                Do
                    ejecucion = hiloPropio.IsAlive
                    Application.DoEvents()
                    If ejecucion = False Then
                        mostrarCargando(False)
                    End If
                Loop While ejecucion
                listadolistados = listadoPropio

                mostrarReporte("Listados.ReporteFacturasVenta.rdlc", "")

            End If
        End If

    End Sub

#End Region

#Region "AVISOS"
    ''' <summary>
    ''' Notice listing for a date range, shown in the ReporteAvisos layout. Its title is Button5's
    ''' caption taken as is, with no line-break replacement.
    ''' </summary>
    Private Sub cmd_avisos_Click(sender As Object, e As EventArgs) Handles Button5.Click
        If comprobarAutorizacion(sender.tag) Then
            Dim ff As New frmFechas(objConexion, objUtilidades, sender.tag, False, imprimirllevados, False, False)
            If ff.ShowDialog() = Windows.Forms.DialogResult.OK Then

                listadolistados = New GenerarListado(objConexion)
                listadolistados.desde = ff.fechainicio
                listadolistados.hasta = ff.fechafin
                listadolistados.TituloListado = Button5.Text

                hilo = New Thread(AddressOf listadolistados.CrearListadoAvisos)
                Dim hiloPropio As Thread = hilo
                Dim listadoPropio As GenerarListado = listadolistados
                hilo.Start()
                mostrarCargando(True)

                Dim ejecucion As Boolean = True
                Do
                    ejecucion = hiloPropio.IsAlive
                    Application.DoEvents()
                    If ejecucion = False Then
                        mostrarCargando(False)
                    End If
                Loop While ejecucion
                listadolistados = listadoPropio

                Dim GraficoAvisos As New frmGrafico_Nube
                GraficoAvisos.tabla = listadolistados.listaResultado

                GraficoAvisos.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados.ReporteAvisos.rdlc"
                GraficoAvisos.Show()

            End If
        End If
    End Sub

#End Region

#Region "VENTAS PENDIENTES"
    ''' <summary>
    ''' Pending-sales listing. After the dates are chosen, frmHistoricoClientes decides whether to
    ''' search for a single client.
    ''' </summary>
    Private Sub cmd_pendientes_Click(sender As Object, e As EventArgs) Handles cmdEstadoAlbaranes.Click
        If comprobarAutorizacion(sender.tag) Then
            Dim ff As New frmFechas(objConexion, objUtilidades, sender.tag, False, imprimirllevados, False, False)
            If ff.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' -1 is the value the listing receives when no client is chosen.
                Dim codigoCliente As Long = -1
                Dim buscadorPendientes As New frmHistoricoClientes(objConexion, objUtilidades)
                ' Cancelling this dialog ends the handler with nothing generated, even though the
                ' dates were already accepted.
                If buscadorPendientes.ShowDialog = Windows.Forms.DialogResult.OK Then


                    ' The client search runs only when Predeterminado is False. If Predeterminado
                    ' is True, codCliente is -1. If it is False and a client with code 42 is
                    ' picked, codCliente is 42. If it is False but the search is cancelled,
                    ' codCliente stays -1 and the listing is still generated.
                    If buscadorPendientes.Predeterminado = False Then
                        Dim bc As New Clientes.frmBuscarClientes(objConexion, objUtilidades)
                        If bc.ShowDialog = Windows.Forms.DialogResult.OK Then
                            codigoCliente = bc.codigoSeleccionado
                        End If
                    End If

                    listadolistados = New GenerarListado(objConexion)
                    listadolistados.desde = ff.fechainicio
                    listadolistados.hasta = ff.fechafin
                    listadolistados.codCliente = codigoCliente

                    ' Same worker-and-wait pattern as the other handlers, one block level deeper.
                    hilo = New Thread(AddressOf listadolistados.CrearListadoVentasPendientes)
                    Dim hiloPropio As Thread = hilo
                    Dim listadoPropio As GenerarListado = listadolistados
                    hilo.Start()
                    mostrarCargando(True)

                    Dim ejecucion As Boolean = True
                    Do
                        ejecucion = hiloPropio.IsAlive
                        Application.DoEvents()
                        If ejecucion = False Then
                            mostrarCargando(False)
                        End If
                    Loop While ejecucion
                    listadolistados = listadoPropio

                    ' The viewer opens even when listaResultado is empty; only the daily cash
                    ' handler below tests for that case.
                    Dim GraficoVentasPendientes As New frmGrafico_Nube
                    GraficoVentasPendientes.tabla = listadolistados.listaResultado

                    GraficoVentasPendientes.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados.ReporteVentasPendientes.rdlc"
                    GraficoVentasPendientes.Show()
                End If
            End If
        End If
    End Sub
#End Region

#Region "CAJA DIARIA GENERAL"
    ''' <summary>
    ''' General daily cash listing by employee. It is the only handler here that checks for an empty
    ''' result before opening a viewer.
    ''' </summary>
    Private Sub cmd_cajadiariageneral_Click(sender As Object, e As EventArgs) Handles cmdCajaDiariaGeneral.Click
        If comprobarAutorizacion(sender.tag) Then
            Dim ff As New frmFechas(objConexion, objUtilidades, sender.tag, False, imprimirllevados, False, False)
            If ff.ShowDialog() = Windows.Forms.DialogResult.OK Then
                listadolistados = New GenerarListado(objConexion)
                listadolistados.desde = ff.fechainicio
                listadolistados.hasta = ff.fechafin

                ' The _lista variant of the employee cash listing fills listaResultado, which is
                ' tested for rows below.
                hilo = New Thread(AddressOf listadolistados.CrearListadoCajaDiariaGeneralxEmpleados_lista)
                Dim hiloPropio As Thread = hilo
                Dim listadoPropio As GenerarListado = listadolistados
                hilo.Start()
                mostrarCargando(True)

                Dim ejecucion As Boolean = True
                Do
                    ejecucion = hiloPropio.IsAlive
                    Application.DoEvents()
                    If ejecucion = False Then
                        mostrarCargando(False)
                    End If
                Loop While ejecucion
                listadolistados = listadoPropio

                ' With zero rows, the form shows frNoHayDatos and enables tmrNoHayDatos instead of
                ' opening an empty report. Any rows at all open the CajaDiariaGeneral layout.
                If listadolistados.listaResultado.Count = 0 Then
                    frNoHayDatos.Visible = True
                    tmrNoHayDatos.Enabled = True
                Else
                    Dim GraficoCajaDiariaGeneral As New frmGrafico_Nube
                    GraficoCajaDiariaGeneral.tabla = listadolistados.listaResultado

                    GraficoCajaDiariaGeneral.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados.CajaDiariaGeneral.rdlc"
                    GraficoCajaDiariaGeneral.Show()
                End If
            End If
        End If

    End Sub
#End Region

#Region "CAJA DIARIA GENERAL ALBARANES"
    ''' <summary>
    ''' Delivery-note cash listing by employee for a date range. The result goes to mostrarReporte
    ''' under the label "Listado Albaranes".
    ''' </summary>
    Private Sub cmd_cajadiariaGeneralAlbaranes_Click(sender As Object, e As EventArgs) Handles cmdCajaGeneralXEmpleados.Click
        Dim tipoventa As String = "FACTURA"
        If comprobarAutorizacion(sender.tag) Then
            Dim ff As New frmFechas(objConexion, objUtilidades, sender.tag, False, imprimirllevados, False, False)
            If ff.ShowDialog() = Windows.Forms.DialogResult.OK Then
                listadolistados = New GenerarListado(objConexion)
                listadolistados.desde = ff.fechainicio
                listadolistados.hasta = ff.fechafin

                hilo = New Thread(AddressOf listadolistados.CrearListadoCajaDiariaGeneralAlbaranesxEmpleados)
                Dim hiloPropio As Thread = hilo
                Dim listadoPropio As GenerarListado = listadolistados
                hilo.Start()
                mostrarCargando(True)

                Dim ejecucion As Boolean = True
                Do
                    ejecucion = hiloPropio.IsAlive
                    Application.DoEvents()
                    If ejecucion = False Then
                        mostrarCargando(False)
                    End If
                Loop While ejecucion
                listadolistados = listadoPropio

                mostrarReporte("Listado Albaranes", "")
            End If
        End If
    End Sub
#End Region

#Region "hisorial facturas por empleado"
    ''' <summary>
    ''' Invoice history per employee for a date range. It is titled with cmd_historicofacturas's
    ''' caption, and the result goes to mostrarReporte labelled "Historico facturas".
    ''' </summary>
    Private Sub cmd_historicofacturas_empleado_Click(sender As Object, e As EventArgs) Handles cmdHistVentasXEmpleado.Click
        If comprobarAutorizacion(sender.tag) Then
            Dim ff As New frmFechas(objConexion, objUtilidades, sender.tag, False, imprimirllevados, False, False)
            If ff.ShowDialog() = Windows.Forms.DialogResult.OK Then

                listadolistados = New GenerarListado(objConexion)
                listadolistados.desde = ff.fechainicio
                listadolistados.hasta = ff.fechafin
                listadolistados.TituloListado = cmd_historicofacturas.Text

                hilo = New Thread(AddressOf listadolistados.CrearListadohistoricoFacturasXEmpleado)
                Dim hiloPropio As Thread = hilo
                Dim listadoPropio As GenerarListado = listadolistados
                hilo.Start()
                mostrarCargando(True)

                Dim ejecucion As Boolean = True
                Do
                    ejecucion = hiloPropio.IsAlive
                    Application.DoEvents()
                    If ejecucion = False Then
                        mostrarCargando(False)
                    End If
                Loop While ejecucion
                listadolistados = listadoPropio

                mostrarReporte("Historico facturas", "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Delivery-note history per employee, titled with cmd_historicoalbaranes's caption. It reaches
    ''' mostrarReporte with the same "Historico facturas" label as the invoice version above.
    ''' </summary>
    Private Sub cmd_historicoalbaranes_Click(sender As Object, e As EventArgs) Handles cmd_historicoalbaranes.Click
        If comprobarAutorizacion(sender.tag) Then
            Dim ff As New frmFechas(objConexion, objUtilidades, sender.tag, False, imprimirllevados, False, False)
            If ff.ShowDialog() = Windows.Forms.DialogResult.OK Then

                listadolistados = New GenerarListado(objConexion)
                listadolistados.desde = ff.fechainicio
                listadolistados.hasta = ff.fechafin
                listadolistados.TituloListado = cmd_historicoalbaranes.Text

                hilo = New Thread(AddressOf listadolistados.CrearListadohistoricoAlbaranesXEmpleado)
                Dim hiloPropio As Thread = hilo
                Dim listadoPropio As GenerarListado = listadolistados
                hilo.Start()
                mostrarCargando(True)

                Dim ejecucion As Boolean = True
                Do
                    ejecucion = hiloPropio.IsAlive
                    Application.DoEvents()
                    If ejecucion = False Then
                        mostrarCargando(False)
                    End If
                Loop While ejecucion
                ' As in every handler, this restores the listing captured before the wait, so a
                ' click handled during DoEvents cannot leave another job's listing in place.
                listadolistados = listadoPropio

                mostrarReporte("Historico facturas", "")
            End If
        End If
    End Sub

#End Region

End Class
