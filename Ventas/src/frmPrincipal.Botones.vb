' Handles the main sales form's buttons. Each handler (apart from the clients button) first passes
' the clicked control's Name to tieneAcceso, then opens a screen or shows a panel, passing it the
' shared conBD connection, the util helper and Principal.EmpleadoActual. Screens obtained through
' a shared Instance member are opened modeless with Show. Search and edit dialogs are created with
' New, run modally with ShowDialog and disposed afterwards. The credit-note and rates buttons
' check the licence type before the access check.
Imports ConexionBD
Imports Utilidades
Imports PermisosEmpleado
Imports PanelTactil
Imports FacturacionElectronicaPV
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports SMS
Imports ImpresionVentas

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Database connection shared by every screen opened from these buttons; cmdClientes_Click
    ''' passes only its conexion member to the pending-send screens.
    ''' </summary>
    Private conBD As ConexionBD.ConexionBD
    ''' <summary>
    ''' Helper used for the licence type and for the disco_num and proc values handed to the
    ''' invoicing and reprint screens.
    ''' </summary>
    Private util As Utilidades1
    ''' <summary>
    ''' Compared with two resource strings in cmdClientes_Click to choose between the distribution
    ''' client view and the plain client view.
    ''' </summary>
    Private TamTexto As String

    Private Sub cmdClientes_Click(sender As Object, e As EventArgs) Handles cmdClientes.Click
        ' And evaluates both flags, but the connectivity test runs only when both are true, so the
        ' pending-send screen is not shown while offline.
        If Principal.TicketbaiActivado And Principal.MostrarBotonTicketBai Then
            If Principal.TieneConexionAInternet() Then
                Dim ubicacion As New Point(Recursos.Enteros.Obtener(142052), Recursos.Enteros.Obtener(142056))
                Dim tamano As New Size(Recursos.Enteros.Obtener(142060), Recursos.Enteros.Obtener(142064))
                Dim envios As New FacturacionElectronicaPV.frmEnviosPendientes(conBD.conexion, util.disco_num, util.proc, Recursos.Cadenas.Obtener(89635), ubicacion, tamano)
                ' ShowDialog blocks until the screen closes, and a form shown modally is not
                ' disposed on closing, so the explicit Dispose that follows releases it.
                envios.ShowDialog()
                envios.Dispose()
            End If
        End If
        ' Independent of the previous block, so with both systems enabled and a connection, the
        ' VeriFactu pending-send screen opens after the TicketBai one.
        If Principal.VeriFactuActivado And Principal.MostrarBotonVeriFactu Then
            If Principal.TieneConexionAInternet() Then
                Dim ubicacionVF As New Point(Recursos.Enteros.Obtener(142068), Recursos.Enteros.Obtener(142072))
                Dim tamanoVF As New Size(Recursos.Enteros.Obtener(142076), Recursos.Enteros.Obtener(142080))
                Dim enviosVF As New FacturacionElectronicaPV.FrmEnviosPendientesVF(conBD.conexion, util.disco_num, util.proc, Recursos.Cadenas.Obtener(89635), ubicacionVF, tamanoVF)
                Dim resultadoVF As DialogResult = enviosVF.ShowDialog()
                enviosVF.Dispose()
            End If
        End If
        ' Or evaluates both resource lookups. If TamTexto matches either string, the distribution
        ' view opens; any other value, including Nothing, falls to the plain client view.
        If TamTexto = Recursos.Cadenas.Obtener(130834) Or TamTexto = Recursos.Cadenas.Obtener(130922) Then
            Dim mostrar As Boolean = True
            ' The client screen is refused only when there is a current employee, that employee
            ' has a restriction list, and the list contains this permission. With no employee or
            ' no list, mostrar stays True and the screen opens.
            If Principal.EmpleadoActual IsNot Nothing Then
                If Principal.EmpleadoActual.ListaRestricciones IsNot Nothing Then
                    Dim permiso As New PermisosEmpleado.Permisos(Recursos.Cadenas.Obtener(131435), Recursos.Cadenas.Obtener(131454), Recursos.Cadenas.Obtener(131479))
                    ' Finding the entry depends on how Permisos compares its instances, because a
                    ' new object is built on each click rather than reused.
                    If Principal.EmpleadoActual.ListaRestricciones.Contains(permiso) Then
                        Dim aviso As New Avisos.frmPermisoDenegado()
                        Dim resultadoAviso As DialogResult = aviso.ShowDialog()
                        mostrar = False
                    End If
                End If
            End If
            If mostrar Then
                Dim abrir As New Ventas_Clientes.AbreClientes()
                abrir.MostrarClienteDistribucion(conBD, util, Principal.EmpleadoActual, Recursos.Enteros.Obtener(142116), Recursos.Cadenas.Obtener(19978))
            End If
        Else
            ' Same permission test as the branch above, repeated for the plain client view.
            Dim mostrarCliente As Boolean = True
            If Principal.EmpleadoActual IsNot Nothing Then
                If Principal.EmpleadoActual.ListaRestricciones IsNot Nothing Then
                    Dim permisoCliente As New PermisosEmpleado.Permisos(Recursos.Cadenas.Obtener(131435), Recursos.Cadenas.Obtener(131454), Recursos.Cadenas.Obtener(131479))
                    If Principal.EmpleadoActual.ListaRestricciones.Contains(permisoCliente) Then
                        Dim avisoCliente As New Avisos.frmPermisoDenegado()
                        avisoCliente.ShowDialog()
                        mostrarCliente = False
                    End If
                End If
            End If
            If mostrarCliente Then
                Dim abrirCliente As New Ventas_Clientes.AbreClientes()
                Dim codigo As Long = abrirCliente.MostrarCliente(conBD, util, Principal.EmpleadoActual, Recursos.Enteros.Obtener(142136), Recursos.Cadenas.Obtener(19978))
            End If
        End If
    End Sub

    Private Sub cmdHistorico_Click(sender As Object, e As EventArgs) Handles cmdHistorico.Click
        If tieneAcceso(sender.Name) Then
            ' Each nonzero resource integer becomes True and zero becomes False; this pattern
            ' gives the Boolean arguments of every handler below.
            Dim f As frmHistorico = frmHistorico.Instance(conBD, util, Recursos.Cadenas.Obtener(19978), Principal.EmpleadoActual, Recursos.Enteros.Obtener(142144) <> 0, Recursos.Enteros.Obtener(142148) <> 0)
            f.Show()
        End If
    End Sub

    Private Sub cmdFacturasPendientes_Click(sender As Object, e As EventArgs) Handles cmdFacturasPendientes.Click
        If tieneAcceso(sender.Name) Then
            ' Pending and paid invoices open the same form. The calls differ only in the Boolean
            ' flag and in the button's own Text, passed as a caption.
            Dim f As frmPagoFactura = frmPagoFactura.Instance(conBD, util, Recursos.Enteros.Obtener(142156) <> 0, cmdFacturasPendientes.Text, Recursos.Cadenas.Obtener(7096), Principal.EmpleadoActual)
            f.Show()
        End If
    End Sub

    Private Sub cmdFacturasPagadas_Click(sender As Object, e As EventArgs) Handles cmdFacturasPagadas.Click
        If tieneAcceso(sender.Name) Then
            Dim f As frmPagoFactura = frmPagoFactura.Instance(conBD, util, Recursos.Enteros.Obtener(142164) <> 0, cmdFacturasPagadas.Text, Recursos.Cadenas.Obtener(7096), Principal.EmpleadoActual)
            f.Show()
        End If
    End Sub

    Private Sub cmdNuevaRemesa_Click(sender As Object, e As EventArgs) Handles cmdNuevaRemesa.Click
        If tieneAcceso(sender.Name) Then
            Dim f As frmNuevaRemesa = frmNuevaRemesa.Instance(conBD, util, Principal.EmpleadoActual, Recursos.Cadenas.Obtener(7096))
            f.Show()
        End If
    End Sub

    Private Sub cmdHistoricoRemesas_Click(sender As Object, e As EventArgs) Handles cmdHistoricoRemesas.Click
        If tieneAcceso(sender.Name) Then
            Dim f As Pedidos.frmHistoricoRemesas = Pedidos.frmHistoricoRemesas.Instance(conBD)
            f.Show()
        End If
    End Sub

    Private Sub cmdAbonosRecibidos_Click(sender As Object, e As EventArgs) Handles cmdAbonosRecibidos.Click
        If tieneAcceso(sender.Name) Then
            ' Search opened in mode "T". The selected invoice is read from f before f is disposed,
            ' and f is disposed whether or not the user confirmed.
            Dim f As New frmBuscarVentas("T", conBD, util, Recursos.Cadenas.Obtener(131126), Recursos.Enteros.Obtener(142180) <> 0)
            If f.ShowDialog() = DialogResult.OK Then
                Dim numFactura As Long = f.numSeleccionado
                Dim codCliente As Long = f.codCliente
                Dim f1 As frmFactura = frmFactura.Instance(numFactura, conBD, util, Principal.EmpleadoActual, Recursos.Cadenas.Obtener(5168))
                ' The invoice screen is shown modally, so this handler waits for it to close.
                f1.ShowDialog()
            End If
            f.Dispose()

        End If
    End Sub

    Private Sub cmdCaja_Click(sender As Object, e As EventArgs) Handles cmdCaja.Click
        If tieneAcceso(sender.Name) Then
            ' The cash-desk and cash-movement buttons open the same Caja form. They pass different
            ' resource integers and strings, which set how it opens.
            Dim f As Caja.frm_Caja = Caja.frm_Caja.Instance(conBD, util, Principal.EmpleadoActual, Recursos.Enteros.Obtener(142192), Recursos.Cadenas.Obtener(7096), Recursos.Enteros.Obtener(142196) <> 0)
            f.Show()
        End If
    End Sub

    Private Sub cmdMovimientosCaja_Click(sender As Object, e As EventArgs) Handles cmdMovimientosCaja.Click
        If tieneAcceso(sender.Name) Then
            Dim f As Caja.frm_Caja = Caja.frm_Caja.Instance(conBD, util, Principal.EmpleadoActual, Recursos.Enteros.Obtener(142204), Recursos.Cadenas.Obtener(5202), Recursos.Enteros.Obtener(142208) <> 0)
            f.Show()
        End If
    End Sub

    Private Sub cmdBoletas_Click(sender As Object, e As EventArgs) Handles cmdBoletas.Click
        ' This does not toggle: Visible is set to whether the resource integer is nonzero, and a
        ' denied access leaves the panel as it was.
        If tieneAcceso(sender.Name) Then frBoletas.Visible = Recursos.Enteros.Obtener(142216) <> 0
    End Sub

    Private Sub cmdAbonos_Click(sender As Object, e As EventArgs) Handles cmdAbonos.Click
        ' When the licence type equals the resource value, only the modeless expired-module notice
        ' appears and no access check is made.
        If util.ObtenerTipoLic() = Recursos.Enteros.Obtener(142220) Then
            Dim aviso As New Avisos.frmModCaducado()
            aviso.Show()
        Else
            If tieneAcceso(sender.Name) Then
                Dim f As New frmBuscarVentas(Recursos.Cadenas.Obtener(11512), conBD, util, Recursos.Cadenas.Obtener(131126), Recursos.Enteros.Obtener(142228) <> 0)
                If f.ShowDialog() = DialogResult.OK Then
                    Dim numFactura As Long = f.numSeleccionado
                    Dim codCliente As Long = f.codCliente
                    ' The invoice number and customer code chosen in the search are passed to the
                    ' credit-note dialog; both dialogs are disposed after use.
                    Dim abono As New frmAbono(conBD, util, numFactura, codCliente, Recursos.Cadenas.Obtener(5202), Principal.EmpleadoActual)
                    abono.ShowDialog()
                    abono.Dispose()
                End If
                f.Dispose()
            End If
        End If
    End Sub

    Private Sub cmdTarifas_Click(sender As Object, e As EventArgs) Handles cmdTarifas.Click
        ' The licence check's own result decides, as for the credit notes. Compared with the hidden
        ' flag (its stand-in gives 0, so False), the rates opened for the very licence type that gets
        ' the notice, which is the type of a machine without a licence.
        If util.ObtenerTipoLic() = Recursos.Enteros.Obtener(142236) Then
            Dim aviso As New Avisos.frmModCaducado()
            aviso.Show()
        Else
            ' Reached only for licence types other than the one that triggers the notice.
            If tieneAcceso(sender.Name) Then
                Dim f As Tarifas.frmPrincipal = Tarifas.frmPrincipal.Instance(conBD, util, Principal.EmpleadoActual)
                f.Show()
            End If
        End If
    End Sub

    Private Sub cmdReimprimir_Click(sender As Object, e As EventArgs) Handles cmdReimprimir.Click
        ' Sets the reprint panel's visibility the same way cmdBoletas_Click does for its panel.
        If tieneAcceso(sender.Name) Then frReimprimir.Visible = Recursos.Enteros.Obtener(142252) <> 0
    End Sub

    Private Sub cmdReimprimirFacturas_Click(sender As Object, e As EventArgs) Handles cmdReimprimirFacturas.Click
        If tieneAcceso(sender.Name) Then
            ' The three reprint buttons share frmReimpresion and differ only in the resource
            ' integer. The last argument joins disco_num and proc into a single string with &.
            Dim f As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(conBD, util, Recursos.Enteros.Obtener(142260), util.disco_num & util.proc)
            f.Show()
        End If
    End Sub

    Private Sub cmdReimprimirAbonos_Click(sender As Object, e As EventArgs) Handles cmdReimprimirAbonos.Click
        If tieneAcceso(sender.Name) Then
            Dim f As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(conBD, util, Recursos.Enteros.Obtener(142268), util.disco_num & util.proc)
            f.Show()
        End If
    End Sub

    Private Sub cmdReimprimirBoletas_Click(sender As Object, e As EventArgs) Handles cmdReimprimirBoletas.Click
        If tieneAcceso(sender.Name) Then
            Dim f As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(conBD, util, Recursos.Enteros.Obtener(142276), util.disco_num & util.proc)
            f.Show()
        End If
    End Sub
End Class
