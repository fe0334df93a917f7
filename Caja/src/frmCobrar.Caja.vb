Imports System.Data.OleDb

''' <summary>
''' The payment of the till's sale: built for the open sale (number, total, customer, employee,
''' date); a payment method is picked on its panel, the cash handed in gives the change, and
''' finishing records the invoice and prints its ticket.
''' </summary>
Partial Public Class frmCobrar

    Public Sub New(ByVal posicion As Point, ByVal tamaño As Size, ByVal numVenta As Long, ByVal total As Double,
                   ByVal cliente As AppState.CustomerRecord, ByVal empleado As AppState.CajaInfo, ByVal fecha As Date)
        InitializeComponent()
        AppState.ColorSettings.ColorearFormulario(Me)
        AppState.redimensionarFormulario.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)
        Top = posicion.Y
        Left = posicion.X
        _saleNumber = numVenta
        _totalAmount = total
        _cliente = cliente
        _customerName = If(cliente Is Nothing, "", cliente.Nombre)
        _empleado = empleado
        _saleDate = fecha
        _cargando = True
        optBoleta.Checked = AppState.DefaultSaleType <> "Fac"
        optFactura.Checked = AppState.DefaultSaleType = "Fac"
        chkImprimirTicket.Checked = AppState.ImprimirTicket
        chk_Cajetin.Checked = AppState.TableroElectronico
        _cargando = False
        lblNomCliente.Text = _customerName
        lblNomCliente.Visible = _customerName <> ""
        lblNomFPago.Tag = 0
        txtTotal.Text = FormatNumber(total, AppState.NumberFormat)
        txtEntrega.Text = ""
        txtCambio.Text = FormatNumber(0, AppState.NumberFormat)
        cmdDeuda.Visible = False
        _paymentAmountTextBox = txtEntrega
        LoadPaymentMethods()
    End Sub

    ''' <summary>A payment method of the panel: its name is shown and, with one chosen, the sale can be finished.</summary>
    Private Sub BCobrarTactil_Click(ByVal sender As Object, ByVal boton As PanelTactil.ObjetoPanel)
        lblNomFPago.Text = boton.TextoBoton
        lblNomFPago.Tag = CInt(boton.Valor)
        _paymentMethodName = boton.TextoBoton
        tmrFormasPago.Enabled = False
        lblNomFPago.Visible = True
        cmdTerminarVenta.Visible = True
        ActualizarCambio()
    End Sub

    ''' <summary>
    ''' Records the sale: its lines and header become invoice numFactura (next of FacturasABono), the
    ''' open sale is removed, and the ticket goes to the printer when tickets are printed.
    ''' </summary>
    Private Sub FinalizarVenta()
        Dim entrega As Double = If(IsNumeric(txtEntrega.Text), CDbl(txtEntrega.Text), 0) + _importeTarjetasRegalo + _importeValesDescuento
        If Not _isTicketPending AndAlso entrega < _totalAmount Then entrega = _totalAmount
        Dim ultimo As Object = AppState.Database.ConsultaBD_Rapida("SELECT MAX(IdFactura) FROM FacturasABono", 0)
        Dim numFactura As Long = If(ultimo Is Nothing OrElse IsDBNull(ultimo), 0, CLng(ultimo)) + 1
        Dim venta As New Caja.Venta With {.trabajador = If(_empleado, New AppState.CajaInfo), .Forma_Pago = _paymentMethodName,
                                          .visa = _paymentMethodName IsNot Nothing AndAlso _paymentMethodName.ToUpper.Contains("TARJETA")}
        Dim tarjeta As Double = If(venta.visa, _totalAmount, 0)
        venta.GrabarDetalle_Factura(AppState.Database, numFactura, _saleNumber, False, _customerName, venta.trabajador.codigo, False)
        venta.GrabarCabecera_Factura(AppState.Database, AppState.IdCaja, numFactura, _saleNumber, CStr(lblNomFPago.Tag), tarjeta, False,
                                     _isTicketPending, _saleDate, txtObsVenta.Text, If(_isTicketPending, entrega, _totalAmount), optBoleta.Checked)
        ' What was handed in, by kind, for the payment lines of the ticket (document type 0, a sale).
        Dim vales As Double = _importeTarjetasRegalo + _importeValesDescuento
        Using cmd As New OleDbCommand("INSERT INTO FormasPago (tipoDocumento, numDocumento, total_efectivo, total_cheques, total_tarjeta, total_otros, total_vale) VALUES (0, ?, ?, 0, ?, 0, ?)", AppState.Database.conexion)
            cmd.Parameters.AddWithValue("?", numFactura)
            cmd.Parameters.AddWithValue("?", If(venta.visa, 0, entrega - vales))
            cmd.Parameters.AddWithValue("?", If(venta.visa, entrega - vales, 0))
            cmd.Parameters.AddWithValue("?", vales)
            cmd.ExecuteNonQuery()
        End Using
        venta.BorrarDetalle_Factura_Temp(AppState.Database, _saleNumber)
        venta.BorrarCabecera_Factura_Temp(AppState.Database, _saleNumber)
        NumFacturaCobrada = numFactura
        _entregaCobrada = entrega
        _totalCobrado = _totalAmount
        _devolucion = If(_isTicketPending, 0, entrega - _totalAmount)
        If chk_Cajetin.Checked Then AppState.AbrirCajon()
        If chkImprimirTicket.Checked Or ImprimirFactura Then AppState.ImprimirTicketVenta(numFactura, entrega, _devolucion)
    End Sub

    ''' <summary>The on-screen keys write into the amount box in use ("C" empties it).</summary>
    Private Sub EscribirTeclado(ByVal boton As Object)
        Dim caja As TextBox = If(_paymentAmountTextBox, txtEntrega)
        If boton.Text = "C" Then
            caja.Text = ""
        Else
            caja.Text &= boton.Text
        End If
        caja.Focus()
        caja.SelectionStart = caja.Text.Length
    End Sub

#Region "Entrega"
    Private Sub txtEntrega_TextChanged(sender As Object, e As EventArgs) Handles txtEntrega.TextChanged
        If txtEntrega.Text = "" OrElse IsNumeric(txtEntrega.Text) Then ActualizarCambio()
    End Sub

    ''' <summary>Figures only; Enter finishes the sale once it can be finished.</summary>
    Private Sub txtEntrega_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEntrega.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            If cmdTerminarVenta.Visible Then CompletarCobroClick(cmdTerminarVenta, e)
        Else
            e.KeyChar = New Comprobaciones.Comprobaciones().textoNumerico(e.KeyChar, txtEntrega, AppState.NumberFormat)
        End If
    End Sub

    Private Sub CajaConFoco(sender As Object, e As EventArgs) Handles txtEntrega.GotFocus, txtEntrega.Click, txtObsAlbaran.GotFocus, txtObsVenta.GotFocus
        If sender Is txtEntrega Then _paymentAmountTextBox = txtEntrega
        sender.BackColor = AppState.FocusColor
        sender.SelectAll()
    End Sub

    Private Sub CajaSinFoco(sender As Object, e As EventArgs) Handles txtEntrega.LostFocus, txtObsVenta.LostFocus
        sender.BackColor = Color.White
    End Sub

    ''' <summary>"Total recibido": the customer hands in exactly the total.</summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        txtEntrega.Text = CStr(_totalAmount - _importeTarjetasRegalo - _importeValesDescuento)
    End Sub

    ''' <summary>"Confirmar" finishes the sale, as the finish button does.</summary>
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        If cmdTerminarVenta.Visible Then CompletarCobroClick(cmdTerminarVenta, e)
    End Sub

    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        AppState.AbrirCajon()
    End Sub

    ''' <summary>The amount typed is paid with a gift card (or a discount voucher) and counts as handed in.</summary>
    Private Sub cmdEntregaTarjetaRegalo_Click(sender As Object, e As EventArgs) Handles cmdEntregaTarjetaRegalo.Click, cmdEntregaValeDescuento.Click
        If Not IsNumeric(txtEntrega.Text) OrElse CDbl(txtEntrega.Text) <= 0 Then Return
        If sender Is cmdEntregaTarjetaRegalo Then
            _numTarjetasRegalo += 1
            _importeTarjetasRegalo += CDbl(txtEntrega.Text)
        Else
            _numValesDescuento += 1
            _importeValesDescuento += CDbl(txtEntrega.Text)
        End If
        Label14.Text = FormatNumber(_importeTarjetasRegalo + _importeValesDescuento, AppState.NumberFormat)
        frValeDesc.Visible = True
        txtEntrega.Text = ""
    End Sub

    ''' <summary>While no payment method is chosen its prompt blinks.</summary>
    Private Sub tmrFormasPago_Tick(sender As Object, e As EventArgs) Handles tmrFormasPago.Tick
        lblNomFPago.Visible = Not lblNomFPago.Visible
    End Sub

    ''' <summary>A ticket for the generic customer leaves the customer's name off.</summary>
    Private Sub chkTicketClienteGenerico_CheckedChanged(sender As Object, e As EventArgs) Handles chkTicketClienteGenerico.CheckedChanged
        lblNomCliente.Visible = Not chkTicketClienteGenerico.Checked And _customerName <> ""
    End Sub
#End Region

End Class
