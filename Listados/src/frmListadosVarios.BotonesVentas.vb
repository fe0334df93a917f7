' Event handlers for the sales listing buttons, plus the form's Load setup. Each handler first
' checks the button's Tag with EsCuentasPro, then asks for a date range through frmFechas and
' sometimes a further filter dialog. It then builds a fresh GenerarListado, copies the chosen
' dates and filters into it, and runs one of its listing methods on a worker thread. The UI thread
' polls that thread with Application.DoEvents until it ends, wrapping the wait in
' Cargando(True/False). Afterwards the handler shows either a success notice or a report viewer
' fed from listaResultado.
Imports ConexionBD
Imports Utilidades
Imports Redimensionar
Imports System.Threading
Imports System.IO
Imports Microsoft.Reporting.WinForms
Imports Estadisticas
Imports ImpresionVentas
Imports FacturacionElectronicaPV
Imports System.Drawing.Printing
Imports PermisosEmpleado
Imports Avisos
Imports CodigoBarras
Imports Comprobaciones

Partial Public Class frmListadosVarios
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed unchanged into every frmFechas the handlers open.
    ''' </summary>
    Dim mFiltroCuentas As Boolean
    Dim Utilidades As Utilidades.Utilidades1
    Dim ObjColores As Redimensionar.Colorear
    Dim ruta As String
    Dim cbd As ConexionBD.ConexionBD
    ''' <summary>
    ''' Replaced by a new instance on each click, so the properties set on one listing never carry
    ''' over to the next.
    ''' </summary>
    Dim Genera As GenerarListado
    ''' <summary>
    ''' Worker thread for the current listing; the click handlers poll its IsAlive to know when the
    ''' result is ready.
    ''' </summary>
    Dim hilo As Thread

    ''' <summary>
    ''' Builds the customer history by product. The customer is picked after the dates are chosen,
    ''' and the listing runs even if that pick is cancelled.
    ''' </summary>
    Private Sub bt_sto_Click(sender As Object, e As EventArgs) Handles bt_sto.Click
        ' Every handler is gated on this check of the clicked button's Tag; when it fails, nothing
        ' else happens.
        If EsCuentasPro(sender.tag) Then

            Dim frm As New frmFechas(cbd, Utilidades, sender.tag, False, mFiltroCuentas, False, False)
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Stays -1 when the customer search dialog is cancelled, and that -1 is then
                ' passed as codFiltroCliente.
                Dim cod As Long = -1
                Dim frmProductos As New Clientes.frmBuscarClientes(cbd, Utilidades)
                If frmProductos.ShowDialog = Windows.Forms.DialogResult.OK Then cod = frmProductos.codigoSeleccionado
                Genera = New GenerarListado(cbd)
                Genera.desde = frm.mDesde
                Genera.hasta = frm.mHasta
                Genera.codFiltroCliente = cod

                ' The listing method runs off the UI thread and reads only the properties set on
                ' Genera just above.
                hilo = New Thread(AddressOf Genera.CrearListadoHistoricoClientes_PorProductos)
                hilo.Start()
                Cargando(True)
                Dim exito As Boolean = True

                ' Do...Loop While runs the body at least once. Each pass pumps pending window
                ' messages so the form keeps repainting while the worker runs.
                Do
                    ' Turns False once the worker method has returned or thrown, which ends the
                    ' loop on that same pass.
                    exito = (hilo.IsAlive = True)
                    Application.DoEvents()
                    ' Cargando(False) is reached only on the final pass, so the loading state set
                    ' before the loop is cleared exactly once.
                    If exito = False Then Cargando(False)
                Loop While exito
                ' Shown after every completed run, whether or not the listing produced any rows.
                MensajeInformacion(RecursosAvisos.mniExito, "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Customer history over a date range, shown as an embedded report instead of a success notice.
    ''' </summary>
    Private Sub btVentasXUnProducto_Click(sender As Object, e As EventArgs) Handles cmdHistVentasXCliente.Click
        If EsCuentasPro(sender.tag) Then

            ' Differs from the other handlers' frmFechas calls only in its last argument, which is
            ' True here.
            Dim frm As New frmFechas(cbd, Utilidades, sender.tag, False, mFiltroCuentas, False, True)

            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Genera = New GenerarListado(cbd)
                Genera.desde = frm.mDesde
                Genera.hasta = frm.mHasta
                ' The account chosen in the date dialog is passed on as FacturacionSuperior.
                Genera.FacturacionSuperior = frm.mCCuenta

                hilo = New Thread(AddressOf Genera.CrearHistoricoClientes_porFechas)
                hilo.Start()
                Cargando(True)
                Dim exito As Boolean = True

                Do
                    exito = (hilo.IsAlive = True)
                    Application.DoEvents()
                    If exito = False Then Cargando(False)
                Loop While exito

                ' listaResultado is read only after the polling loop ends, so the worker has
                ' finished filling it. An empty result shows the "no data" panel instead of
                ' opening the viewer.
                If Genera.listaResultado.Count > 0 Then
                    Dim frmGrafico As New frmGrafico_Nube
                    frmGrafico.tabla = Genera.listaResultado
                    ' Selects which embedded report definition the viewer renders over the table
                    ' assigned above.
                    frmGrafico.ReportViewer1.LocalReport.ReportEmbeddedResource = RecursosTPV.nImpClientesDatos_historico
                    frmGrafico.Show()
                Else
                    ' The panel is shown and its timer enabled together.
                    Me.frNoHayDatos.Visible = True
                    Me.tmrNoHayDatos.Enabled = True
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Voucher issue listing; it follows the same date-dialog, worker and poll sequence as the
    ''' other summary handlers.
    ''' </summary>
    Private Sub bt_ems_Click(sender As Object, e As EventArgs) Handles cmdValesDescuento.Click
        If EsCuentasPro(sender.tag) Then

            Dim frm As New frmFechas(cbd, Utilidades, sender.tag, False, mFiltroCuentas, False, False)
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Genera = New GenerarListado(cbd)
                Genera.desde = frm.mDesde
                Genera.hasta = frm.mHasta
                Genera.FacturacionSuperior = frm.mCCuenta

                hilo = New Thread(AddressOf Genera.CrearListadoEmisionValesDescuento)
                hilo.Start()
                Cargando(True)
                Dim exito As Boolean = True

                Do
                    exito = (hilo.IsAlive = True)
                    Application.DoEvents()
                    If exito = False Then Cargando(False)
                Loop While exito
                MensajeInformacion(RecursosAvisos.mniExito, "")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Gift card listing; it passes the same date range and account filter as the voucher listing.
    ''' </summary>
    Private Sub btTarjetasRegalo_Click(sender As Object, e As EventArgs) Handles cmdTarjetasRegalo.Click

        If EsCuentasPro(sender.tag) Then

            Dim frm As New frmFechas(cbd, Utilidades, sender.tag, False, mFiltroCuentas, False, False)

            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Genera = New GenerarListado(cbd)
                Genera.desde = frm.mDesde
                Genera.hasta = frm.mHasta
                Genera.FacturacionSuperior = frm.mCCuenta

                hilo = New Thread(AddressOf Genera.CrearListadoTarjetasRegalo)
                hilo.Start()
                Cargando(True)
                Dim exito As Boolean = True

                Do
                    exito = (hilo.IsAlive = True)
                    Application.DoEvents()
                    If exito = False Then Cargando(False)
                Loop While exito
                MensajeInformacion(RecursosAvisos.mniExito, "")
            End If
        End If
    End Sub
    Private Sub btTarjetasDesgloseTipo_Click(sender As Object, e As EventArgs) Handles btTarjetasDesgloseTipo.Click

    End Sub

    ''' <summary>
    ''' Sales by sections rendered as a chart. The listing title is taken from Button5's text.
    ''' </summary>
    Private Sub btVentasXZonas_Click(sender As Object, e As EventArgs) Handles btVentasXZonas.Click
        If EsCuentasPro(sender.tag) Then

            Dim frm As New frmFechas(cbd, Utilidades, sender.tag, False, mFiltroCuentas, False, False)

            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Genera = New GenerarListado(cbd)
                Genera.desde = frm.mDesde
                Genera.hasta = frm.mHasta
                Genera.TituloListado = Button5.Text

                hilo = New Thread(AddressOf Genera.CrearListadoVentasXSeccionesGraficadas)
                hilo.Start()
                Cargando(True)
                Dim exito As Boolean = True

                Do
                    exito = (hilo.IsAlive = True)
                    Application.DoEvents()
                    If exito = False Then Cargando(False)
                Loop While exito

                ' Unlike the customer history handler, this viewer is opened without checking
                ' whether listaResultado has rows.
                Dim frmGrafico As New frmGrafico_Nube
                frmGrafico.tabla = Genera.listaResultado
                frmGrafico.ReportViewer1.LocalReport.ReportEmbeddedResource = RecursosTPV.nImpClientesDatos_Grafico
                frmGrafico.Show()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Daily cash listing per employee. It sets only the date range on Genera, with no account
    ''' filter.
    ''' </summary>
    Private Sub btCajaDiariaEmp_Click(sender As Object, e As EventArgs) Handles btCajaDiariaEmp.Click

        Dim mens As String = RecursosAvisos.ListadoNoDisponible
        If EsCuentasPro(sender.tag) Then

            Dim frm As New frmFechas(cbd, Utilidades, sender.tag, False, mFiltroCuentas, False, False)

            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Genera = New GenerarListado(cbd)
                Genera.desde = frm.mDesde
                Genera.hasta = frm.mHasta
                hilo = New Thread(AddressOf Genera.CrearListadoCajaDiariaGeneralAlbaranesxEmpleados)
                hilo.Start()
                Cargando(True)
                Dim exito As Boolean = True

                Do
                    exito = (hilo.IsAlive = True)
                    Application.DoEvents()
                    If exito = False Then Cargando(False)
                Loop While exito
                MensajeInformacion(RecursosAvisos.mniExito, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Colours the title label and form from ObjColores and places Panel5 at bt_sto's position. It
    ''' may also create a file and open frmInstalarReport.
    ''' </summary>
    Private Sub frmListadosVarios_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label2.ForeColor = Color.White
        Label2.BackColor = ObjColores.ObtenerColor_Barras
        Panel5.Top = bt_sto.Top
        Panel5.Left = bt_sto.Left
        Me.BackColor = ObjColores.ObtenerColor_Barras
        If LCase(cbd.conexion.ConnectionString).Contains("") Then
            ' The file is created before the install dialog opens, so a later load finds it and
            ' skips the dialog.
            If Not File.Exists("" & ruta & "") Then
                crearArchivo("" & ruta & "")
                Dim frm As New frmInstalarReport
                frm.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates the named file, or truncates it if it already exists, then closes it straight away.
    ''' Returns False on any exception, for example a missing folder or a denied write.
    ''' </summary>
    Public Function crearArchivo(nombre As String) As Boolean
        Dim exito As Boolean = True
        Try
            ' The stream is closed at once so the file is not left locked by this process.
            Dim fs As FileStream = File.Create(nombre)
            fs.Close()
        Catch ex As Exception
            ' The exception is swallowed and only the Boolean reports failure; the caller in Load
            ' ignores the result.
            exito = False
        End Try
        Return exito
    End Function

    ''' <summary>
    ''' Sales by sections over the date range, without the chart; it finishes with the success
    ''' notice.
    ''' </summary>
    Private Sub btVentasPorSecciones_Click(sender As Object, e As EventArgs) Handles cmdVentasXSecciones.Click

        If EsCuentasPro(sender.tag) Then

            Dim frm As New frmFechas(cbd, Utilidades, sender.tag, False, mFiltroCuentas, False, False)

            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Genera = New GenerarListado(cbd)
                Genera.desde = frm.mDesde
                Genera.hasta = frm.mHasta

                hilo = New Thread(AddressOf Genera.CrearListadoVentasXSecciones)
                hilo.Start()
                Cargando(True)
                Dim exito As Boolean = True

                Do
                    exito = (hilo.IsAlive = True)
                    Application.DoEvents()
                    If exito = False Then Cargando(False)
                Loop While exito
                MensajeInformacion(RecursosAvisos.mniExito, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sales by zones. It needs two confirmed dialogs, dates and then the zone filter, and
    ''' cancelling either one skips the listing.
    ''' </summary>
    Private Sub btVentasXZonas_Click_1(sender As Object, e As EventArgs) Handles cmdVentasXZonas.Click
        If EsCuentasPro(sender.tag) Then

            Dim frm As New frmFechas(cbd, Utilidades, sender.tag, False, mFiltroCuentas, False, False)

            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim frmF As New frmFiltroZonas(cbd, Utilidades)


                If frmF.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Genera = New GenerarListado(cbd)
                    ' The zone dialog's two selections feed codFiltroProveedor and
                    ' codFiltroSeccion respectively.
                    Genera.codFiltroProveedor = frmF.cbCCuenta
                    Genera.codFiltroSeccion = frmF.cbFamilia
                    Genera.desde = frm.mDesde
                    Genera.hasta = frm.mHasta

                    hilo = New Thread(AddressOf Genera.CrearListadoVentasXZonas)
                    hilo.Start()
                    Cargando(True)
                    Dim exito As Boolean = True

                    Do
                        exito = (hilo.IsAlive = True)
                        Application.DoEvents()
                        If exito = False Then Cargando(False)
                    Loop While exito
                    MensajeInformacion(RecursosAvisos.mniExito, "")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sales of one product. The product is picked before the dates, the reverse of the customer
    ''' handler's order.
    ''' </summary>
    Private Sub btVentasUnProducto_Click(sender As Object, e As EventArgs) Handles cmdUnProducto.Click
        If EsCuentasPro(sender.tag) Then

            ' FiltroArticulos is passed both to this picker and to Genera.TipoItem below, so the
            ' picker and the listing use the same item type.
            Dim frmF As New frmListaProductos(cbd, Utilidades, FiltroArticulos, False)
            If frmF.ShowDialog = Windows.Forms.DialogResult.OK Then

                Dim frm As New frmFechas(cbd, Utilidades, sender.tag, False, mFiltroCuentas, False, False)

                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Genera = New GenerarListado(cbd)
                    Genera.desde = frm.mDesde
                    Genera.hasta = frm.mHasta
                    ' The product selected in the list dialog becomes the listing's product
                    ' filter.
                    Genera.codfiltroProducto = frmF.cbProducto

                    Genera.TipoItem = FiltroArticulos
                    hilo = New Thread(AddressOf Genera.CrearListadoVentasUnProducto)
                    hilo.Start()
                    Cargando(True)
                    Dim exito As Boolean = True

                    Do
                        exito = (hilo.IsAlive = True)
                        Application.DoEvents()
                        If exito = False Then Cargando(False)
                    Loop While exito
                    MensajeInformacion(RecursosAvisos.mniExito, "")
                End If
            End If
        End If
    End Sub
End Class
