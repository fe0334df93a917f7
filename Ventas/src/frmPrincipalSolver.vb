' Handles clicks on the main sales menu panels, and each action except reprinting first passes a
' permission check on the clicked control's Tag. When TicketBAI or VeriFactu electronic invoicing
' is active and its button is enabled, the invoice and quote handlers first show a
' pending-submissions dialog, but only when an internet connection is available. The customers
' handler then searches for a customer, or creates one, before opening the document form for that
' customer. The connection and utility objects held in the two fields are passed to every dialog
' and form opened here.
Imports ConexionBD
Imports Utilidades

Partial Public Class frmPrincipalSolver
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Database connection object; its conexion member goes to the pending-submission dialogs, and
    ''' the whole object goes to the customer and document forms.
    ''' </summary>
    Dim CONN As ConexionBD.ConexionBD
    ''' <summary>
    ''' Utility object that supplies disco_num, proc and the licence type, and is passed along with
    ''' CONN to every form opened here.
    ''' </summary>
    Dim U As Utilidades.Utilidades1

    Private Sub frFacturas_Click(sender As Object, e As EventArgs) Handles frFacturas.Click
        ' Nothing happens when GestionPermisos rejects the Tag of the clicked control.
        If GestionPermisos(sender.tag) Then
            ' TicketBAI is tested first, so VeriFactu is handled only when the TicketBAI test
            ' fails; And evaluates both operands because it does not short-circuit.
            If TicketbaiActivado And MostrarBotonTicketBai Then
                If (TieneConexionAInternet() = True) Then
                    ' Fixed dialog placement; the VeriFactu dialog below is 905 pixels wide
                    ' instead of 893.
                    Dim pos_pantalla As Point = New Point(50, 110)
                    Dim tam_pantalla As Size = New Size(893, 548)

                    Dim F As New FacturacionElectronicaPV.frmEnviosPendientes(CONN.conexion, U.disco_num, U.proc, "VTPR", pos_pantalla, tam_pantalla)
                    ' ShowDialog blocks, so the panel is made visible only after the dialog
                    ' closes.
                    F.ShowDialog()
                    ' The value 1 converts to True, and 0 below converts to False.
                    frFacturas.Visible = 1
                Else
                    ' Without a connection the dialog is skipped and the panel is hidden instead
                    ' of shown.
                    frFacturas.Visible = 0
                End If

            ElseIf VeriFactuActivado And MostrarBotonVeriFactu Then
                If (TieneConexionAInternet() = True) Then
                    Dim pos_pantalla As Point = New Point(50, 110)
                    Dim tam_pantalla As Size = New Size(905, 548)

                    Dim F As New FacturacionElectronicaPV.frmEnviosPendientesVF(CONN.conexion, U.disco_num, U.proc, "VTPR", pos_pantalla, tam_pantalla)
                    Dim result As DialogResult = F.ShowDialog()
                    frFacturas.Visible = 1
                Else
                    frFacturas.Visible = 0
                End If
            Else
                ' With neither electronic invoicing system active, the panel is shown directly.
                frFacturas.Visible = 1
            End If
        End If

    End Sub

    Private Sub frAlbaranes_Click(sender As Object, e As EventArgs) Handles frAlbaranes.Click
        If GestionPermisos(sender.tag) Then
            frAlbaranes.Visible = 1
        End If
    End Sub

    Private Sub frPresupuestos_Click(sender As Object, e As EventArgs) Handles frPresupuestos.Click
        If GestionPermisos(sender.tag) Then
            If TicketbaiActivado And MostrarBotonTicketBai Then
                If (TieneConexionAInternet() = True) Then
                    Dim pos_pantalla As Point = New Point(50, 110)
                    Dim tam_pantalla As Size = New Size(893, 548)

                    Dim F As New FacturacionElectronicaPV.frmEnviosPendientes(CONN.conexion, U.disco_num, U.proc, "VTPR", pos_pantalla, tam_pantalla)
                    ' The customer screen opens only after the pending-submissions dialog is
                    ' closed.
                    Dim result As DialogResult = F.ShowDialog()
                    ' TipoCiudad "G" selects the distribution variant of the customer screen; any
                    ' other value uses the standard one, and both get 0 and "Presupuestos".
                    If TipoCiudad = "G" Then
                        Dim abrir As New Ventas_Clientes.AbreClientes

                        abrir.MostrarClienteDistribucion(CONN, U, empleadoAcceso, 0, "Presupuestos")
                    Else
                        Dim abrir As New Ventas_Clientes.AbreClientes

                        abrir.MostrarCliente(CONN, U, empleadoAcceso, 0, "Presupuestos")
                    End If

                Else


                    ' Without a connection only the pending dialog is skipped, so the quote
                    ' customer screen still opens.
                    If TipoCiudad = "G" Then
                        Dim abrir As New Ventas_Clientes.AbreClientes

                        abrir.MostrarClienteDistribucion(CONN, U, empleadoAcceso, 0, "Presupuestos")
                    Else
                        Dim abrir As New Ventas_Clientes.AbreClientes

                        abrir.MostrarCliente(CONN, U, empleadoAcceso, 0, "Presupuestos")
                    End If

                End If
            ElseIf VeriFactuActivado And MostrarBotonVeriFactu Then
                If (TieneConexionAInternet() = True) Then
                    Dim pos_pantalla As Point = New Point(50, 110)
                    Dim tam_pantalla As Size = New Size(905, 548)

                    Dim F As New FacturacionElectronicaPV.FrmEnviosPendientesVF(CONN.conexion, U.disco_num, U.proc, "VTPR", pos_pantalla, tam_pantalla)
                    F.ShowDialog()
                    If TipoCiudad = "G" Then
                        Dim abrir As New Ventas_Clientes.AbreClientes

                        abrir.MostrarClienteDistribucion(CONN, U, empleadoAcceso, 0, "Presupuestos")
                    Else
                        Dim abrir As New Ventas_Clientes.AbreClientes

                        abrir.MostrarCliente(CONN, U, empleadoAcceso, 0, "Presupuestos")
                    End If

                Else


                    If TipoCiudad = "G" Then
                        Dim abrir As New Ventas_Clientes.AbreClientes

                        abrir.MostrarClienteDistribucion(CONN, U, empleadoAcceso, 0, "Presupuestos")
                    Else
                        Dim abrir As New Ventas_Clientes.AbreClientes

                        abrir.MostrarCliente(CONN, U, empleadoAcceso, 0, "Presupuestos")
                    End If

                End If
            Else
                ' Same customer screen choice when neither electronic invoicing system applies.
                If TipoCiudad = "G" Then
                    Dim abrir As New Ventas_Clientes.AbreClientes

                    abrir.MostrarClienteDistribucion(CONN, U, empleadoAcceso, 0, "Presupuestos")
                Else
                    Dim abrir As New Ventas_Clientes.AbreClientes

                    abrir.MostrarCliente(CONN, U, empleadoAcceso, 0, "Presupuestos")
                End If

            End If
        End If
    End Sub

    Private Sub frBoletas_Click(sender As Object, e As EventArgs) Handles frBoletas.Click
        If GestionPermisos(sender.tag) Then
            frBoletas.Visible = 1
        End If
    End Sub

    Private Sub frDistribucion_Click(sender As Object, e As EventArgs) Handles frDistribucion.Click
        ' The licence check runs before the permission check, so its notice can appear even for a
        ' user whose permission check would fail.
        If NuevaFactura() = True Then
            If GestionPermisos(sender.tag) Then
                ' The form returned by Instance is shown modelessly, so this handler returns at
                ' once.
                Dim F As Tarifas.frmPrincipal = Tarifas.frmPrincipal.Instance(CONN, U, empleadoAcceso)
                F.Show()
            End If
        End If
    End Sub

    Private Sub frReimprimir_Click(sender As Object, e As EventArgs) Handles frReimprimir.Click
        ' Unlike the other handlers, this one shows its panel with no permission check.
        frReimprimir.Visible = 1
    End Sub

    ''' <summary>
    ''' Returns True when the licence type matches one of the three accepted values; otherwise it
    ''' shows a notice modelessly and returns False.
    ''' </summary>
    Private Function NuevaFactura() As Boolean
        Dim valor As Boolean = True
        Dim tipo As Integer = U.ObtenerTipoLic
        ' tipo is an Integer compared with string literals, which relies on implicit conversion;
        ' for example a type of 1538 passes and 1539 fails.
        If (tipo = "1538") = False And (tipo = "15586") = False And (tipo = "15550") = False Then
            Dim f5 As Avisos.frmModCaducadoSolver
            f5 = New Avisos.frmModCaducadoSolver
            f5.Show()
            valor = False
        End If
        Return valor
    End Function

    Private Sub frClientes_Click(sender As Object, e As EventArgs) Handles frClientes.Click
        If GestionPermisos(sender.tag) Then

            Dim nombre_tabla As String = ""
            Dim panel_tabla As Panel = Nothing
            ' The Tag chooses the document type; a Tag that matches no Case leaves nombre_tabla as
            ' "".
            Dim tipo_tabla As Object = sender.tag
            Select Case tipo_tabla

                Case "54198"
                    nombre_tabla = "Presupuestos"
                    panel_tabla = frPresupuestos
                Case "131213"
                    nombre_tabla = "Facturas"
                    panel_tabla = frFacturas
                    ' For invoices, both incomplete-data routines run before the customer search.
                    DatosIncompletosTicketbai()
                    DatosIncompletosVeriFactu()
                Case "131244"
                    nombre_tabla = "Albaranes"
                    panel_tabla = frAlbaranes
            End Select


            Dim V_Cli As New Ventas_Clientes.AbreClientes
            Dim nuevo As Boolean = True
            ' A positive id means an existing customer was selected; nuevo starts as True and is
            ' read afterwards to decide whether to create a customer.
            Dim id_cliente As Long = V_Cli.BuscarCliente(CONN, U, nuevo)

            Select Case id_cliente
                Case Is > 0

                    ' (nombre_tabla = "Facturas") = True is evaluated before And; invoices under
                    ' TicketBAI open only when ClienteIncompletoTicketbai returns True.
                    If nombre_tabla = "Facturas" = True And TicketbaiActivado Then
                        If ClienteIncompletoTicketbai(id_cliente) = True Then
                            Dim F2 As frmFactura = frmFactura.Instance(CONN, U, empleadoAcceso, nombre_tabla, id_cliente)
                            Dim result As DialogResult = F2.ShowDialog()
                        End If
                    ElseIf nombre_tabla = "Facturas" = True And VeriFactuActivado Then
                        ' Invoices under VeriFactu open only when ClienteIncompletoVeriFactu
                        ' returns True.
                        If ClienteIncompletoVeriFactu(id_cliente) = True Then
                            Dim F2 As frmFactura = frmFactura.Instance(CONN, U, empleadoAcceso, nombre_tabla, id_cliente)
                            Dim result As DialogResult = F2.ShowDialog()
                        End If
                    Else
                        ' Quotes, delivery notes and invoices with neither system active open
                        ' without the extra check.
                        Dim F2 As frmFactura = frmFactura.Instance(CONN, U, empleadoAcceso, nombre_tabla, id_cliente)
                        Dim result As DialogResult = F2.ShowDialog()
                    End If

                Case Else
                    ' With no positive id, a customer is created only when nuevo is still True.
                    If nuevo Then
                        Dim V_Cli2 As New Ventas_Clientes.AbreClientes
                        id_cliente = V_Cli2.CrearCliente(CONN, U, empleadoAcceso)
                        ' A creation that returns zero or less opens no document form; otherwise
                        ' the same per-system checks as for an existing customer apply.
                        If id_cliente > 0 Then
                            If nombre_tabla = "Facturas" = True And TicketbaiActivado Then
                                If ClienteIncompletoTicketbai(id_cliente) = True Then
                                    Dim F2 As frmFactura = frmFactura.Instance(CONN, U, empleadoAcceso, nombre_tabla, id_cliente)
                                    Dim result As DialogResult = F2.ShowDialog()
                                End If
                            ElseIf nombre_tabla = "Facturas" = True And VeriFactuActivado Then
                                If ClienteIncompletoVeriFactu(id_cliente) = True Then
                                    Dim F2 As frmFactura = frmFactura.Instance(CONN, U, empleadoAcceso, nombre_tabla, id_cliente)
                                    Dim result As DialogResult = F2.ShowDialog()
                                End If
                            Else
                                Dim F2 As frmFactura = frmFactura.Instance(CONN, U, empleadoAcceso, nombre_tabla, id_cliente)
                                Dim result As DialogResult = F2.ShowDialog()
                            End If
                        End If
                    End If

            End Select

        End If

    End Sub
End Class
