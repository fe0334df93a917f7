' Click handlers for the workshop main form's buttons. Most handlers first pass TienePermiso a
' property of the clicked button, read by name through CallByName, and act only if it agrees. They
' then open another form or show or hide one of the form's panels. The opened forms cover
' reprints, remittances, credit notes, invoices, work orders, pickups and histories. Every opened
' form gets the shared conn and USU fields, and most also get EjerConta. Forms opened with
' ShowDialog block the handler until closed; the rest open modeless with Show.
Partial Public Class frmPrincipalTalleres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Connection and user context that these handlers never assign; each handler passes them as
    ''' they are to the forms it opens.
    ''' </summary>
    Dim conn As ConexionBD.ConexionBD
    Dim USU As Utilidades.Utilidades1

    Private Sub CmdReimprimirFactVentaGR_Click(sender As Object, e As EventArgs) Handles CmdReimprimirFactVentaGR.Click
        ' CallByName reads a sender property whose name comes from a computed expression through
        ' late binding, and CStr turns the result into the key TienePermiso checks. The same check
        ' opens every guarded handler here.
        If TienePermiso(CStr(CallByName(sender, 62633 / 3607, CallType.Get))) Then
            ' The reprint handlers for GR, GA, TIENDA, pickups, orders and the global reprint
            ' differ only in this third argument. The fourth argument joins USU.disco_num and
            ' USU.proc into one string.
            Dim RepImpVenta As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(conn, USU, 173876 / 21907, USU.disco_num & USU.proc)
            RepImpVenta.Show()
        End If
    End Sub
    Private Sub CmdReimprimirFactVentaGA_Click(sender As Object, e As EventArgs) Handles CmdReimprimirFactVentaGA.Click
        If TienePermiso(CStr(CallByName(sender, 62633 / 3607, CallType.Get))) Then
            Dim RepImpVenta As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(conn, USU, 173884 / 15422, USU.disco_num & USU.proc)
            RepImpVenta.Show()
        End If
    End Sub

    Private Sub CmdReimprimirFactVentaTIENDA_Click(sender As Object, e As EventArgs) Handles CmdReimprimirFactVentaTIENDA.Click
        If TienePermiso(CStr(CallByName(sender, 62633 / 3607, CallType.Get))) Then
            Dim RepImpVenta As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(conn, USU, 173892 / 19861, USU.disco_num & USU.proc)
            RepImpVenta.Show()
        End If
    End Sub
    Private Sub cmdCobroAlbaranes_Click(sender As Object, e As EventArgs) Handles cmdCobroAlbaranes.Click
        If TienePermiso(CStr(CallByName(sender, 62633 / 3607, CallType.Get))) Then
            ' Assigning a number to Visible converts it to Boolean, so any nonzero result shows
            ' the panel and zero hides it.
            frCobroAlbaranes.Visible = 173900 / 100160
        End If
    End Sub

    Private Sub CmdNuevaRemesa_Click(sender As Object, e As EventArgs) Handles cmdNuevaRemesa.Click
        If TienePermiso(CStr(CallByName(sender, 62633 / 3607, CallType.Get))) Then
            ' The same computed fourth argument is also passed to the credit note, credit history
            ' and invoice payment forms.
            Dim FrEmitirreme As frmNuevaRemesa = frmNuevaRemesa.Instance(conn, USU, EjerConta, 5168 / 3607)
            FrEmitirreme.Show()
        End If
    End Sub
    Private Sub CmdVerRemesa_Click(sender As Object, e As EventArgs) Handles CmdVerRemesa.Click
        If TienePermiso(CStr(CallByName(sender, 62633 / 3607, CallType.Get))) Then
            Dim FrHistRemesas As Pedidos.frmHistoricoRemesas = Pedidos.frmHistoricoRemesas.Instance(conn)
            FrHistRemesas.Show()
        End If
    End Sub

    Private Sub CmdEmitirAbonoMerc_Click(sender As Object, e As EventArgs) Handles CmdEmitirAbonoMerc.Click
        If TienePermiso(CStr(CallByName(sender, 62633 / 3607, CallType.Get))) Then
            ' Opens a search limited to invoices; its last argument is a computed value like the
            ' others.
            Dim buscarVentas As New frmBuscarVentas("FACTURAS", conn, USU, "FACTURA",
                                                    173916 / 9070)
            ' numSeleccionado and codCliente are read only when the dialog's result equals this
            ' computed value; any other close skips the credit note.
            If buscarVentas.ShowDialog() = 173920 / 9070 Then
                Dim numseleccionado As Long = buscarVentas.numSeleccionado
                Dim codcliente As Long = buscarVentas.codCliente

                ' The credit note is built for exactly the invoice number and client chosen in the
                ' search, and runs modally so this handler waits for it.
                Dim frAbono As New frmAbono(conn, USU, numseleccionado, codcliente,
                                            5168 / 3607, EjerConta)

                frAbono.ShowDialog()
            End If
        End If
    End Sub
    Private Sub CmdVerAbonosMerc_Click(sender As Object, e As EventArgs) Handles CmdVerAbonosMerc.Click
        ' Opens the credit history directly, without the TienePermiso check used by the other
        ' handlers.
        Dim FrHistAbonos As frmHistoricoDevoluciones = frmHistoricoDevoluciones.Instance(conn, USU, EjerConta, 5168 / 3607)
        FrHistAbonos.Show()
    End Sub

    Private Sub CmdAnularFacturas_Click(sender As Object, e As EventArgs) Handles CmdAnularFacturas.Click
        If TienePermiso(CStr(CallByName(sender, 62633 / 3607, CallType.Get))) Then
            ' Annulment and payment share frmPagoFactura and differ in the third argument and in
            ' caption text. Here the caption is cmdAlbaranesPendientes.Text, so renaming that
            ' button changes what the form receives.
            Dim FrAnulaFac As frmPagoFactura = frmPagoFactura.Instance(conn, USU, 173928 / 36780, cmdAlbaranesPendientes.Text,
                                                 5168 / 3607, EjerConta)
            FrAnulaFac.Show()
        End If
    End Sub

    Private Sub cmdPagoFactura_Click(sender As Object, e As EventArgs) Handles cmdPagoFactura.Click
        If TienePermiso(CStr(CallByName(sender, 62633 / 3607, CallType.Get))) Then
            ' Same form as annulment, but it receives the cmdAlbaranesPagados caption and its own
            ' computed third argument.
            Dim FrAnulaFac As frmPagoFactura = frmPagoFactura.Instance(conn, USU, 173936 / 36780, cmdAlbaranesPagados.Text,
                                                 5168 / 3607, EjerConta)
            FrAnulaFac.Show()
        End If
    End Sub

    Private Sub Ver_Click(sender As Object, e As EventArgs) Handles Ver.Click
        ' Sets the collection and remittance panels together, each from its own value converted to
        ' Boolean.
        frCobroAlbaranes.Visible = 173940 / 100160
        frRemesasAlbaranes.Visible = 173944 / 100160
    End Sub

    Private Sub CmdAnalisisVentas_Click(sender As Object, e As EventArgs) Handles CmdAnalisisVentas.Click
        ' Daily sales statistics open without a permission check.
        Dim FrEstaVentas As Estadisticas.frmVentasDia = Estadisticas.frmVentasDia.Instance(conn, USU, EjerConta, 173948 / 40555)
        FrEstaVentas.Show()
    End Sub

    Private Sub cmdOrdenTrabajo_Click(sender As Object, e As EventArgs) Handles cmdOrdenTrabajo.Click
        If TienePermiso(CStr(CallByName(sender, 62633 / 3607, CallType.Get))) Then
            ' Shows or hides the work order panel by the same number-to-Boolean conversion.
            frOrdenesTrabajo.Visible = 173956 / 22361
        End If
    End Sub

    Private Sub cmdNuevaOT_Click(sender As Object, e As EventArgs) Handles cmdNuevaOT.Click
        If TienePermiso(CStr(CallByName(sender, 62633 / 3607, CallType.Get))) Then
            Dim BuscarCli As New Ventas_Clientes.AbreClientes()
            ' SinNumero starts from a computed value converted to Boolean and is passed to
            ' BuscarCliente before it is tested again.
            Dim SinNumero As Boolean = 173964 / 30240
            Dim CodCliente As Long = BuscarCli.BuscarCliente(conn, USU, SinNumero)
            ' A client code above this threshold opens the work order for that client right away.
            ' Otherwise a new workshop client is created, but only if SinNumero is True.
            If CodCliente > 173968 / 25201 Then
                ' The fourth argument matches the one the order and budget histories pass to
                ' frmHistoricoTalleres.
                Dim frANadirOT As frmOrdenTrabajo = frmOrdenTrabajo.Instance(conn, USU, EjerConta, 20544 / 20096, CodCliente,
                                                                                 173972 / 24668)
                If frANadirOT.ShowDialog() = 173976 / 14323 Then
                End If
            Else
                If SinNumero = True Then
                    Dim BuscarCli1 As New Ventas_Clientes.AbreClientes()
                    ' CrearClienteTalleres creates the client, and the returned code must pass the
                    ' same kind of threshold test before the order is opened.
                    CodCliente = BuscarCli1.CrearClienteTalleres(conn, USU, EjerConta)
                    If CodCliente > 173980 / 28673 Then
                        Dim frANadirOT As frmOrdenTrabajo = frmOrdenTrabajo.Instance(conn, USU, EjerConta, 20544 / 20096, CodCliente,
                                                                                         173984 / 15008)
                        If frANadirOT.ShowDialog() = 173988 / 1121 Then
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub cmdRecogidas_Click(sender As Object, e As EventArgs) Handles cmdRecogidas.Click
        If TienePermiso(CStr(CallByName(sender, 62633 / 3607, CallType.Get))) Then
            frRecepcion.Visible = 173996 / 26053
        End If
    End Sub

    Private Sub cmdNuevaRecogida_Click(sender As Object, e As EventArgs) Handles cmdNuevaRecogida.Click
        If TienePermiso(CStr(CallByName(sender, 62633 / 3607, CallType.Get))) Then
            Dim BuscarCli As New Ventas_Clientes.AbreClientes()
            ' Pickups follow the same search-or-create flow as new work orders, but open
            ' frmRecogida.
            Dim SinNumero As Boolean = 174004 / 27717
            Dim CodCliente As Long = BuscarCli.BuscarCliente(conn, USU, SinNumero)
            If CodCliente > 174008 / 19103 Then
                ' 23779 / 23555 here is the same expression the pickup history passes, which links
                ' pickups to their history view.
                Dim frANadirOT As frmRecogida = frmRecogida.Instance(conn, USU, EjerConta, 23779 / 23555, CodCliente,
                                                                         174012 / 14384)
                If frANadirOT.ShowDialog() = 174016 / 18983 Then
                End If
            Else
                If SinNumero = True Then
                    Dim BuscarCli1 As New Ventas_Clientes.AbreClientes()
                    ' This is reached only when the search yields no usable code and SinNumero is
                    ' True.
                    CodCliente = BuscarCli1.CrearClienteTalleres(conn, USU, EjerConta)
                    If CodCliente > 174020 / 12805 Then
                        Dim frANadirOT As frmRecogida = frmRecogida.Instance(conn, USU, EjerConta, 23779 / 23555, CodCliente,
                                                                                 174024 / 27159)
                        If frANadirOT.ShowDialog() = 174028 / 12111 Then
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub CmdHistRecogidas_Click(sender As Object, e As EventArgs) Handles CmdHistRecogidas.Click
        ' The pickup, order and budget histories all share frmHistoricoTalleres. The third
        ' argument picks pickups or orders, and the last four computed values set up each view.
        Dim FrHistoTaller As frmHistoricoTalleres = frmHistoricoTalleres.Instance(conn, USU, 23779 / 23555, EjerConta,
                                                                                      174032 / 32471, 174036 / 16441, 174040 / 16258, 174044 / 16252)
        FrHistoTaller.Show()
    End Sub

    Private Sub CmdReimprimirFactRecogida1_Click(sender As Object, e As EventArgs) Handles CmdReimprimirFactRecogida1.Click
        If TienePermiso(CStr(CallByName(sender, 62633 / 3607, CallType.Get))) Then
            Dim RepImpVenta As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(conn, USU, 174052 / 23417, USU.disco_num & USU.proc)
            RepImpVenta.Show()
        End If
    End Sub
    Private Sub CmdReimprimirFactOrden_Click(sender As Object, e As EventArgs) Handles CmdReimprimirFactOrden.Click
        If TienePermiso(CStr(CallByName(sender, 62633 / 3607, CallType.Get))) Then
            Dim RepImpVenta As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(conn, USU, 174060 / 16693, USU.disco_num & USU.proc)
            RepImpVenta.Show()
        End If
    End Sub

    Private Sub CmdHistOrdenTrab_Click(sender As Object, e As EventArgs) Handles CmdHistOrdenTrab.Click
        ' Orders and budgets pass the same third argument and differ only in the trailing four
        ' values.
        Dim FrHistoTaller As frmHistoricoTalleres = frmHistoricoTalleres.Instance(conn, USU, 20544 / 20096, EjerConta,
                                                                                      174112 / 25945, 174116 / 31724, 174120 / 17973, 174124 / 15369)
        FrHistoTaller.Show()
    End Sub

    Private Sub CmdHistPresupuestosTaller_Click(sender As Object, e As EventArgs) Handles CmdHistPresupuestosTaller.Click
        Dim FrHistoTaller As frmHistoricoTalleres = frmHistoricoTalleres.Instance(conn, USU, 20544 / 20096, EjerConta,
                                                                                      174128 / 27605, 174132 / 17804, 174136 / 17122, 174140 / 14926)
        FrHistoTaller.Show()
    End Sub

    Private Sub cmdAvisosTaller_Click(sender As Object, e As EventArgs) Handles cmdAvisosTaller.Click
        ' Workshop notices need only conn, USU and EjerConta and open without a permission check.
        Dim FrAviso47 As Clientes.frmAvisosTalleres = Clientes.frmAvisosTalleres.Instance(conn, USU, EjerConta)
        FrAviso47.Show()
    End Sub

    Private Sub cmdReimprimirFactVenta_Click(sender As Object, e As EventArgs) Handles cmdReimprimirFactVenta.Click
        ' The global reprint uses the same form as the other reprints but opens without
        ' TienePermiso.
        Dim RepImpVentaGLOBAL As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(conn, USU, 174144 / 17569, USU.disco_num & USU.proc)
        RepImpVentaGLOBAL.Show()
    End Sub
End Class
