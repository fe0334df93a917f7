' Handles the sales buttons of the workshop main form. Most handlers check the button's Tag with
' ControlAcceso and then open a form, usually through its Instance factory. They pass the
' connection object clspub, the utilities object clss and the current user, and differ mainly in
' which table name and mode flags they give. Two handlers stop at an expiry notice when the
' licence is expired. The new-sale handler first shows pending electronic-invoice sends. clspub
' and clss must be set before the form-opening buttons are clicked, because those handlers
' dereference them.
Imports Avisos
Imports FacturacionElectronicaPV

Partial Public Class frmPrincipalTalleres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Connection wrapper handed to every opened form; its conexion member goes straight to the
    ''' pending-send dialogs.
    ''' </summary>
    Private clspub As ConexionBD.ConexionBD
    ''' <summary>
    ''' Utilities object that supplies the licence type and the disco_num and proc values used by
    ''' several handlers.
    ''' </summary>
    Private clss As Utilidades.Utilidades1

    Private Sub cmdHistoricoFacturas_Click(sender As Object, e As EventArgs) Handles cmdHistoricoFacturas.Click
        If ControlAcceso(sender.tag) Then
            Dim tabla As String = ""
            Dim f As frmHistoricoTalleres
            ' The Tag picks the table. Any Tag outside these four cases leaves tabla as "" and the
            ' history form is still opened with it.
            Select Case sender.tag
                Case "FACTURAS"
                    tabla = Name_Facturas_Talleres
                Case "FACTURAS_ARCHI"
                    tabla = Name_Facturas_Archi_Talleres
                Case "FACTURAS_PRESU"
                    tabla = Name_Facturas_Presu_Talleres
                Case "FACTURAS_DELET"
                    tabla = Name_Facturas_Delet_Talleres
            End Select
            ' Same flags as cmdHistoricoTalleres, so the two buttons differ only in the table they
            ' pass.
            f = frmHistoricoTalleres.Instance(clspub, clss, tabla, Principal.usuarioAcceso, True, False, False, 0)
            f.Show()
        End If
    End Sub

    Private Sub cmdNuevaVenta_Click(sender As Object, e As EventArgs) Handles cmdNuevaVenta.Click
        Dim permitido As Boolean
        ' Runs before the permission check. When TicketBAI is active, its button is shown and
        ' there is internet, pending sends are listed modally. The form is disposed explicitly
        ' because a form closed after ShowDialog is not disposed by itself.
        If Principal.TicketbaiActivado And Principal.MostrarBotonTicketBai Then
            If Principal.TieneConexionAInternet Then
                Dim pos As Point = New Point(800, 519)
                Dim siz As Size = New Size(1000, 600)
                Dim f As New frmEnviosPendientes(clspub.conexion, clss.disco_num, clss.proc, Name_Facturas_Ayuda_Talleres, pos, siz)
                f.ShowDialog()
                f.Dispose()
            End If
        End If
        ' Same pattern for VeriFactu, with its own dialog, position and size. Both dialogs can
        ' appear one after the other.
        If Principal.VeriFactuActivado And Principal.MostrarBotonVeriFactu Then
            If Principal.TieneConexionAInternet Then
                Dim posVf As Point = New Point(700, 518)
                Dim sizVf As Size = New Size(800, 600)
                Dim g As New FrmEnviosPendientesVF(clspub.conexion, clss.disco_num, clss.proc, Name_Facturas_Ayuda_Talleres, posVf, sizVf)
                g.ShowDialog()
                g.Dispose()
            End If
        End If

        ' Set only after both dialogs close, so their outcome never blocks the sale.
        permitido = True

        ' With no user or no restriction list, the sale is allowed.
        If (Principal.usuarioAcceso Is Nothing) = False Then
            If (Principal.usuarioAcceso.ListaRestricciones Is Nothing) = False Then
                ' Contains matches this triple by Permisos equality; a match means the user is
                ' denied creating a ticket.
                Dim restriccion As New PermisosEmpleado.Permisos(VENTA, registroPrincipal, crearTicket)
                If Principal.usuarioAcceso.ListaRestricciones.Contains(restriccion) Then
                    Dim frmPermiso As New frmPermisoDenegado
                    Dim resultado As DialogResult = frmPermiso.ShowDialog
                    permitido = False
                End If
            End If
        End If
        If permitido Then
            Dim abreCliente As New Ventas_Clientes.AbreClientes
            ' Opens client selection against the workshop invoice table, passing CLIENTE_PUBLICO.
            abreCliente.MostrarClienteTalleres(clspub, clss, Principal.usuarioAcceso, CLIENTE_PUBLICO, Name_Facturas_Talleres)
        End If
    End Sub

    Private Sub cmdHistoricoTalleres_Click(sender As Object, e As EventArgs) Handles cmdHistoricoTalleres.Click
        If ControlAcceso(sender.tag) Then
            Dim f As frmHistoricoTalleres = frmHistoricoTalleres.Instance(clspub, clss, Name_Facturas_Talleres, Principal.usuarioAcceso, True, False, False, 0)
            f.Show()
        End If
    End Sub

    Private Sub cmdFacturasPendientes_Click(sender As Object, e As EventArgs) Handles cmdFacturasPendientes.Click
        If ControlAcceso(sender.tag) Then
            ' The Boolean False selects pending invoices. The paid-invoices button passes True to
            ' the same form with the same table.
            Dim f As frmPagoFactura = frmPagoFactura.Instance(clspub, clss, False, cmdFacturasPendientes.Text, Name_Facturas_Archi_Talleres, Principal.usuarioAcceso)
            f.Show()
        End If
    End Sub

    Private Sub cmdFacturasPagadas_Click(sender As Object, e As EventArgs) Handles cmdFacturasPagadas.Click
        If ControlAcceso(sender.tag) Then
            Dim f As frmPagoFactura = frmPagoFactura.Instance(clspub, clss, True, cmdFacturasPagadas.Text, Name_Facturas_Archi_Talleres, Principal.usuarioAcceso)
            f.Show()
        End If
    End Sub

    Private Sub cmdRemesaSalida_Click(sender As Object, e As EventArgs) Handles cmdRemesaSalida.Click
        If ControlAcceso(sender.tag) Then
            ' The new outgoing remittance works on the archived workshop invoices table.
            Dim f As frmNuevaRemesa = frmNuevaRemesa.Instance(clspub, clss, Principal.usuarioAcceso, Name_Facturas_Archi_Talleres)
            f.Show()
        End If
    End Sub

    Private Sub cmdHistoricoRemesasSalida_Click(sender As Object, e As EventArgs) Handles cmdHistoricoRemesasSalida.Click
        If ControlAcceso(sender.tag) Then
            Dim f As Pedidos.frmHistoricoRemesas = Pedidos.frmHistoricoRemesas.Instance(clspub)
            f.Show()
        End If
    End Sub

    Private Sub cmdBuscarVentas_Click(sender As Object, e As EventArgs) Handles cmdBuscarVentas.Click
        If ControlAcceso(sender.tag) Then
            ' Searches the NAME_LISTA_VENTAS list. Only on OK is the selected sale opened,
            ' modally, against the quotes table.
            Dim buscador As New frmBuscarVentas(NAME_LISTA_VENTAS, clspub, clss, Utilidades.CodigoSeries.Factura, False)
            If buscador.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim idVenta As Long = buscador.numSeleccionado
                Dim cod_cliente As Long = buscador.codCliente
                Dim f As frmFactura = frmFactura.Instance(idVenta, clspub, clss, Principal.usuarioAcceso, Name_Facturas_Presu_Talleres)
                f.ShowDialog()
            End If
        End If
    End Sub

    Private Sub cmdCajaRegistradora_Click(sender As Object, e As EventArgs) Handles cmdCajaRegistradora.Click
        If ControlAcceso(sender.tag) Then
            ' Mode 0 with the archived table. cmdCajaEntrada passes ENTRADA with the deleted table
            ' instead.
            Dim f As Caja.frm_Caja = Caja.frm_Caja.Instance(clspub, clss, Principal.usuarioAcceso, 0, Name_Facturas_Archi_Talleres, False)
            f.Show()
        End If
    End Sub

    Private Sub cmdCajaEntrada_Click(sender As Object, e As EventArgs) Handles cmdCajaEntrada.Click
        If ControlAcceso(sender.tag) Then
            Dim f As Caja.frm_Caja = Caja.frm_Caja.Instance(clspub, clss, Principal.usuarioAcceso, OrganizaBotonesAgenda.ENTRADA, Name_Facturas_Delet_Talleres, False)
            f.Show()
        End If
    End Sub

    Private Sub cmdBoletas_Click(sender As Object, e As EventArgs) Handles cmdBoletas.Click
        ' Only shows the frBoletas panel already on this form; no new form is opened.
        If ControlAcceso(sender.tag) Then frBoletas.Visible = True
    End Sub

    Private Sub cmdAbono_Click(sender As Object, e As EventArgs) Handles cmdAbono.Click
        ' The licence is checked before ControlAcceso, so an expired licence shows the notice even
        ' to users who would be denied access.
        If clss.ObtenerTipoLic = Constantes.ID_LICENCIA_CADUCADA Then
            Dim msg As New frmModCaducado
            msg.Show()
        Else
            If ControlAcceso(sender.tag) Then
                Dim buscador As New frmBuscarVentas(NAME_LISTA_ABONOS, clspub, clss, Utilidades.CodigoSeries.Factura, False)
                If buscador.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim idVenta As Long = buscador.numSeleccionado
                    Dim cod_cliente As Long = buscador.codCliente
                    ' Opens the credit note modally for the selected sale and its client, against
                    ' the deleted-invoices table.
                    Dim abono As New frmAbono(clspub, clss, idVenta, cod_cliente, Name_Facturas_Delet_Talleres, Principal.usuarioAcceso)
                    abono.ShowDialog()
                End If
            End If
        End If
    End Sub

    Private Sub cmdPresupuesto_Click(sender As Object, e As EventArgs) Handles cmdPresupuesto.Click
        ' An expired licence gets the notice, as in cmdAbono: with Not, the rates opened for the expired
        ' licence (and without any licence) and every licence in force got the expiry notice.
        If clss.ObtenerTipoLic = Constantes.ID_LICENCIA_CADUCADA Then
            Dim msg As New frmModCaducado
            msg.Show()
        Else
            If ControlAcceso(sender.tag) Then
                ' The rates main form opens only with a licence not marked expired and access
                ' granted.
                Dim tarifa As Tarifas.frmPrincipal = Tarifas.frmPrincipal.Instance(clspub, clss, Principal.usuarioAcceso)
                tarifa.Show()
            End If
        End If
    End Sub

    Private Sub cmdReimprimir_Click(sender As Object, e As EventArgs) Handles cmdReimprimir.Click
        ' Shows the reprint panel, where cmdReimprimirFactura and cmdReimprimirTallerCliente
        ' choose what to reprint.
        If ControlAcceso(sender.tag) Then frReimprimir.Visible = True
    End Sub

    Private Sub cmdReimprimirFactura_Click(sender As Object, e As EventArgs) Handles cmdReimprimirFactura.Click
        If ControlAcceso(sender.tag) Then
            ' The last argument joins disco_num and proc as text. The taller-client reprint passes
            ' the same value and differs only in the document type.
            Dim f As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(clspub, clss, TipoDocumentoImpreso.Factura, clss.disco_num & clss.proc)
            f.Show()
        End If
    End Sub

    Private Sub cmdReimprimirTallerCliente_Click(sender As Object, e As EventArgs) Handles cmdReimprimirTallerCliente.Click
        If ControlAcceso(sender.tag) Then
            Dim f As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(clspub, clss, TipoDocumentoImpreso.TallerCliente, clss.disco_num & clss.proc)
            f.Show()
        End If
    End Sub
End Class
