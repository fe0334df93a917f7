' Runs the history and summary report buttons of the workshop listings form and sets up the form
' when it loads. Each report handler asks for a date range through frmFechas, and some first ask
' for an employee or subsection filter. It copies the choices onto a new GenerarListado held in
' Listado and runs one of its Crear methods on a background thread stored in thr. The UI thread
' then loops on thr.IsAlive, pumping Application.DoEvents behind a wait panel, so results are read
' only after the thread has ended. Output is shown either by loading a temporary file or by
' passing Listado.listaResultado to a frmGrafico_Nube report window.
Imports ConexionBD
Imports Utilidades
Imports Redimensionar
Imports System.Threading
Imports System.IO
Partial Public Class frmtalleres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed as the fifth argument to every frmFechas dialog opened here.
    ''' </summary>
    Dim VerEmpleados As Boolean
    Dim G_Utilidades As Utilidades1
    Dim colores As Colorear
    ''' <summary>
    ''' Series part of the .fae file name that the Load handler checks and creates.
    ''' </summary>
    Dim _Serie_Facturae As String
    ''' <summary>
    ''' Shared by every dialog and GenerarListado built here; its connection string also drives the
    ''' demo check and the VeriFactu check at load.
    ''' </summary>
    Dim Conexion_BD As ConexionBD.ConexionBD
    ''' <summary>
    ''' Holds only the most recently started report thread; each handler overwrites it before
    ''' polling it.
    ''' </summary>
    Dim thr As Thread

    ''' <summary>
    ''' Hides all five panels and moves four of them onto frPresupuestos' location, so whichever is
    ''' shown next appears in the same place. It also returns every panel button to the same
    ''' background colour.
    ''' </summary>
    Public Sub ColocarPaneles()
        frAlbaranes.Visible = False
        frPresupuestos.Visible = False
        frOtros.Visible = False
        frVentas.Visible = False
        frFacturas.Visible = False
        frFacturas.Location = frPresupuestos.Location
        frOtros.Location = frPresupuestos.Location
        frVentas.Location = frPresupuestos.Location
        frAlbaranes.Location = frPresupuestos.Location

        cmdVerPresu.BackColor = colores.ObtenercolorFondoBoton
        cmdVerFactura.BackColor = colores.ObtenercolorFondoBoton
        cmdVerOtros.BackColor = colores.ObtenercolorFondoBoton
        cmdVerVentas.BackColor = colores.ObtenercolorFondoBoton
        cmdVerAlbaranes.BackColor = colores.ObtenercolorFondoBoton
    End Sub

    Private Sub cmd_historicofacturas_Click(sender As Object, e As EventArgs) Handles cmd_historicofacturas.Click
        ' The button's Tag goes to Control_Sesion_Activa; if that returns False, nothing else
        ' runs.
        If Control_Sesion_Activa(sender.Tag) Then

            ' The button text becomes the dialog's caption. If the dialog is cancelled, no report
            ' is built.
            Dim f As New frmFechas(Conexion_BD, G_Utilidades, sender.Text, False, VerEmpleados, False, False)
            If f.ShowDialog = System.Windows.Forms.DialogResult.OK Then

                ' A new GenerarListado on each run keeps dates or filters from an earlier report
                ' from carrying over.
                Listado = New GenerarListado(Conexion_BD)


                Listado.desde = f.desde
                Listado.hasta = f.hasta

                Listado.TituloListado = cmd_historicofacturas.Text
                ' All inputs are assigned to Listado before Start, so the worker thread has them
                ' from its first step.
                thr = New Thread(AddressOf Listado.CrearListadohistoricoFacturasXEmpleado)
                thr.Start()
                ' NO ENTRAR HASTA QUE NO ACABE EL HILO
                ActivarPanelEspera(True)
                Dim hsalir As Boolean
                hsalir = True
                ' hsalir starts True, so the body runs at least once. Each pass samples IsAlive,
                ' then DoEvents keeps the window painting. On the first pass that finds the thread
                ' finished, the wait panel is hidden and the loop exits.
                Do
                    hsalir = thr.IsAlive
                    Application.DoEvents()
                    If hsalir = False Then
                        ActivarPanelEspera(False)
                    End If
                Loop While hsalir
                ' Runs only after the loop, so the file is read once the worker thread has
                ' finished writing it.
                CargarFicheroTemporal(_NombreTemporales, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the invoice history handler, but runs the albaranes history method.
    ''' </summary>
    Private Sub cmd_historicoalbaranes_Click(sender As Object, e As EventArgs) Handles cmd_historicoalbaranes.Click
        If Control_Sesion_Activa(sender.Tag) Then

            Dim f As New frmFechas(Conexion_BD, G_Utilidades, sender.Text, False, VerEmpleados, False, False)
            If f.ShowDialog = System.Windows.Forms.DialogResult.OK Then

                Listado = New GenerarListado(Conexion_BD)


                Listado.desde = f.desde
                Listado.hasta = f.hasta

                Listado.TituloListado = cmd_historicoalbaranes.Text
                thr = New Thread(AddressOf Listado.CrearListadohistoricoAlbaranesXEmpleado)
                thr.Start()
                ' NO ENTRAR HASTA QUE NO ACABE EL HILO
                ActivarPanelEspera(True)
                Dim hsalir As Boolean
                hsalir = True
                Do
                    hsalir = thr.IsAlive
                    Application.DoEvents()
                    If hsalir = False Then
                        ActivarPanelEspera(False)
                    End If
                Loop While hsalir
                CargarFicheroTemporal(_NombreTemporales, "")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same flow as the invoice history handler, but runs the presupuestos history method.
    ''' </summary>
    Private Sub cmd_historicopresupuestos_Click(sender As Object, e As EventArgs) Handles cmd_historicopresupuestos.Click
        If Control_Sesion_Activa(sender.Tag) Then

            Dim f As New frmFechas(Conexion_BD, G_Utilidades, sender.Text, False, VerEmpleados, False, False)
            If f.ShowDialog = System.Windows.Forms.DialogResult.OK Then

                Listado = New GenerarListado(Conexion_BD)


                Listado.desde = f.desde
                Listado.hasta = f.hasta

                Listado.TituloListado = cmd_historicopresupuestos.Text
                thr = New Thread(AddressOf Listado.CrearListadohistoricoPresupuestoXEmpleado)
                thr.Start()
                ' NO ENTRAR HASTA QUE NO ACABE EL HILO
                ActivarPanelEspera(True)
                Dim hsalir As Boolean
                hsalir = True
                Do
                    hsalir = thr.IsAlive
                    Application.DoEvents()
                    If hsalir = False Then
                        ActivarPanelEspera(False)
                    End If
                Loop While hsalir
                CargarFicheroTemporal(_NombreTemporales, "")
            End If
        End If
    End Sub

    Private Sub cmdResumenFacturasResumido_Click(sender As Object, e As EventArgs) Handles cmdResumenFacturasResumido.Click
        ' Fixed value handed to the listing as tipoVenta before the thread starts.
        Dim Tipo As String = "C"
        If Control_Sesion_Activa(sender.Tag) Then
            Dim f As New frmFechas(Conexion_BD, G_Utilidades, sender.Text.Replace("Servicio", "Servicio"), False, VerEmpleados, False, False)
            If f.ShowDialog = System.Windows.Forms.DialogResult.OK Then

                Listado = New GenerarListado(Conexion_BD)


                Listado.desde = f.desde
                Listado.hasta = f.hasta

                Listado.TituloListado = cmdResumenFacturasResumido.Text.Replace("Servicio", "Servicio")
                Listado.tipoVenta = Tipo
                thr = New Thread(AddressOf Listado.CrearListadoContableFacturasResumido)
                thr.Start()
                ' NO ENTRAR HASTA QUE NO ACABE EL HILO
                ActivarPanelEspera(True)
                Dim hsalir As Boolean
                hsalir = True
                Do
                    hsalir = thr.IsAlive
                    Application.DoEvents()
                    If hsalir = False Then
                        ActivarPanelEspera(False)
                    End If
                Loop While hsalir

                ' Shows the result table with the embedded resumido report. Unlike the audit
                ' handler, it opens the window even when listaResultado has no rows.
                Dim Ventana As New frmGrafico_Nube
                Ventana.tabla = Listado.listaResultado
                Ventana.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados.ListadoContableFacturasResumido.rdlc"
                Ventana.Show()


            End If
        End If
    End Sub

    ''' <summary>
    ''' This button is made visible only by the Load handler, and only when VeriFactu is active.
    ''' </summary>
    Private Sub cmdAuditoriaVF_Click(sender As Object, e As EventArgs) Handles cmdAuditoriaVF.Click
        Dim Tipo As String = "C"
        If Control_Sesion_Activa(sender.Tag) Then
            Dim f As New frmFechas(Conexion_BD, G_Utilidades, sender.Text.Replace("Servicio", "Servicio"), False, VerEmpleados, False, False)
            If f.ShowDialog = System.Windows.Forms.DialogResult.OK Then

                Listado = New GenerarListado(Conexion_BD)


                Listado.desde = f.desde
                Listado.hasta = f.hasta

                Listado.TituloListado = cmdAuditoriaVF.Text.Replace("Servicio", "Servicio")
                Listado.tipoVenta = Tipo
                thr = New Thread(AddressOf Listado.CrearListadoIRPF)
                thr.Start()
                ' NO ENTRAR HASTA QUE NO ACABE EL HILO
                ActivarPanelEspera(True)
                Dim hsalir As Boolean
                hsalir = True
                Do
                    hsalir = thr.IsAlive
                    Application.DoEvents()
                    If hsalir = False Then
                        ActivarPanelEspera(False)
                    End If
                Loop While hsalir
                ' When the thread returns no rows, no report window opens; the "no data" panel is
                ' shown and its timer is started instead.
                If Listado.listaResultado.Count > 0 Then
                    Dim Ventana As New frmGrafico_Nube
                    Ventana.tabla = Listado.listaResultado
                    Ventana.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados.ListadoContableFacturasResumido.rdlc"
                    Ventana.Show()
                Else
                    frNoHayDatos.Visible = True
                    tmrNoHayDatos.Enabled = True
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Places Panel5 over bt_sto and paints the title labels and the form with the bar colour, then
    ''' runs the conditional setup steps below.
    ''' </summary>
    Private Sub frmVerListados_Load(sender As Object, e As EventArgs) Handles Me.Load

        Panel5.Top = bt_sto.Top
        Panel5.Left = bt_sto.Left
        Label19.BackColor = colores.ObtenerColor_Barras
        Label12.BackColor = colores.ObtenerColor_Barras
        Label24.BackColor = colores.ObtenerColor_Barras
        Label9.BackColor = colores.ObtenerColor_Barras
        Label17.BackColor = colores.ObtenerColor_Barras
        Label16.BackColor = colores.ObtenerColor_Barras
        Label10.BackColor = colores.ObtenerColor_Barras
        Label4.BackColor = colores.ObtenerColor_Barras
        Label25.BackColor = colores.ObtenerColor_Barras
        Label18.BackColor = colores.ObtenerColor_Barras
        Label2.BackColor = colores.ObtenerColor_Barras
        Label26.BackColor = colores.ObtenerColor_Barras
        Label27.BackColor = colores.ObtenerColor_Barras
        Me.BackColor = colores.ObtenerColor_Barras


        ' LCase makes the match case-insensitive, so the .fae check runs only for connection
        ' strings that contain "\clientedemo" in any casing.
        If LCase(Conexion_BD.conexion.ConnectionString).Contains("\clientedemo") Then

            ' When the .fae file is missing, an empty one is created and frmInstalarReport is
            ' shown modally. Neither result is used, so the dialog appears even if creating the
            ' file failed.
            If Not File.Exists(_RutaFacturae & _Serie_Facturae & ".fae") Then
                Dim resultadoCrearArchivo As Boolean = crearArchivo(_RutaFacturae & _Serie_Facturae & ".fae")
                Dim mensaje = New frmInstalarReport
                Dim Result = mensaje.ShowDialog()
            End If
        End If
        ' Stacks the panels vertically. For example, with Panel1 40 high and Panel3 100 high,
        ' Panel3.Top becomes 41 and Panel11.Top becomes 142.
        Panel3.Top = Panel1.Height + 1
        Panel11.Top = Panel3.Height + Panel1.Height + 2


        ' Wraps the existing connection so the VeriFactu check can query through it.
        Dim conexiondNEt As New FacturacionElectronicaPV.ConexionNet(Conexion_BD.conexion)

        ' The audit button and label are only ever switched on here, never off, so without
        ' VeriFactu they keep their designer visibility.
        If FacturacionElectronicaPV.FuncionesComunes.TieneActivadoVeriFactu(conexiondNEt) Then
            cmdAuditoriaVF.Visible = True
            lblAuditoriaVF.Visible = True
        End If
        ' Calls the presupuestos button handler directly, with Nothing as EventArgs, so the form
        ' opens in the same state as after clicking that button.
        cmdVerPresu_Click(cmdVerPresu, Nothing)

    End Sub

    ''' <summary>
    ''' File.Create creates the file or empties an existing one, and the stream is closed right away
    ''' so no handle stays open. Any exception, such as a missing folder, returns False instead of
    ''' propagating.
    ''' </summary>
    Public Function crearArchivo(ByVal nombre As String) As Boolean

        Dim resultadoProceso As Boolean = True

        Try

            Dim miArchivo As System.IO.FileStream = System.IO.File.Create(nombre)
            miArchivo.Close()

        Catch ex As Exception
            resultadoProceso = False
        End Try
        Return resultadoProceso
    End Function

    ''' <summary>
    ''' Asks for the employee filter first and the dates second; cancelling either dialog stops the
    ''' report.
    ''' </summary>
    Private Sub cmdControlHorarioTotalizado_Click(sender As Object, e As EventArgs) Handles cmdControlHorarioTotalizado.Click
        If Control_Sesion_Activa(sender.Tag) Then

            Dim f As New frmFiltroEmpleados(Conexion_BD, G_Utilidades, False)
            If f.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Dim f2 As New frmFechas(Conexion_BD, G_Utilidades, sender.Text, False, VerEmpleados, False, False)
                If f2.ShowDialog = System.Windows.Forms.DialogResult.OK Then

                    Listado = New GenerarListado(Conexion_BD)


                    ' The filter field and code from frmFiltroEmpleados narrow the listing. No
                    ' TituloListado is set on this path.
                    Listado.filtroempleados = f.campoFiltro
                    Listado.codfiltroempleados = f.codigoFiltro
                    Listado.desde = f2.desde
                    Listado.hasta = f2.hasta

                    thr = New Thread(AddressOf Listado.CrearListadoControlHorarioTotalizado)
                    thr.Start()
                    ' NO ENTRAR HASTA QUE NO ACABE EL HILO
                    ActivarPanelEspera(True)
                    Dim hsalir As Boolean
                    hsalir = True
                    Do
                        hsalir = thr.IsAlive
                        Application.DoEvents()
                        If hsalir = False Then
                            ActivarPanelEspera(False)
                        End If
                    Loop While hsalir
                    ' Opens the totalled time-control report on whatever rows the thread produced,
                    ' including when there are none.
                    Dim Ventana As New frmGrafico_Nube
                    Ventana.tabla = Listado.listaResultado
                    Ventana.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados.ListadoControlHorarioTotalizado.rdlc"
                    Ventana.Show()

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks for a subsection filter, then a date range; cancelling either one ends the handler.
    ''' </summary>
    Private Sub cmdFacturasXSubSecciones_Click(sender As Object, e As EventArgs) Handles cmdFacturasXSubSecciones.Click
        If Control_Sesion_Activa(sender.Tag) Then

            Dim f As New frmFiltroSubSeccion(Conexion_BD, G_Utilidades)
            If f.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Dim f2 As New frmFechas(Conexion_BD, G_Utilidades, sender.Text, False, VerEmpleados, False, False)
                If f2.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    'Creamos el listado filtrando por seccion

                    Listado = New GenerarListado(Conexion_BD)


                    Listado.desde = f2.desde
                    Listado.hasta = f2.hasta
                    ' The section code chosen in frmFiltroSubSeccion is the only filter set
                    ' besides the dates.
                    Listado.codFiltroSeccion = f.codFiltroSeccion

                    thr = New Thread(AddressOf Listado.CrearListadoFacturasXSubSecciones)
                    thr.Start()
                    ' NO ENTRAR HASTA QUE NO ACABE EL HILO
                    ActivarPanelEspera(True)
                    Dim hsalir As Boolean
                    hsalir = True
                    Do
                        hsalir = thr.IsAlive
                        Application.DoEvents()
                        If hsalir = False Then
                            ActivarPanelEspera(False)
                        End If
                    Loop While hsalir
                    ' Loads the file named by Titulo_facturas_x_subsecciones rather than
                    ' _NombreTemporales, as the other file-based handlers use.
                    CargarFicheroTemporal(Titulo_facturas_x_subsecciones, "")
                End If
            End If
        End If
    End Sub

End Class
