' A stock main-menu form whose button handlers open the stock, order, order-history, movement,
' customer-return and listing windows. Most handlers first compare _licenseType, loaded in the
' Load handler, against LicReport.LicTiempo and show frmModCaducado instead of the window on a
' match. Otherwise they call HasPermission, which looks up a restriction in AppState.Permissions
' and shows the denial dialog itself. Database, utilities and permissions come from the shared
' AppState. Callers reach the form through the shared Instance property.
Imports ConexionBD
Imports System.IO
Imports Utilidades
Imports PermisosEmpleado
Imports Comprobaciones
Imports Globals

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds 0 until the Load handler fills it from ObtenerTipoLic, so the license checks in the
    ''' click handlers depend on Load having run first.
    ''' </summary>
    Dim _licenseType As Integer
    Private Shared _instance As frmPrincipal

    Friend WithEvents cmdInventarioFacturacion As System.Windows.Forms.Button
    Friend WithEvents cmdEntradaFacturacion As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents frEntrada As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents PanelGrati As System.Windows.Forms.Panel

    ''' <summary>
    ''' The arguments are used only when the first form is created; later calls ignore them and just
    ''' bring the existing form to the front.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, _ut As Utilidades1, _empleadoAcceso As PermisosEmpleado.PermisosEmpleado) As frmPrincipal
        Get
            If _instance Is Nothing Then
                _instance = New frmPrincipal(_bd, _ut, _empleadoAcceso)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property

    Private Sub OpenEntryBilling(sender As Object, e As EventArgs) Handles Button9.Click
        If _licenseType = LicReport.LicTiempo Then 'Comprueba licencia
            Dim mod_caducado As New Avisos.frmModCaducado
            mod_caducado.Show()
        Else
            ' The permission key is CmdEntradaPedido's text, not this button's name.
            ' OpenEntryOrder and OpenOrders use the same key, so one restriction blocks all three.
            If HasPermission(CmdEntradaPedido.TEXT) Then
                Dim formulario As New frmStockBase(Constantes.cEntrada, cmdEntradaFacturacion.Text)
                formulario.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both buttons share this handler. The permission key is the clicked button's Name, read
    ''' late-bound from Object, so each button can be restricted on its own. The window title always
    ''' comes from cmdInventarioFacturacion.
    ''' </summary>
    Private Sub OpenInventoryBillingStock(sender As Object, e As EventArgs) Handles cmdInventarioFacturacion.Click, cmdInventario.Click
        If _licenseType = LicReport.LicTiempo Then 'Comprueba licencia
            Dim mod_caducado As New Avisos.frmModCaducado
            mod_caducado.Show()
        Else
            If HasPermission(sender.Name) Then
                Dim formulario As New frmStockBase(Constantes.cInventario, cmdInventarioFacturacion.Text)
                formulario.ShowDialog()
            End If
        End If
    End Sub

    Private Sub OpenTitleButtonStock(sender As Object, e As EventArgs) Handles Button1.Click, cmdRegularizacion.Click
        If _licenseType = LicReport.LicTiempo Then 'Comprueba licencia
            Dim mod_caducado As New Avisos.frmModCaducado
            mod_caducado.Show()
        Else
            If HasPermission(sender.Name) Then
                ' Using disposes the modal form as soon as ShowDialog returns.
                Using formulario As New frmStockBase(Constantes.cRegularizacion, Button1.Text)
                    formulario.ShowDialog()
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' Places frEntrada at Panel6's position and shows it, overlaying that area; Panel6 itself is
    ''' not hidden here.
    ''' </summary>
    Private Sub SyncEntryPanelLayout(sender As Object, e As EventArgs) Handles cmdEntradaFacturacion.Click, cmdEntrada.Click
        'Se muestra la entrada desde menu
        frEntrada.Location = Panel6.Location
        frEntrada.Visible = True
    End Sub

    ''' <summary>
    ''' Starts as allowed. It returns False only when a Permisos built from cStock, this form's Name
    ''' and the given key is found in the restriction list, matched by the list's Contains. The
    ''' denial dialog is shown here, so callers just skip opening their window.
    ''' </summary>
    Private Function HasPermission(ByVal textoPermiso As String) As Boolean 'Mira si tenemos permiso para acceder a la ventana
        HasPermission = True

        ' A missing permissions object or restriction list means nothing is restricted, so the
        ' result stays True.
        If (AppState.Permissions Is Nothing) OrElse (AppState.Permissions.ListaRestricciones Is Nothing) Then
        Else
            Dim p As New Permisos(Constantes.cStock, Me.Name, textoPermiso)
            If AppState.Permissions.ListaRestricciones.Contains(p) Then
                Dim formPermisoDenegado As New Avisos.frmPermisoDenegado()
                formPermisoDenegado.ShowDialog()
                HasPermission = False
            End If
        End If

    End Function

    Private Sub OpenWarehouseListings(sender As Object, e As EventArgs) Handles Button7.Click
        ' The warehouse listings (stock, adjustments, goods in) are 042's general listings menu.
        Dim listadoProductos As Listados.frmListadosGenerales
        ' Opens without a license or permission check, non-modally.
        listadoProductos = New Listados.frmListadosGenerales(AppState.Database, AppState.Utilities, AppState.Permissions)
        listadoProductos.Show()
    End Sub

    Private Sub OpenEntryOrder(sender As Object, e As EventArgs) Handles Button10.Click
        If _licenseType = LicReport.LicTiempo Then 'Comprueba licencia
            Dim mod_caducado As New Avisos.frmModCaducado
            mod_caducado.Show()
        Else
            If HasPermission(CmdEntradaPedido.TEXT) Then
                Dim formPedido = Pedidos.frmEntradaPedido.Instance(AppState.Database, AppState.Utilities, AppState.Permissions, Configuracion.TipoProveedor)
                formPedido.Show()
            End If
        End If
    End Sub


    Private Sub OpenOrders(sender As Object, e As EventArgs) Handles cmdPedidos.Click
        If _licenseType = LicReport.LicTiempo Then 'Comprueba licencia
            Dim mod_caducado As New Avisos.frmModCaducado
            mod_caducado.Show()
        Else
            If HasPermission(CmdEntradaPedido.TEXT) Then
                Dim formPedido = Pedidos.frmPedidos.Instance(AppState.Database, AppState.Utilities, AppState.Permissions, Configuracion.TipoProveedor, Nothing)
                formPedido.Show()
            End If
        End If
    End Sub

    Private Sub OpenOrderHistory(sender As Object, e As EventArgs) Handles cmdHistorico.Click
        If _licenseType = LicReport.LicTiempo Then 'Comprueba licencia
            Dim mod_caducado As New Avisos.frmModCaducado
            mod_caducado.Show()
        Else
            ' Uses a constant as the permission key rather than a control's text.
            If HasPermission(Constantes.cPedidosRealizados) Then
                Dim formPedidosHistorico = Pedidos.frmHistorico.Instance(AppState.Database, AppState.Utilities, AppState.Permissions, Nothing)
                formPedidosHistorico.Show()

            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike its neighbours, this handler checks only the permission, not the license.
    ''' </summary>
    Private Sub OpenMovements(sender As Object, e As EventArgs) Handles cmdMovimientos.Click
        If HasPermission(Constantes.cMovEntradasSalidas) Then
            Dim formMov As frmMovimientos = frmMovimientos.Instance()
            formMov.Show()
        End If
    End Sub

    Private Sub OpenSalesSearch(sender As Object, e As EventArgs) Handles cmdDevVentas.Click
        If _licenseType = LicReport.LicTiempo Then 'Comprueba licencia
            Dim mod_caducado As New Avisos.frmModCaducado
            mod_caducado.Show()
        Else
            If HasPermission(Constantes.cAbonoClientes) Then
                Dim formBuscarTicket As New Ventas.frmBuscarVentas(Constantes.cAbonoClientes, AppState.Database, AppState.Utilities, Constantes.cPantallaAbonos, True)
                ' Only an OK result goes on to the return window; the ticket number and customer
                ' code chosen in the search are passed to frmAbono.
                If formBuscarTicket.ShowDialog = Windows.Forms.DialogResult.OK Then 'Ticket Seleccionado else Cancel
                    Dim tk = formBuscarTicket.numSeleccionado
                    Dim c = formBuscarTicket.codCliente
                    Dim FormAbono As New Ventas.frmAbono(AppState.Database, AppState.Utilities, tk, c, Constantes.cDevClientes, AppState.Permissions)
                    FormAbono.ShowDialog()
                End If
            End If
        End If
    End Sub

    Private Sub UpdateLayout(sender As Object, e As EventArgs) Handles Me.Load

        ' When the default label contains cEmpleadoGratificacion, PanelGrati takes Panel4's place
        ' and Panel4 is hidden.
        If AppState.DefaultLabel.Contains(Constantes.cEmpleadoGratificacion) Then
            PanelGrati.Location = Panel4.Location
            Panel4.Visible = False
            PanelGrati.Visible = True
        End If

        _licenseType = AppState.Utilities.ObtenerTipoLic()

        ' Stacks the panels with a 25-pixel offset: with Panel1 100 high and Panel3 60 high,
        ' Panel3.Top is 125 and Panel2.Top is 185.
        Panel3.Top = Panel1.Height + 25
        Panel2.Top = Panel1.Height + Panel3.Height + 25

    End Sub

    Private Sub PrintProductListing(sender As Object, e As EventArgs) Handles Button11.Click
        Dim listado As New Listados.CrearListadoExternos
        ' Builds the product listing directly, with no license or permission check.
        listado.CrearListadoProductos(AppState.Database, AppState.Utilities)
    End Sub

    Public Function obtenerNombreBD() As String

        Dim strBaseDeDatos As String = ""

        ' Takes the file name of the data source and keeps the text before its first dot, so
        ' "C:\Datos\Tienda.sdf" gives "Tienda", returned as "TIENDA".
        Dim strAux As String = Path.GetFileName(AppState.Database.conexion.DataSource)
        Dim arrNombreFich As String() = Split(strAux, ".")
        strBaseDeDatos = arrNombreFich(0)

        ' If the connection string contains "autoreport" or "restaurante" in any letter case, the
        ' connection's Database name replaces the file-based name.
        If LCase(AppState.Database.conexion.ConnectionString).Contains("autoreport") _
        Or LCase(AppState.Database.conexion.ConnectionString).Contains("restaurante") _
        Then
            strBaseDeDatos = AppState.Database.conexion.Database
        End If


        Return UCase(strBaseDeDatos)

    End Function


End Class
