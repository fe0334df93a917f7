' Handles product selection and numeric entry on the sale form. A chosen product is either sold at
' once through Venta or parked in a text box Tag until the operator enters weight, price or
' quantity and presses Enter. Focus handlers record the focused box in _activeTextBox, and the
' on-screen accept button uses it to send a simulated Enter to the matching key handler. The
' per-kilo or total-price choice is saved to a local configuration table.
Imports ConexionBD
Imports Utilidades
Imports Redimensionar
Imports System.Drawing.Printing
Imports Clientes
Imports Comprobaciones
Imports PanelTactil
Imports ImpresionVentas
Imports Empleados
Imports CajaHelpers


Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Generic type 26532 shows the weight panel. The classic items frame is placed over the touch
    ''' frame's location and size, and the product is kept in txtPeso.Tag for txtPrecio_KeyPress.
    ''' Any other product goes through the code or quantity path.
    ''' </summary>
    Private Sub HandleProductSelection(ByVal producto As SaleLine)
        If producto.iTipoGenerico = 26532 Then '26532 - PONDERADO
            Me.frCodBarras.Visible = True
            ' Keeps the text typed before txtCod is overwritten with the product barcode, so it
            ' can be read as a scale code below.
            Dim c As String = Me.txtCod.Text
            Me.txtCod.Text = producto.sCodBarras
            Me.fr_ItemsClasica.Visible = True
            Me.fr_ItemsClasica.Location = fr_ItemsTactil.Location
            Me.fr_ItemsClasica.Size = fr_ItemsTactil.Size

            Me.frVentaPeso.Visible = True


            ' In total-price mode the price starts at zero for the operator to type. Otherwise the
            ' list price is shown, then replaced by precioP, unformatted, when the sale client has
            ' a tariff above zero.
            If AskTotalPrice Then
                Me.txtPrecio.Text = FormatNumber("0", NumberFormat)
            Else
                Me.txtPrecio.Text = FormatNumber(producto.dPrecio, NumberFormat)
                Dim precioP As Double
                If _clienteVenta.tarifa > 0 Then
                    ItemLookup.CalcularPrecioEnTarifa(Database, _clienteVenta.tarifa, producto.iID_C_Productos, PriceMode, 0, 0, precioP)
                    Me.txtPrecio.Text = precioP

                End If

            End If


            Me.txtPeso.Tag = producto
            Me.txtPeso.Text = ""
            Me.lblNomProd.Text = producto.sNombre

            Me.txtPeso.Focus()
            ' A code longer than 8 characters is read as a scale label. From the 9th character on
            ' it is the weight in thousandths: "1234567801250" gives "01250", which becomes 1.25.
            ' The price is then asked as a total, and Enter is simulated on txtPrecio to finish
            ' the line. A non-numeric tail makes CDbl throw.
            If IsDecimalInput And c.Length > 8 Then 'Lee balanza. si se ha activado balanza
                Me.txtPeso.Text = CDbl(Mid(c, 9)) / 1000
                AskTotalPrice = True
                Me.txtPrecio_KeyPress(Me.txtPrecio, New KeyPressEventArgs(ControlChars.Cr))
            Else
                Me.txtPeso.Text = ""
                Me.txtPeso.Focus()
            End If


        Else
            ' In "Cod:" mode with AskQuantity, the product waits in txtCantidad.Tag for
            ' HandleQuantityKeyPress. Without AskQuantity it sells 1 unit and clears the code.
            ' Other modes sell 1 unit and leave txtCod as it is.
            If CurrentMode = "Cod:" Then
                If AskQuantity Then
                    Me.txtCantidad.Text = ""
                    Me.txtCantidad.Tag = producto
                    Me.txtCantidad.Visible = True
                    Me.lblCant.Visible = True
                    Me.lblNomProd.Text = producto.sNombre
                    Me.txtCantidad.Focus()
                Else
                    Venta(producto, False, 1)
                    Me.txtCod.Text = ""
                    Me.lblNomProd.Text = ""
                End If
            Else
                Venta(producto, False, 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only txtCod becomes _inputBox, but every listed box becomes _activeTextBox. SelectAll lets
    ''' the next keystroke replace the old value.
    ''' </summary>
    Private Sub CaptureTextBox(ByVal sender As Object, ByVal e As EventArgs) Handles txtCod.GotFocus, txtPrecio.GotFocus, txtPeso.GotFocus, txtCantidadProdLibre.GotFocus, txtDescripcionProdLibre.GotFocus, txtImpuestoProdLibre.GotFocus, txtPrecioUnitarioProdLibre.GotFocus
        If sender.Name = "txtCod" Then _inputBox = sender
        _activeTextBox = sender   '13/04/2011
        sender.BackColor = FocusColor
        sender.SelectAll()
    End Sub

    Private Sub SetWhiteBackground(ByVal sender As Object, ByVal e As EventArgs) Handles txtCod.LostFocus, txtPrecio.LostFocus, txtPeso.LostFocus, txtCantidadProdLibre.LostFocus, txtDescripcionProdLibre.LostFocus, txtImpuestoProdLibre.LostFocus, txtPrecioUnitarioProdLibre.LostFocus
        sender.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' A missing Tag means no product is waiting. The warning says "importe" or "cantidad"
    ''' depending on PriceMode.
    ''' </summary>
    Private Sub HandleQuantityKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCantidad.KeyPress
        If txtCantidad.Tag Is Nothing Then
            MsgBox("Seleccione un producto antes de introducir " & IIf(PriceMode = "1", "el importe", "la cantidad"), , "Aviso")
            Exit Sub
        End If
        If e.KeyChar = Convert.ToChar(System.Windows.Forms.Keys.Return) Then
            If Me.txtCantidad.Text.Length > 0 Then
                Venta(txtCantidad.Tag, False, CDbl(txtCantidad.Text))
                txtCod.Text = ""
                Me.lblCant.Visible = True : txtCantidad.Visible = True
                ' Clearing the Tag makes a second Enter hit the warning instead of selling the
                ' product again.
                txtCantidad.Tag = Nothing
                Me.lblNomProd.Text = "" : Me.txtCod.Focus()
            End If
        Else
            ' For keys other than Enter, the character returned by ComprobarSoloNumerosDecimales
            ' replaces the key pressed.
            Dim c As New Comprobaciones.Comprobaciones()
            e.KeyChar = c.ComprobarSoloNumerosDecimales(e.KeyChar, txtCantidad)
        End If
    End Sub

    ''' <summary>
    ''' txtCantidad is not in the CaptureTextBox list, so it sets _activeTextBox here itself.
    ''' </summary>
    Private Sub OnQuantityEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCantidad.GotFocus
        _activeTextBox = txtCantidad
        txtCantidad.BackColor = FocusColor
        txtCantidad.SelectAll()
    End Sub

    Private Sub OnQuantityLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCantidad.LostFocus
        txtCantidad.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Touch keypad digits go to EscribirTeclado with the pressed button.
    ''' </summary>
    Private Sub OnTouchKeyClick(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Button12.Click, Button9.Click, Button10.Click, Button11.Click, Button6.Click, Button7.Click, Button8.Click, Button13.Click, Button15.Click, Button16.Click, Button17.Click, Button18.Click
        EscribirTeclado(sender)
    End Sub

    Private Sub OnQuantityVisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCantidad.VisibleChanged
        Me.Label37.Visible = Me.txtCantidad.Visible
    End Sub

    Private Sub FocusCodeIfSelected(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If CurrentMode = "Cod:" Then
            Me.txtCod.Focus()
        End If
    End Sub
    Private Sub RouteKeyPress(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAceptarNum.Click
        'Simular INTRO
        Dim c As System.Windows.Forms.KeyPressEventArgs = New KeyPressEventArgs(Convert.ToChar(System.Windows.Forms.Keys.Enter))
        ' If no box has had focus yet, or the active box has an unlisted name, the button does
        ' nothing.
        If IsNothing(_activeTextBox) = False Then
            Select Case _activeTextBox.Name
                Case "txtCod"
                    OnCodeKeyPress(_activeTextBox, c)
                Case "txtCantidad"
                    HandleQuantityKeyPress(_activeTextBox, c)
                Case "txtPrecio"
                    txtPrecio_KeyPress(_activeTextBox, c)
                Case "txtPeso"
                    ' Enter on the weight box moves on to the price box, so the weighed line is
                    ' finished by the price handler.
                    _activeTextBox = txtPrecio
                    txtPrecio_KeyPress(_activeTextBox, c)
            End Select
        End If
    End Sub

    Private Sub txtCantidad_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCantidad.TextChanged

    End Sub
    Private Sub OnPricingOptionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPXKilo.CheckedChanged, optPTotal.CheckedChanged
        ' Ignored unless a sale is open. Per-kilo mode rebuilds the price from the product kept in
        ' txtPeso.Tag, using the same tariff rule as selection. The choice is then saved.
        If Me._isSaleOpen Then
            If Me.optPXKilo.Checked Then
                AskTotalPrice = False
                Dim producto As SaleLine = Me.txtPeso.Tag
                Me.txtPrecio.Text = FormatNumber(producto.dPrecio, NumberFormat)
                If _clienteVenta.tarifa > 0 Then
                    Dim precioP As Double
                    ItemLookup.CalcularPrecioEnTarifa(Database, _clienteVenta.tarifa, producto.iID_C_Productos, PriceMode, 0, 0, precioP)
                    Me.txtPrecio.Text = precioP
                End If
            Else
                AskTotalPrice = True
                Me.txtPrecio.Text = FormatNumber("0", NumberFormat)
            End If
            ModificarPedirPrecioTotal(AskTotalPrice)
        End If
    End Sub
    ''' <summary>
    ''' The chosen mode is stored as the key name, and valor stays empty.
    ''' </summary>
    Sub ModificarPedirPrecioTotal(ByVal pide As Boolean)
        Dim sTipo As String = "PedirPrecioKilo"
        If pide Then sTipo = "PedirPrecioTotal"

        Dim valor As String = ""

        ' Deleting both mode keys before inserting keeps a single row. The key name itself records
        ' the chosen mode.
        Database.Delete_BD_Local("C_ConfiguracionCampos", "sTabla IN ('PedirPrecioKilo', 'PedirPrecioTotal')")
        ' sTipo is one of two fixed literals. It is written as both sTabla and sNombreCampo.
        Database.Insert_BD_Local("C_ConfiguracionCampos", "(sTabla, sNombreCampo, sValorCampo) VALUES ('" & sTipo & "', '" & sTipo & "', '" & valor & "')", "")


    End Sub
End Class
