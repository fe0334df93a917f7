' Runs the listing and reprint buttons of frmListadosVentas. Most handlers follow one path:
' validarFechas gates the click, a modal frmFechas asks for a date range, and a new GenerarListado
' gets desde and hasta, plus a title, sale type or terminal in some handlers. One of its Crear
' methods then runs on a background thread, which the UI thread polls with Application.DoEvents
' between ProcesoSeleccionado(True) and ProcesoSeleccionado(False). Most then log a line through
' Escribir. The two reprint buttons open a frmReimpresion instance instead, and the cloud chart
' button shows its result in a report form.
Imports ConexionBD
Imports Utilidades
Imports Redimensionar
Imports Comprobaciones
Imports Microsoft.Reporting.WinForms

Partial Public Class frmListadosVentas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed unchanged to every frmFechas opened here; nothing in this file assigns it.
    ''' </summary>
    Private esPrimeraCarga As Boolean
    ''' <summary>
    ''' One connection shared by the date dialogs, every GenerarListado and the reprint forms.
    ''' </summary>
    Private oConexion As ConexionBD.ConexionBD
    ''' <summary>
    ''' Holds the listing of the latest confirmed run; each run replaces it with a new
    ''' GenerarListado.
    ''' </summary>
    Private oListado As GenerarListado
    ''' <summary>
    ''' The handlers write Hilo, which is this same field because Visual Basic names ignore case.
    ''' </summary>
    Private hilo As System.Threading.Thread

    ''' <summary>
    ''' One handler serves both status buttons, so the values depend on which button raised the
    ''' event.
    ''' </summary>
    Private Sub CmdEstadoAlbaranesClick(sender As Object, e As EventArgs) Handles cmdEstadoFacturas.Click, cmdEstadoAlbaranes.Click
        Dim tipoVenta As String = ""
        ' sender is typed Object, so Name is resolved late-bound at run time; the pressed button's
        ' Name is the default for both the validarFechas key and the dialog title.
        Dim nombreBoton As String = sender.Name
        Dim titulo As String = sender.name
        ' The branches set the sale type. The last two also replace the validarFechas key and take
        ' the title from the matching button's Text.
        Select Case sender.Name
            Case ""
                tipoVenta = ""
            Case ""
                tipoVenta = EnumTiposCobro.Albaran
            Case ""
                tipoVenta = ""
                nombreBoton = ""
                titulo = cmdEstadoFacturas.Text
            Case ""
                tipoVenta = EnumTiposCobro.Albaran
                nombreBoton = ""
                titulo = cmdEstadoAlbaranes.Text
        End Select
        ' The date dialog opens only when validarFechas accepts the key; otherwise the click does
        ' nothing.
        If validarFechas(nombreBoton) Then
            ' Every handler except the payment-form one passes False as the sixth argument.
            Dim frnew As frmFechas = New frmFechas(Me.oConexion, Me.oUtilidades, titulo, False, esPrimeraCarga, False, False)
            If frnew.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' A fresh GenerarListado per run keeps dates and sale type from an earlier run
                ' from carrying over.
                Me.oListado = New GenerarListado(Me.oConexion)
                Me.oListado.desde = frnew.FechaDesde
                Me.oListado.hasta = frnew.FechaHasta
                Me.oListado.tipoVenta = tipoVenta
                ' AddressOf binds to the instance just created, so the thread works on the values
                ' set in the three lines above.
                Hilo = New Threading.Thread(AddressOf Me.oListado.CrearListadoFacturasXEstadoPago)
                Hilo.Start()
                ' Called before the wait begins, so the True state is in place while the thread
                ' runs.
                Call ProcesoSeleccionado(True)
                Dim isrun As Boolean = True
                ' The loop keeps the window responsive through DoEvents while the listing runs.
                ' When the thread ends, isrun is read as False, DoEvents runs once more,
                ' ProcesoSeleccionado(False) is called once, and the loop exits.
                Do
                    isrun = Hilo.IsAlive
                    Application.DoEvents()
                    If isrun = False Then
                        Call ProcesoSeleccionado(False)
                    End If

                Loop While isrun = True
                ' Reached only after the poll loop has seen the thread stop.
                Call Escribir(MSGLitFa, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the status listing, with no sale type or title set.
    ''' </summary>
    Private Sub ListadoAbonos_Click(sender As Object, e As EventArgs) Handles cmdAbonos.Click
        If validarFechas(sender.Name) Then
            Dim frnew As frmFechas = New frmFechas(Me.oConexion, Me.oUtilidades, sender.name, False, esPrimeraCarga, False, False)
            If frnew.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Me.oListado = New GenerarListado(Me.oConexion)
                Me.oListado.desde = frnew.FechaDesde
                Me.oListado.hasta = frnew.FechaHasta
                ' Runs CrearListadoAbonos on the background thread.
                Hilo = New Threading.Thread(AddressOf Me.oListado.CrearListadoAbonos)
                Hilo.Start()
                Call ProcesoSeleccionado(True)
                Dim isrun As Boolean = True
                Do
                    isrun = Hilo.IsAlive
                    Application.DoEvents()
                    If isrun = False Then
                        Call ProcesoSeleccionado(False)
                    End If

                Loop While isrun = True
                Call Escribir(MSGLitAbonos, "")

            End If
        End If
    End Sub

    ''' <summary>
    ''' Same date-dialog and thread flow, running CrearListadoMovimientosDia.
    ''' </summary>
    Private Sub ListadoMovimientosDia_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If validarFechas(sender.Name) Then
            Dim frnew As frmFechas = New frmFechas(Me.oConexion, Me.oUtilidades, sender.name, False, esPrimeraCarga, False, False)
            If frnew.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Me.oListado = New GenerarListado(Me.oConexion)
                Me.oListado.desde = frnew.FechaDesde
                Me.oListado.hasta = frnew.FechaHasta
                Hilo = New Threading.Thread(AddressOf Me.oListado.CrearListadoMovimientosDia)
                Hilo.Start()
                Call ProcesoSeleccionado(True)
                Dim isrun As Boolean = True
                Do
                    isrun = Hilo.IsAlive
                    Application.DoEvents()
                    If isrun = False Then
                        Call ProcesoSeleccionado(False)
                    End If

                Loop While isrun = True
                Call Escribir(MSGLitMvmtosDia, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Skips the date dialog; after validarFechas it shows a reprint form.
    ''' </summary>
    Private Sub Reimprimir4_Click(sender As Object, e As EventArgs) Handles cmdReimpresionAbonos.Click
        If validarFechas(sender.Name) Then
            ' Instance is called with 4 and a string made by joining disco_num and proc. The
            ' numeric argument is the only difference from the other reprint handler.
            Dim frReimpresion As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(Me.oConexion, Me.oUtilidades, 4, Me.oUtilidades.disco_num & Me.oUtilidades.proc)
            frReimpresion.Show()
        End If
    End Sub

    ''' <summary>
    ''' Identical to the handler above except that it passes 3.
    ''' </summary>
    Private Sub Reimprimir3_Click(sender As Object, e As EventArgs) Handles cmdReimpresionFacturas.Click
        If validarFechas(sender.Name) Then
            Dim frReimpresion As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(Me.oConexion, Me.oUtilidades, 3, Me.oUtilidades.disco_num & Me.oUtilidades.proc)
            frReimpresion.Show()
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only for controls whose Paint event is attached to it.
    ''' </summary>
    Private Sub FondoTransparente_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs)
        ' Late-bound again: on every paint it sets the BackColor of whatever control raised the
        ' event.
        sender.BackColor = System.Drawing.Color.Transparent
    End Sub

    ''' <summary>
    ''' Also sets TituloListado, so the listing carries the button's caption.
    ''' </summary>
    Private Sub CmdHistVentasXEmpleadoClick(sender As Object, e As EventArgs) Handles cmdHistVentasXEmpleado.Click
        If validarFechas(sender.Name) Then
            Dim frnew As frmFechas = New frmFechas(Me.oConexion, Me.oUtilidades, sender.name, False, esPrimeraCarga, False, False)
            If frnew.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Me.oListado = New GenerarListado(Me.oConexion)
                Me.oListado.desde = frnew.FechaDesde
                Me.oListado.hasta = frnew.FechaHasta
                Me.oListado.TituloListado = cmdHistVentasXEmpleado.Text
                Hilo = New Threading.Thread(AddressOf Me.oListado.CrearListadoVentasXEmpleado)
                Hilo.Start()
                Call ProcesoSeleccionado(True)
                Dim isrun As Boolean = True
                Do
                    isrun = Hilo.IsAlive
                    Application.DoEvents()
                    If isrun = False Then
                        Call ProcesoSeleccionado(False)
                    End If

                Loop While isrun = True
                ' The log text is literal here rather than one of the MSGLit values.
                Call Escribir("Creado listado Historico de Ventas por Empleado", "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only hides frReimprimir; it stays in memory and keeps its state.
    ''' </summary>
    Private Sub CerrarReimprimir_Click(sender As Object, e As EventArgs) Handles lblCerrar.Click
        frReimprimir.Visible = False
    End Sub

    ''' <summary>
    ''' The one handler in this file that asks for a terminal as well as dates.
    ''' </summary>
    Private Sub CuadreXFormasPago_Click(sender As Object, e As EventArgs) Handles cmdFacturasXFormasPago.Click
        If validarFechas(sender.Name) Then
            ' True as the sixth argument is the only difference in this handler's dialog call,
            ' matching the TerminalSeleccionado read below.
            Dim frnew As frmFechas = New frmFechas(Me.oConexion, Me.oUtilidades, sender.name, False, esPrimeraCarga, True, False)
            If frnew.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Me.oListado = New GenerarListado(Me.oConexion)
                Me.oListado.desde = frnew.FechaDesde
                Me.oListado.hasta = frnew.FechaHasta
                ' Passes the terminal picked in the dialog on to the listing.
                Me.oListado.Terminal = frnew.TerminalSeleccionado
                Hilo = New Threading.Thread(AddressOf Me.oListado.CrearListadoCuadreXFormasPago)
                Hilo.Start()
                Call ProcesoSeleccionado(True)
                Dim isrun As Boolean = True
                Do
                    isrun = Hilo.IsAlive
                    Application.DoEvents()
                    If isrun = False Then
                        Call ProcesoSeleccionado(False)
                    End If

                Loop While isrun = True
                Call Escribir("Creado listado Histórico de Ventas por Formas de Pago", "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the others, it reads the listing's result after the thread ends and shows it, instead
    ''' of logging.
    ''' </summary>
    Private Sub GraficoVentasNube_Click(sender As Object, e As EventArgs) Handles cmdCajaDiariaGeneral.Click
        If validarFechas(sender.Name) Then
            Dim frnew As frmFechas = New frmFechas(Me.oConexion, Me.oUtilidades, sender.name, False, esPrimeraCarga, False, False)
            If frnew.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Me.oListado = New GenerarListado(Me.oConexion)
                Me.oListado.desde = frnew.FechaDesde
                Me.oListado.hasta = frnew.FechaHasta

                ' This method must fill listaResultado, which is read once the poll loop exits.
                Hilo = New Threading.Thread(AddressOf Me.oListado.CrearListadoCajaDiariaGeneralxEmpleados_lista)
                Hilo.Start()
                Call ProcesoSeleccionado(True)
                Dim isrun As Boolean = True
                Do
                    isrun = Hilo.IsAlive
                    Application.DoEvents()
                    If isrun = False Then
                        Call ProcesoSeleccionado(False)
                    End If

                Loop While isrun = True
                ' A Count of 0 shows the no-data panel, while for example 5 entries go to the
                ' chart form as its tabla.
                If oListado.listaResultado.Count = 0 Then
                    Me.frNoHayDatos.Visible = True
                    ' Enables tmrNoHayDatos along with showing the panel.
                    tmrNoHayDatos.Enabled = True
                Else
                    Dim frGrafico As New frmGrafico_Nube
                    frGrafico.tabla = oListado.listaResultado
                    ' The report definition is loaded from the embedded resource named here, so a
                    ' renamed .rdlc must be renamed here as well.
                    frGrafico.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados.ChartVentasNube.rdlc"
                    frGrafico.Show()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the employee listing with only the date range set on the listing.
    ''' </summary>
    Private Sub AlbaranesXEmpleados_Click(sender As Object, e As EventArgs) Handles cmdCajaGeneralXEmpleados.Click
        Dim tipoventa As String = EnumTiposCobro.Albaran
        If validarFechas(sender.Name) Then
            Dim frnew As frmFechas = New frmFechas(Me.oConexion, Me.oUtilidades, sender.name, False, esPrimeraCarga, False, False)
            If frnew.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Me.oListado = New GenerarListado(Me.oConexion)
                Me.oListado.desde = frnew.FechaDesde
                Me.oListado.hasta = frnew.FechaHasta
                ' The dates are the only values set on the listing before this method runs.
                Hilo = New Threading.Thread(AddressOf Me.oListado.CrearListadoCajaDiariaGeneralAlbaranesxEmpleados)
                Hilo.Start()
                Call ProcesoSeleccionado(True)
                Dim isrun As Boolean = True
                Do
                    isrun = Hilo.IsAlive
                    Application.DoEvents()
                    If isrun = False Then
                        Call ProcesoSeleccionado(False)
                    End If

                Loop While isrun = True
                ' Logged only after the poll loop has seen the thread finish.
                Call Escribir(MSGLitCrDia, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the employee sales history, with the title taken from this button.
    ''' </summary>
    Private Sub HistoricoFacturas_Click(sender As Object, e As EventArgs) Handles cmd_historicofacturas.Click
        If validarFechas(sender.Name) Then
            Dim frnew As frmFechas = New frmFechas(Me.oConexion, Me.oUtilidades, sender.name, False, esPrimeraCarga, False, False)
            If frnew.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Me.oListado = New GenerarListado(Me.oConexion)
                Me.oListado.desde = frnew.FechaDesde
                Me.oListado.hasta = frnew.FechaHasta
                Me.oListado.TituloListado = cmd_historicofacturas.Text
                ' The listing runs on the thread using the title and dates set above.
                Hilo = New Threading.Thread(AddressOf Me.oListado.CrearListadohistoricoFacturasXEmpleado)
                Hilo.Start()
                Call ProcesoSeleccionado(True)
                Dim isrun As Boolean = True
                Do
                    isrun = Hilo.IsAlive
                    Application.DoEvents()
                    If isrun = False Then
                        Call ProcesoSeleccionado(False)
                    End If

                Loop While isrun = True
                ' Logs the same text as the employee sales history handler.
                Call Escribir("Creado listado Historico de Ventas por Empleado", "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as the handler above, except that it runs CrearListadohistoricoAlbaranesXEmpleado with
    ''' this button's caption as the title.
    ''' </summary>
    Private Sub cmd_historicoalbaranes_Click(sender As Object, e As EventArgs) Handles cmd_historicoalbaranes.Click
        If validarFechas(sender.Name) Then
            Dim frnew As frmFechas = New frmFechas(Me.oConexion, Me.oUtilidades, sender.name, False, esPrimeraCarga, False, False)
            If frnew.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Me.oListado = New GenerarListado(Me.oConexion)
                Me.oListado.desde = frnew.FechaDesde
                Me.oListado.hasta = frnew.FechaHasta
                Me.oListado.TituloListado = cmd_historicoalbaranes.Text
                Hilo = New Threading.Thread(AddressOf Me.oListado.CrearListadohistoricoAlbaranesXEmpleado)
                Hilo.Start()
                Call ProcesoSeleccionado(True)
                Dim isrun As Boolean = True
                Do
                    isrun = Hilo.IsAlive
                    Application.DoEvents()
                    If isrun = False Then
                        Call ProcesoSeleccionado(False)
                    End If

                Loop While isrun = True
                ' Logs the same literal as the two handlers above.
                Call Escribir("Creado listado Historico de Ventas por Empleado", "")
            End If
        End If
    End Sub
End Class
