' Handles the statistics and report buttons of the sales listings form and prepares the form when
' it loads. Most report handlers follow one sequence: check access with
' Accesible__Y__Panel_abierto, ask for dates in a modal dialog, and build a fresh GenerarListado
' with the shared connection and those dates. The handler then runs one of its report methods on
' the hilo thread and disables the form with fdesactivar(True) while polling the thread. When the
' thread ends it re-enables the form and calls seleccionado. Two handlers instead open statistics
' windows without waiting. The connection, utilities, permissions and esListados fields feed every
' dialog and generator, so they must be set before any button is used.
Imports ConexionBD
Imports Utilidades
Imports Redimensionar
Imports System.IO
Imports Comprobaciones
Imports System.Threading
Imports PanelTactil.ControlesPanelTactil

Partial Public Class frmListadosVentas
    Inherits System.Windows.Forms.Form

    Dim permisoEmpleado As PermisosEmpleado.PermisosEmpleado
    ''' <summary>
    ''' Passed unchanged to every frmFechas and frmFechaDesde dialog opened here.
    ''' </summary>
    Dim esListados As Boolean
    Dim formUtilidades As Utilidades1
    Dim colores As Colorear
    ''' <summary>
    ''' Folder where Load looks for, and if needed creates, the Certificado.lme marker file.
    ''' </summary>
    Dim vgRutaListados As String
    ''' <summary>
    ''' Compared case-insensitively with "filial" in Load to decide whether the RD sales controls
    ''' are shown.
    ''' </summary>
    Dim textorutas As String
    Dim conexionBaseDatos As ConexionBD.ConexionBD
    ''' <summary>
    ''' Replaced by a new instance on each report click, so a later click drops the previous
    ''' generator and its results.
    ''' </summary>
    Dim GenerarListado As GenerarListado
    ''' <summary>
    ''' Set to True in Load together with the RD controls being made visible.
    ''' </summary>
    Dim lblVentasRD_Visible As Boolean

#Region "Comprobar Acceso ReportBuilder"

    ''' <summary>
    ''' Unlike the other date-range handlers, it also sets TituloListado from the button text before
    ''' the report runs.
    ''' </summary>
    Private Sub cmd_historicopresupuestos_Click(sender As Object, e As EventArgs) Handles cmd_historicopresupuestos.Click
        If Accesible__Y__Panel_abierto(sender.name) Then
            Dim f As New frmFechas(conexionBaseDatos, formUtilidades, sender.Text, False, esListados, False, False)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                GenerarListado = New GenerarListado(conexionBaseDatos)
                GenerarListado.desde = f.desde
                GenerarListado.hasta = f.hasta
                GenerarListado.TituloListado = cmd_historicopresupuestos.Text
                hilo = New Thread(AddressOf GenerarListado.CrearListadohistoricoPresupuestoXEmpleado)
                hilo.Start()
                fdesactivar(True)
                Dim canContinue As Boolean = True
                ' Polling with Application.DoEvents keeps the form repainting while it is
                ' disabled. fdesactivar(False) runs only on the pass where IsAlive is first False,
                ' and that pass also ends the loop.
                While canContinue
                    canContinue = hilo.IsAlive()
                    Application.DoEvents()
                    If canContinue = False Then
                        fdesactivar(False)
                    End If
                End While
                ' seleccionado receives the button name as a literal string, not sender.name.
                seleccionado("cmd_historicopresupuestos", "")
            End If
        End If
    End Sub

    Private Sub FrmListadosRapidos_Load(sender As Object, e As EventArgs) Handles Me.Load

        'colorear pantalla, labels. 
        Label19.ForeColor = Color.White
        ' Label19, Label18, Label4, Label17 and Label10 all get white text on the bar colour
        ' returned by colores.
        Label19.BackColor = colores.ObtenerColor_Barras
        Label18.ForeColor = Color.White
        Label18.BackColor = colores.ObtenerColor_Barras
        Label4.ForeColor = Color.White
        Label4.BackColor = colores.ObtenerColor_Barras
        Label17.ForeColor = Color.White
        Label17.BackColor = colores.ObtenerColor_Barras
        Label10.ForeColor = Color.White
        Label10.BackColor = colores.ObtenerColor_Barras

        'posicionar certificados

        Me.Panel5.Top = bt_sto.Top
        Me.Panel5.Left = bt_sto.Left


        Me.BackColor = colores.ObtenerColor_Barras

        'comprobamos si es necesario instalar el programa de nueva versiones. 

        Dim dtrLocal As DataTableReader
        ' Lower-casing the connection string first makes the match case-insensitive, so a string
        ' containing "Filial" or "FILIAL" also matches.
        If LCase(conexionBaseDatos.conexion.ConnectionString).Contains("filial") Then
            ' The marker is written before the installer dialog opens, so the dialog appears only
            ' while the marker is absent. crearArchivo's result is not checked, so if it returns
            ' False the dialog still shows and shows again on the next load.
            If File.Exists("" & vgRutaListados & "\Certificado.lme") = False Then
                crearArchivo("" & vgRutaListados & "\Certificado.lme")
                Dim f As New frmInstalarReport
                f.ShowDialog()
            End If
        End If

        'corregimos las ventas. 

        dtrLocal = conexionBaseDatos.ConsultaBD_DataTableReader("SELECT * FROM TESOFTlistadosCompaginados WHERE nombre='00_corregirDescuentosVentas.bat'")
        If dtrLocal.Read Then
            'si es filial, mostramos la reimpresión de boletas. 
            If LCase(textorutas) = "filial" Then
                lblVentasRD_Visible = True
                lblVentasRD.Visible = True
                cmdVentasRD.Visible = True
                'movemos los controles. 
                lblVentasRD.Location = lblReimpresionBoletas.Location
                cmdVentasRD.Location = cmdReimpresionBoletas.Location

            End If

        End If


    End Sub

    ''' <summary>
    ''' Creates the file, or truncates an existing one to zero bytes, and returns False instead of
    ''' throwing when any exception occurs.
    ''' </summary>
    Function crearArchivo(ByVal nombre As String) As Boolean
        Dim respuesta As Boolean = True
        Try
            ' Crea o sobrescribe el archivo.
            Dim fs As FileStream = File.Create(nombre)
            ' Closing at once releases the handle, so the empty file is not held open.
            fs.Close()
        Catch ex As Exception

            respuesta = False
        End Try
        Return respuesta
    End Function

#End Region


#Region "Click"

    ''' <summary>
    ''' Same sequence as the other date-range reports, but no TituloListado is set.
    ''' </summary>
    Private Sub cmdFacturasPorSubSecciones_Click(sender As Object, e As EventArgs) Handles cmdFacturasXSubSecciones.Click
        'mostramos el formulario de fachas. 
        If Accesible__Y__Panel_abierto(sender.name) Then
            Dim f As New frmFechas(conexionBaseDatos, formUtilidades, sender.Text, False, esListados, False, False)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                GenerarListado = New GenerarListado(conexionBaseDatos)
                GenerarListado.desde = f.desde
                GenerarListado.hasta = f.hasta
                hilo = New Thread(AddressOf GenerarListado.CrearListadoFacturasXSubSecciones)
                hilo.Start()
                fdesactivar(True)
                Dim canContinue As Boolean = True
                While canContinue
                    canContinue = hilo.IsAlive()
                    Application.DoEvents()
                    If canContinue = False Then
                        fdesactivar(False)
                    End If
                End While
                ' The literal passed here is the handler's name, which differs from the control
                ' name cmdFacturasXSubSecciones that reaches the access check through sender.name.
                seleccionado("cmdFacturasPorSubSecciones", "")
            End If

        End If

    End Sub


    ''' <summary>
    ''' Opens the annual sales window with Show, so there is no thread, no disabling and no call to
    ''' seleccionado. The employee permissions go to that window.
    ''' </summary>
    Private Sub cmdVentasPorFecha_Click(sender As Object, e As EventArgs) Handles cmdVentasAnuales.Click
        If Accesible__Y__Panel_abierto(sender.name.ToString) Then
            Dim f As New Estadisticas.fmVentasAnuales(conexionBaseDatos, formUtilidades, permisoEmpleado)
            f.Show()
        End If

    End Sub

    ''' <summary>
    ''' Same non-modal pattern as the annual sales button, here for per-product statistics.
    ''' </summary>
    Private Sub cmdNot_mejores_clientes_Click(sender As Object, e As EventArgs) Handles cmdEstadisticaXProducto.Click
        If Accesible__Y__Panel_abierto(sender.name.ToString) Then
            Dim f As New Estadisticas.frmEstadXProducto(conexionBaseDatos, formUtilidades, permisoEmpleado)
            f.Show()
        End If
    End Sub

    ''' <summary>
    ''' Same date-range sequence, running the occupancy-by-hours report.
    ''' </summary>
    Private Sub cmdOcupacionPorHoras_Click(sender As Object, e As EventArgs) Handles cmdOcupacionXHoras.Click
        If Accesible__Y__Panel_abierto(sender.name) Then
            Dim f As New frmFechas(conexionBaseDatos, formUtilidades, sender.Text, False, esListados, False, False)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                GenerarListado = New GenerarListado(conexionBaseDatos)
                GenerarListado.desde = f.desde
                GenerarListado.hasta = f.hasta
                hilo = New Thread(AddressOf GenerarListado.CrearListadoOcupacionXHoras)
                hilo.Start()
                fdesactivar(True)
                Dim canContinue As Boolean = True
                While canContinue
                    canContinue = hilo.IsAlive()
                    Application.DoEvents()
                    If canContinue = False Then
                        fdesactivar(False)
                    End If
                End While
                seleccionado("cmdOcupacionPorHoras", "")
            End If
        End If
    End Sub

    Private Sub cmdVentasRD_Click(sender As Object, e As EventArgs) Handles cmdVentasRD.Click
        Dim tipoVenta As String
        ' This report always uses the fixed sale type "Ventas VFNB", whatever the button says.
        tipoVenta = "Ventas VFNB"

        If Accesible__Y__Panel_abierto(sender.name) Then
            ' Removing "Ventas" from the caption leaves any surrounding space, so "Ventas RD"
            ' becomes " RD". The same text becomes the report title below.
            Dim f As New frmFechas(conexionBaseDatos, formUtilidades, sender.Text.Replace("Ventas", ""), False, esListados, False, False)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                GenerarListado = New GenerarListado(conexionBaseDatos)
                GenerarListado.desde = f.desde
                GenerarListado.hasta = f.hasta
                GenerarListado.TituloListado = cmdVentasRD.Text.Replace("Ventas", "")
                GenerarListado.tipoVenta = tipoVenta
                hilo = New Thread(AddressOf GenerarListado.CrearListadoContableFacturasResumido_RD)

                hilo.Start()
                fdesactivar(True)
                Dim canContinue As Boolean = True
                While canContinue
                    canContinue = hilo.IsAlive()
                    Application.DoEvents()
                    If canContinue = False Then
                        fdesactivar(False)
                    End If
                End While
                ' This handler needs the generator's listaResultado after the thread ends, which
                ' is why it waits instead of calling seleccionado. A non-empty list opens a cloud
                ' chart; an empty one shows the no-data notice.
                If GenerarListado.listaResultado.Count > 0 Then
                    Dim f2 As New frmGrafico_Nube()
                    f2.tabla = GenerarListado.listaResultado
                    ' The embedded report must be set before Show, because f2 receives the result
                    ' list through its tabla property first.
                    f2.ReportViewer1.LocalReport.ReportEmbeddedResource = "Grafico_Nube_Vendedores.rdl"
                    f2.Show()
                Else
                    'bloqueamos el acceso. 
                    frNoHayDatos.Visible = True
                    ' Enabling tmrNoHayDatos alongside frNoHayDatos ties the notice to that timer.
                    tmrNoHayDatos.Enabled = True

                End If


            End If

        End If
    End Sub

    Private Sub cmdClientesPerdidos_Click(sender As Object, e As EventArgs) Handles cmdClientesPerdidos.Click

        If Accesible__Y__Panel_abierto(sender.name) Then
            ' frmFechaDesde supplies only a start date, so hasta is never set on this generator.
            Dim f As New frmFechaDesde(conexionBaseDatos, formUtilidades, sender.Text, False, esListados, False, False)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                GenerarListado = New GenerarListado(conexionBaseDatos)
                GenerarListado.desde = f.desde
                hilo = New Thread(AddressOf GenerarListado.CrearListadoClientesPerdidos)
                hilo.Start()
                fdesactivar(True)
                Dim canContinue As Boolean = True
                While canContinue
                    canContinue = hilo.IsAlive()
                    Application.DoEvents()
                    If canContinue = False Then
                        fdesactivar(False)
                    End If
                End While
                seleccionado("cmdClientesPerdidos", "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same date-range sequence, running the billing ranking report, although the button is
    ''' cmdRankingVisitas.
    ''' </summary>
    Private Sub cmdRankingClientePorFacturacion_Click(sender As Object, e As EventArgs) Handles cmdRankingVisitas.Click
        If Accesible__Y__Panel_abierto(sender.name) Then
            Dim f As New frmFechas(conexionBaseDatos, formUtilidades, sender.Text, False, esListados, False, False)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                GenerarListado = New GenerarListado(conexionBaseDatos)
                GenerarListado.desde = f.desde
                GenerarListado.hasta = f.hasta
                hilo = New Thread(AddressOf GenerarListado.CrearListadoRankingFacturacion)
                hilo.Start()
                fdesactivar(True)
                Dim canContinue As Boolean = True
                While canContinue
                    canContinue = hilo.IsAlive()
                    Application.DoEvents()
                    If canContinue = False Then
                        fdesactivar(False)
                    End If
                End While
                seleccionado("cmdRankingClientePorFacturacion", "")
            End If

        End If
    End Sub

#End Region

End Class
