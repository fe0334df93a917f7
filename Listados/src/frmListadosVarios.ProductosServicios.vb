' Click handlers on the listings form that collect report parameters through modal dialogs and
' build the report on a background thread. Three of the handlers follow the same order: check the
' sender's filter property, show the dialogs, copy their values into a new GenerarListado, and
' start one of its methods on tareaVarios. The handler then polls the thread while pumping UI
' messages, and finally notifies the user or opens a report window. The label handler instead
' opens the barcode form directly.
Imports System.Threading
Imports ConexionBD
Imports Redimensionar
Imports Avisos
Imports Utilidades
Imports CodigoBarras
Imports Comprobaciones
Imports Microsoft.Reporting.WinForms


Partial Public Class frmListadosVarios
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    ''' <summary>
    ''' Passed unchanged to every frmFechas dialog these handlers create.
    ''' </summary>
    Private ble_webEmpresa As Boolean
    Private objUtilidades As Utilidades1
    Private conect As ConexionBD.ConexionBD
    ''' <summary>
    ''' Replaced on every report run, so it only holds the parameters and results of the latest
    ''' request.
    ''' </summary>
    Private ListadoVarios As GenerarListado
    Private tareaVarios As Thread

#End Region

#Region "Construcores y destructores"
#End Region

#Region "Metodos"
#End Region

#Region "Funciones"
    Private Sub lista_productos_servicios_Click(ByVal p_sender As Object, ByVal p_e As System.EventArgs) Handles cmdUnServicio.Click
        ' CallByName reads a property by name from whichever control raised the click. The dialogs
        ' only open if validarString accepts that value.
        If validarString(CStr(CallByName(p_sender, AppStrings.prop_opcionFiltro, CallType.Get))) = True Then
            Dim f1 As New frmListaProductos(conect, objUtilidades, AppStrings.mn_coPro, False)
            If f1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim f As New frmFechas(conect, objUtilidades, CStr(CallByName(p_sender, AppStrings.prop_opcionFecha, CallType.Get)), False, ble_webEmpresa, False, False)
                If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ListadoVarios = New GenerarListado(conect)
                    ListadoVarios.desde = f.dtpDesde
                    ListadoVarios.hasta = f.dtpHasta
                    ListadoVarios.codfiltroProducto = f1.CodigoProducto
                    ListadoVarios.TipoItem = AppStrings.mn_coPro
                    ' All parameters must be set before Start, because the worker method reads
                    ' them from the same GenerarListado instance.
                    tareaVarios = New Thread(AddressOf ListadoVarios.CrearListadoVentasUnServicio)
                    tareaVarios.Start()
                    habilitarCuadroProgreso(True)
                    Dim vivo As Boolean = True
                    ' The loop polls IsAlive and calls DoEvents so the form keeps repainting. The
                    ' progress box is hidden on the pass that first sees the thread finished, and
                    ' the loop then exits.
                    Do
                        vivo = tareaVarios.IsAlive
                        Application.DoEvents()
                        If vivo = False Then
                            habilitarCuadroProgreso(False)
                        End If
                    Loop While vivo
                    ' Runs only after the thread has ended, so the notice follows completed work.
                    AvisoAlUsuario(AppStrings.mn_okreporteconvalorestotales, "")
                End If
            End If
        End If
    End Sub

    Private Sub codigosBarrasForm_Click(ByVal p_sender As Object, ByVal p_e As System.EventArgs) Handles cmdEtiquetas.Click
        ' The Redimensionar instance shares the connection and utility values with frm_principal
        ' and is passed into it.
        Dim objRedimensionar As New CodigoBarras.Redimensionar(conect.conexion, objUtilidades.disco_num, objUtilidades.proc)
        Dim objCod As New CodigoBarras.frm_principal(conect.conexion, objUtilidades.disco_num, objUtilidades.proc, objRedimensionar, AppStrings.code_BarrasDesdeMenuListados)

        Dim resultado As DialogResult = objCod.ShowDialog()
    End Sub


    Private Sub list_ventas_serv_Click(ByVal p_sender As Object, ByVal p_e As System.EventArgs) Handles list_ventas_serv.Click

        If validarString(CStr(CallByName(p_sender, AppStrings.prop_opcionFiltro, CallType.Get))) = True Then
            ' Unlike the other handlers, this one passes True as the last argument, and it reads
            ' the dialog's chkFacturacionSuperior value below.
            Dim f As New frmFechas(conect, objUtilidades, CStr(CallByName(p_sender, AppStrings.prop_opcionFecha, CallType.Get)), False, ble_webEmpresa, False, True)
            If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ListadoVarios = New GenerarListado(conect)
                ListadoVarios.desde = f.dtpDesde
                ListadoVarios.hasta = f.dtpHasta
                ListadoVarios.FacturacionSuperior = f.chkFacturacionSuperior
                tareaVarios = New Thread(AddressOf ListadoVarios.CrearListadoVentasServicios)
                tareaVarios.Start()
                habilitarCuadroProgreso(True)
                Dim vivo As Boolean = True
                Do
                    vivo = tareaVarios.IsAlive
                    Application.DoEvents()
                    If vivo = False Then
                        habilitarCuadroProgreso(False)
                    End If
                Loop While vivo

                ' listaResultado is read only after the wait loop, when the worker has stopped. An
                ' empty list shows the no-data frame and starts its timer instead of opening a
                ' report.
                If ListadoVarios.listaResultado.Count > 0 Then
                    Dim f1 As New frmGrafico_Nube
                    f1.tabla = ListadoVarios.listaResultado
                    ' The embedded report layout is set before Show so the viewer loads it. The
                    ' window is modeless and does not block this form.
                    f1.ReportViewer1.LocalReport.ReportEmbeddedResource = AppStrings.rdlc_InformeServiciosAgrupadosMesAno
                    f1.Show()
                Else
                    frNoHayDatos.Visible = True
                    tmrNoHayDatos.Enabled = True
                End If
            End If
        End If
    End Sub

    Private Sub lista_productos_creacion_Click(ByVal p_sender As Object, ByVal p_e As System.EventArgs) Handles cmdProductosCreacion.Click
        If validarString(CStr(CallByName(p_sender, AppStrings.prop_opcionFiltro, CallType.Get))) = True Then
            ' The date dialog comes before product selection. Cancelling either dialog ends the
            ' handler without starting a thread.
            Dim f As New frmFechas(conect, objUtilidades, CStr(CallByName(p_sender, AppStrings.prop_opcionFecha, CallType.Get)), False, ble_webEmpresa, False, False)
            If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim f1 As New frmSelProductos(conect, objUtilidades)
                If f1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ListadoVarios = New GenerarListado(conect)
                    ListadoVarios.desde = f.dtpDesde
                    ListadoVarios.hasta = f.dtpHasta
                    ' Each selection and stock option from frmSelProductos is copied so the worker
                    ' thread can read it.
                    ListadoVarios.filtroProductos = f1.campoFiltro
                    ListadoVarios.codFiltroProductos = f1.codigoFiltro
                    ListadoVarios.prodBajoMinimo = f1.BajoMinimo
                    ListadoVarios.ordenProductos = f1.orden
                    ListadoVarios.stockMayorCero = f1.StockMayorCero
                    ListadoVarios.stockNegativo = f1.StockNegativo

                    tareaVarios = New Thread(AddressOf ListadoVarios.CrearListadoProductosCreacion)
                    tareaVarios.Start()
                    habilitarCuadroProgreso(True)
                    Dim vivo As Boolean = True
                    Do
                        vivo = tareaVarios.IsAlive
                        Application.DoEvents()
                        If vivo = False Then
                            habilitarCuadroProgreso(False)
                        End If
                    Loop While vivo
                    AvisoAlUsuario(AppStrings.mn_okreporteproductoscreacion, "")
                End If

            End If
        End If
    End Sub

#End Region

End Class
