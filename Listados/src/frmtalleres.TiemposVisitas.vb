' Button handlers for a report form, each producing one listing. Most handlers pass a property of
' the clicked button to PasarFecha, collect a date range in a modal dialog, fill a new
' GenerarListado, and run one of its Crear... methods on a background thread. While that thread
' runs, the UI thread shows a progress panel and pumps messages. Afterwards the handler opens
' frmGrafico_Nube with the result list, shows a message, or reveals the no-data frame. Every click
' reuses the shared listado and hTareaListado fields. The VeriFactu handler instead opens an OleDb
' connection and builds its listing synchronously through Listado_Ventas_VF_F.
Imports System.Threading
Imports ConexionBD
Imports Utilidades
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Drawing
Imports FacturacionElectronicaPV


Partial Public Class frmtalleres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed unchanged into every frmFechas and frmFechaDesde constructor; nothing in these
    ''' handlers reads or changes it.
    ''' </summary>
    Dim usarListado As Boolean
    ''' <summary>
    ''' Supplies the dialogs' constructors; the VeriFactu handler also reads disco_num and proc from
    ''' it for the colouring and resizing helpers.
    ''' </summary>
    Dim disco As Utilidades1
    ''' <summary>
    ''' Passed only to Listado_Ventas_VF_F as its IVA filter; these handlers never assign it.
    ''' </summary>
    Dim MontarFiltroIva As String
    ''' <summary>
    ''' Shared by every GenerarListado and dialog created here; the VeriFactu handler passes its
    ''' inner conexion property rather than the wrapper.
    ''' </summary>
    Dim conexion As ConexionBD.ConexionBD
    ''' <summary>
    ''' Holds the worker thread of the latest listing; each click overwrites it before starting, and
    ''' the polling loop reads its IsAlive.
    ''' </summary>
    Private hTareaListado As Thread

    Private Sub cmdTiemposMedios_Click(sender As Object, e As EventArgs) Handles cmdOTXEmpleados.Click
        ' The sale-type string is read before the date check, so it is fetched even when
        ' PasarFecha rejects the click.
        Dim tipoVenta As String = Cadenas.Obtener(13977)
        ' Reads a property of the clicked control, named by a Cadenas string, through late
        ' binding, so any control with that property can share this logic.
        If PasarFecha(CStr(CallByName(sender, Cadenas.Obtener(13456), CallType.Get))) Then
            ' The dialog title comes from two chained late-bound calls: one reads a property of
            ' the sender, and the other calls a member on that value with two Cadenas strings as
            ' arguments.
            Dim frm As New frmFechas(conexion, disco, CStr(CallByName(CallByName(sender, Cadenas.Obtener(13465), CallType.Get), Cadenas.Obtener(13894), CallType.Get, Cadenas.Obtener(13909), Cadenas.Obtener(3947))), False, usarListado, False, False)
            Dim dlgrslt As DialogResult = frm.ShowDialog()
            If dlgrslt = DialogResult.OK Then
                listado = New GenerarListado(conexion)
                listado.desde = frm.txtdesde
                listado.hasta = frm.txthasta
                listado.TituloListado = Cadenas.Obtener(35956)
                listado.tipoVenta = tipoVenta
                ' CrearListadoOrdenesTrabajoPorEmpleado runs on a separate thread and works only
                ' from the fields set just above, so every field must be assigned before Start.
                hTareaListado = New Thread(AddressOf listado.CrearListadoOrdenesTrabajoPorEmpleado)
                hTareaListado.Start()
                Call MostrarPanelGenerandoListado(True)
                Dim tareaTerminada As Boolean = True
                ' tareaTerminada actually holds IsAlive, so the loop keeps spinning while the
                ' worker runs and exits on the first check that finds it stopped.
                Do
                    tareaTerminada = hTareaListado.IsAlive
                    ' DoEvents keeps the form painting and responsive while it waits, but it also
                    ' lets other click handlers run, and they can reassign listado and
                    ' hTareaListado before this loop reads them.
                    Application.DoEvents()
                    ' The panel is hidden on the same pass in which IsAlive first reads False,
                    ' just before the loop condition ends the wait.
                    If Not tareaTerminada Then Call MostrarPanelGenerandoListado(False)
                Loop While tareaTerminada

                ' This handler opens the viewer even when listaResultado is empty; other handlers
                ' check Count first.
                Dim frmListado As New frmGrafico_Nube()
                frmListado.tabla = listado.listaResultado
                ' The report layout is chosen by an embedded resource name from Cadenas, and the
                ' rows come from the list assigned on the line above.
                frmListado.ReportViewer1.LocalReport.ReportEmbeddedResource = Cadenas.Obtener(36021)
                frmListado.Show()
            End If
        End If
    End Sub

    Private Sub cmdFacturacionTiempo_Click(sender As Object, e As EventArgs) Handles cmdFacturacionTiempo.Click
        If PasarFecha(CStr(CallByName(sender, Cadenas.Obtener(13456), CallType.Get))) Then
            ' The last argument is True only in this handler, and only here is chkSuperiorA read
            ' back from the dialog afterwards.
            Dim frm As New frmFechas(conexion, disco, CStr(CallByName(sender, Cadenas.Obtener(13465), CallType.Get)), False, usarListado, False, True)
            Dim dlgrslt As DialogResult = frm.ShowDialog()
            If dlgrslt = DialogResult.OK Then
                listado = New GenerarListado(conexion)
                listado.desde = frm.txtdesde
                listado.hasta = frm.txthasta
                ' Copies the dialog's checkbox into FacturacionSuperior, which
                ' CrearListadoFacturacionMedia can then use.
                listado.FacturacionSuperior = frm.chkSuperiorA
                hTareaListado = New Thread(AddressOf listado.CrearListadoFacturacionMedia)
                hTareaListado.Start()
                Call MostrarPanelGenerandoListado(True)
                Dim tareaTerminada As Boolean = True
                Do
                    tareaTerminada = hTareaListado.IsAlive
                    Application.DoEvents()
                    If Not tareaTerminada Then Call MostrarPanelGenerandoListado(False)
                Loop While tareaTerminada

                ' listaResultado is read only after the worker has stopped, so the count reflects
                ' the finished listing; zero rows means the viewer is skipped.
                If listado.listaResultado.Count > 0 Then
                    Dim frmListado As New frmGrafico_Nube()
                    frmListado.tabla = listado.listaResultado
                    frmListado.ReportViewer1.LocalReport.ReportEmbeddedResource = Cadenas.Obtener(19963)
                    frmListado.Show()
                Else
                    ' Shows the no-data frame and starts its timer instead of opening an empty
                    ' report.
                    Me.frNoHayDatos.Visible = True
                    Me.tmrNoHayDatos.Enabled = True
                End If
            End If
        End If
    End Sub

    Private Sub cmdTiempoEmpleado_Click(sender As Object, e As EventArgs) Handles cmdProductosCreacion.Click
        If PasarFecha(CStr(CallByName(sender, Cadenas.Obtener(13456), CallType.Get))) Then
            Dim frm As New frmFechas(conexion, disco, CStr(CallByName(sender, Cadenas.Obtener(13465), CallType.Get)), False, usarListado, False, False)
            Dim dlgrslt As DialogResult = frm.ShowDialog()
            If dlgrslt = DialogResult.OK Then
                ' A second modal dialog selects products, and it is shown only after the date
                ' dialog returned OK; cancelling either dialog ends the handler without starting a
                ' thread.
                Dim frmProd As New frmSelProductos(conexion, disco)
                Dim dlgrsltnw As DialogResult = frmProd.ShowDialog
                If dlgrsltnw = DialogResult.OK Then
                    listado = New GenerarListado(conexion)
                    listado.desde = frm.txtdesde
                    listado.hasta = frm.txthasta
                    ' Copies the product selector's filter, order and stock options into the
                    ' listing, so CrearListadoProductosCreacion sees the same choices the user
                    ' made.
                    listado.filtroProductos = frmProd.campoFiltro
                    listado.codFiltroProductos = frmProd.codigoFiltro
                    listado.prodBajoMinimo = frmProd.BajoMinimo
                    listado.ordenProductos = frmProd.orden
                    listado.stockMayorCero = frmProd.StockMayorCero
                    listado.stockNegativo = frmProd.StockNegativo
                    hTareaListado = New Thread(AddressOf listado.CrearListadoProductosCreacion)
                    hTareaListado.Start()
                    Call MostrarPanelGenerandoListado(True)
                    Dim tareaTerminada As Boolean = True
                    Do
                        tareaTerminada = hTareaListado.IsAlive
                        Application.DoEvents()
                        If Not tareaTerminada Then Call MostrarPanelGenerandoListado(False)
                    Loop While tareaTerminada
                    ' No viewer is opened here; once the worker has finished, a message from
                    ' Cadenas is shown instead.
                    Call MostrarMensaje(Cadenas.Obtener(20030), "")
                End If
            End If
        End If
    End Sub

    Private Sub cmdAperturaCierrePrograma_Click(sender As Object, e As EventArgs) Handles cmdCierreApertura.Click
        If PasarFecha(CStr(CallByName(sender, Cadenas.Obtener(13456), CallType.Get))) Then
            Dim frm As New frmFechas(conexion, disco, CStr(CallByName(sender, Cadenas.Obtener(13465), CallType.Get)), False, usarListado, False, False)
            Dim dlgrslt As DialogResult = frm.ShowDialog()
            If dlgrslt = DialogResult.OK Then
                listado = New GenerarListado(conexion)
                ' Both employee-filter fields get -1 rather than values from a dialog, since this
                ' handler shows no employee selector.
                listado.filtroempleados = -1
                listado.codfiltroempleados = -1
                listado.desde = frm.txtdesde
                listado.hasta = frm.txthasta
                listado.TituloListado = Cadenas.Obtener(17775)
                hTareaListado = New Thread(AddressOf listado.CrearListadoAperturaCierrePrograma)
                hTareaListado.Start()
                Call MostrarPanelGenerandoListado(True)
                Dim tareaTerminada As Boolean = True
                Do
                    tareaTerminada = hTareaListado.IsAlive
                    Application.DoEvents()
                    If Not tareaTerminada Then Call MostrarPanelGenerandoListado(False)
                Loop While tareaTerminada
                ' Same empty-result rule as the other viewer handlers: rows open the report, and
                ' zero rows show the no-data frame.
                If listado.listaResultado.Count > 0 Then
                    Dim frmListado As New frmGrafico_Nube()
                    frmListado.tabla = listado.listaResultado
                    frmListado.ReportViewer1.LocalReport.ReportEmbeddedResource = Cadenas.Obtener(17852)
                    frmListado.Show()
                Else
                    Me.frNoHayDatos.Visible = True
                    Me.tmrNoHayDatos.Enabled = True
                End If
            End If

        End If
    End Sub


    Private Sub cmdVisitasClientes_Click(sender As Object, e As EventArgs) Handles cmdClientesVehiculosVistas.Click
        If PasarFecha(CStr(CallByName(sender, Cadenas.Obtener(13456), CallType.Get))) Then
            ' No date dialog is shown, so this GenerarListado starts with no desde or hasta
            ' assigned before CrearListadoClientesVisitasTalleres runs.
            listado = New GenerarListado(conexion)
            hTareaListado = New Thread(AddressOf listado.CrearListadoClientesVisitasTalleres)
            hTareaListado.Start()
            Call MostrarPanelGenerandoListado(True)
            Dim tareaTerminada As Boolean = True
            Do
                tareaTerminada = hTareaListado.IsAlive
                Application.DoEvents()
                If Not tareaTerminada Then Call MostrarPanelGenerandoListado(False)
            Loop While tareaTerminada
            ' The closing message is shown after the wait loop, so it appears only once the worker
            ' thread has stopped.
            Call MostrarMensaje(Cadenas.Obtener(36098), "")
        End If
    End Sub
    ''' <summary>
    ''' Follows the date-range-then-message pattern: only desde and hasta are set before
    ''' CrearListadoOcupacionXHoras runs.
    ''' </summary>
    Private Sub cmdOcupacionXHoras_Click(sender As Object, e As EventArgs) Handles cmdOcupacionXHoras.Click
        If PasarFecha(CStr(CallByName(sender, Cadenas.Obtener(13456), CallType.Get))) Then
            Dim frm As New frmFechas(conexion, disco, CStr(CallByName(sender, Cadenas.Obtener(13465), CallType.Get)), False, usarListado, False, False)
            Dim dlgrslt As DialogResult = frm.ShowDialog()
            If dlgrslt = DialogResult.OK Then
                listado = New GenerarListado(conexion)
                listado.desde = frm.txtdesde
                listado.hasta = frm.txthasta
                hTareaListado = New Thread(AddressOf listado.CrearListadoOcupacionXHoras)
                hTareaListado.Start()
                Call MostrarPanelGenerandoListado(True)
                Dim tareaTerminada As Boolean = True
                Do
                    tareaTerminada = hTareaListado.IsAlive
                    Application.DoEvents()
                    If Not tareaTerminada Then Call MostrarPanelGenerandoListado(False)
                Loop While tareaTerminada
                Call MostrarMensaje(Cadenas.Obtener(25191), "")

            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses frmFechaDesde, which supplies a single start date.
    ''' </summary>
    Private Sub cmdClientesSinVisitas_Click(sender As Object, e As EventArgs) Handles cmdClientesPerdidos.Click
        If PasarFecha(CStr(CallByName(sender, Cadenas.Obtener(13456), CallType.Get))) Then
            Dim frm As New frmFechaDesde(conexion, disco, CStr(CallByName(sender, Cadenas.Obtener(13465), CallType.Get)), False, usarListado, False, False)
            Dim dlgrslt As DialogResult = frm.ShowDialog()
            If dlgrslt = DialogResult.OK Then
                listado = New GenerarListado(conexion)
                ' Only desde is assigned; hasta stays unset for CrearListadoClientesPerdidos.
                listado.desde = frm.txtdesde
                hTareaListado = New Thread(AddressOf listado.CrearListadoClientesPerdidos)
                hTareaListado.Start()
                Call MostrarPanelGenerandoListado(True)
                Dim tareaTerminada As Boolean = True
                Do
                    tareaTerminada = hTareaListado.IsAlive
                    Application.DoEvents()
                    If Not tareaTerminada Then Call MostrarPanelGenerandoListado(False)
                Loop While tareaTerminada
                Call MostrarMensaje(Cadenas.Obtener(25331), "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the occupancy handler, with a different Crear method and closing message.
    ''' </summary>
    Private Sub cmdRankingTalleres_Click(sender As Object, e As EventArgs) Handles cmdRankingVisitas.Click
        If PasarFecha(CStr(CallByName(sender, Cadenas.Obtener(13456), CallType.Get))) Then
            Dim frm As New frmFechas(conexion, disco, CStr(CallByName(sender, Cadenas.Obtener(13465), CallType.Get)), False, usarListado, False, False)
            Dim dlgrslt As DialogResult = frm.ShowDialog()
            If dlgrslt = DialogResult.OK Then
                listado = New GenerarListado(conexion)
                listado.desde = frm.txtdesde
                listado.hasta = frm.txthasta
                hTareaListado = New Thread(AddressOf listado.CrearListadoRankingFacturacion)
                hTareaListado.Start()
                Call MostrarPanelGenerandoListado(True)
                Dim tareaTerminada As Boolean = True
                Do
                    tareaTerminada = hTareaListado.IsAlive
                    Application.DoEvents()
                    If Not tareaTerminada Then Call MostrarPanelGenerandoListado(False)
                Loop While tareaTerminada
                Call MostrarMensaje(Cadenas.Obtener(25392), "")
            End If
        End If
    End Sub

    Private Sub cmdModAlbaranes_Click(sender As Object, e As EventArgs) Handles cmdModAlbaranes.Click
        If PasarFecha(CStr(CallByName(sender, Cadenas.Obtener(13456), CallType.Get))) Then
            Dim frm As New frmFechas(conexion, disco, CStr(CallByName(sender, Cadenas.Obtener(13465), CallType.Get)), False, usarListado, False, False)
            Dim dlgrslt As DialogResult = frm.ShowDialog()
            If dlgrslt = DialogResult.OK Then
                listado = New GenerarListado(conexion)
                listado.desde = frm.txtdesde
                listado.hasta = frm.txthasta
                ' The report title is taken from this button's own caption rather than from
                ' Cadenas.
                listado.TituloListado = cmdModAlbaranes.Text
                listado.tipoVenta = Cadenas.Obtener(13879)
                hTareaListado = New Thread(AddressOf listado.CrearListadoModificacionesAlbaran)
                hTareaListado.Start()
                Call MostrarPanelGenerandoListado(True)
                Dim tareaTerminada As Boolean = True
                Do
                    tareaTerminada = hTareaListado.IsAlive
                    Application.DoEvents()
                    If Not tareaTerminada Then Call MostrarPanelGenerandoListado(False)
                Loop While tareaTerminada
                ' An empty listaResultado shows the no-data frame instead of the viewer.
                If listado.listaResultado.Count > 0 Then

                    Dim frmListado As New frmGrafico_Nube()
                    frmListado.tabla = listado.listaResultado
                    frmListado.ReportViewer1.LocalReport.ReportEmbeddedResource = Cadenas.Obtener(14651)
                    frmListado.Show()
                Else
                    Me.frNoHayDatos.Visible = True
                    Me.tmrNoHayDatos.Enabled = True
                End If
            End If
        End If
    End Sub

    Private Sub cmdVentasVerifactu_Click(sender As Object, e As EventArgs) Handles cmdVentasVerifactu.Click
        ' The OleDb connection string inserts the application's startup folder between two Cadenas
        ' strings, so the data source is resolved relative to where the executable runs.
        Dim rutaBD As String = Cadenas.Obtener(12929) & Application.StartupPath & Cadenas.Obtener(14696)
        Dim connection = New OleDbConnection(rutaBD)
        ' The connection is opened before the date dialog and stays open while the dialog is shown
        ' and the listing is built.
        connection.Open()

        ' Centres the no-data frame inside the form. For example, a width of 800 with a 200-wide
        ' frame gives 400 - 100 = 300. The "/" operator yields a Double that is converted to
        ' Integer, so a height of 601 with a 100-high frame gives 250.5, which rounds to even as
        ' 250.
        Dim desplazamiento = New Point(Me.Width / 2 - Me.frNoHayDatos.Width / 2, Me.Height / 2 - Me.frNoHayDatos.Height / 2)
        Dim size = Me.frNoHayDatos.Size
        ' The colouring helper receives the assembly name, a Cadenas separator and this form's
        ' type name joined into one identifier.
        Dim cls = New ColorearNet(conexion.conexion, disco.disco_num, disco.proc, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & Cadenas.Obtener(14727) & Me.GetType.ToString)
        Dim cls2 = New RedimensionarNet(conexion.conexion, disco.disco_num, disco.proc)
        ' The listing object gets both the shared database connection and the OleDb connection,
        ' plus the frame position and size computed above, the two helpers and MontarFiltroIva.
        Dim clsListadoVentas = New Listado_Ventas_VF_F(conexion.conexion, connection, desplazamiento, size, cls, cls2, Cadenas.Obtener(14730), MontarFiltroIva, False)
        ' Unlike the other handlers, this one does not call PasarFecha before showing the date
        ' dialog.
        Dim frm = New frmFechas(conexion, disco, CStr(CallByName(sender, Cadenas.Obtener(13465), CallType.Get)), False, usarListado, False, False)
        Dim dlgrslt As DialogResult = frm.ShowDialog()
        If dlgrslt = DialogResult.OK Then
            ' Runs on the UI thread with no worker or progress panel, passing the chosen dates,
            ' the dialog's chkperdidas value and two empty strings.
            clsListadoVentas.CrearListadoVentasVeriFactu(frm.txtdesde, frm.txthasta, False, frm.chkperdidas, "", "")
        End If
        ' Reached after both outcomes of the dialog, so the connection is closed whether or not
        ' the listing was built.
        connection.Close()
    End Sub

End Class
