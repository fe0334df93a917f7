' Runs the cash-register form's free-product panel and a few small form handlers. Opening the
' panel resets its fields. Key presses filter numeric input, and Enter accepts. Text changes
' recompute the total. Accepting validates the fields, sells one line through Venta, and restores
' the touch or classic item panel. The other handlers keep the clock, the supplier/section filter
' flag in AppState and the observations box styling in step. The sale-type slider sets
' AppState.DefaultSaleType, writes the choice to the devolucion table, and swaps the
' _activeTypeLabel that the blink timer toggles.
Imports System.Data.OleDb
Imports Utilidades
Imports Comprobaciones.Comprobaciones
Imports Redimensionar.Redimensionar
Imports Agenda
Imports Caja.Lookup

Imports PermisosEmpleado
Imports PanelTactil.PanelTactil.clsBoton

Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form

#Region "Privados"

    Private Sub OpenFreeProductPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLibre.Click
        ' Switches to free-product pricing and hides every other item panel. Defaults are written
        ' with a comma decimal separator: quantity 1 and all amounts zero.
        AppState.PriceMode = cla_ProductosLibres
        ResizeSideButtons(CType(sender, Button))
        frProductoLibre.Visible = True
        fr_ItemsTactil.Visible = False
        fr_ItemsClasica.Visible = False
        frCodBarras.Visible = False
        txtDescripcionProdLibre.Text = ""
        txtCantidadProdLibre.Text = "1"
        txtPrecioUnitarioProdLibre.Text = "0,00"
        txtImpuestoProdLibre.Text = "0,00"
        txtTotalProdLibre.Text = "0,00"
        txtDescripcionProdLibre.Focus()
    End Sub

    Private Sub HandleFreeProductKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrecioUnitarioProdLibre.KeyPress, txtCantidadProdLibre.KeyPress, txtImpuestoProdLibre.KeyPress
        ' Enter in any of the three numeric boxes runs the accept handler directly, with no button
        ' click. Any other key is replaced by whatever textoNumerico returns for
        ' AppState.NumberFormat.
        If (e.KeyChar = ControlChars.Cr) Then
            AcceptFreeProduct(cmdAceptarProductoLibre, New System.EventArgs())
        Else
            Dim objcomprobaciones As New Comprobaciones.Comprobaciones
            e.KeyChar = objcomprobaciones.textoNumerico(e.KeyChar, sender, AppState.NumberFormat)
        End If
    End Sub

    Private Sub RecalculateFreeProductTotal(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrecioUnitarioProdLibre.TextChanged, txtCantidadProdLibre.TextChanged, txtImpuestoProdLibre.TextChanged
        Dim precioUnitario As Double = 0
        Dim descuento As Double = 0
        Dim Impuesto As Double = 0
        ' Despite the names, precioUnitario receives the quantity and descuento receives the unit
        ' price. Each text is converted to Double by implicit conversion, and an empty box counts
        ' as zero.
        If txtCantidadProdLibre.Text.Length > 0 Then precioUnitario = txtCantidadProdLibre.Text
        If txtPrecioUnitarioProdLibre.Text.Length > 0 Then descuento = txtPrecioUnitarioProdLibre.Text
        If txtImpuestoProdLibre.Text.Length > 0 Then Impuesto = txtImpuestoProdLibre.Text

        Dim esta_correcta As Boolean = True

        ' A quantity over 9999 is rejected only when the quantity box raised the event. Resetting
        ' the box to "0,00" fires TextChanged again, and that pass recomputes the total with
        ' quantity zero.
        If sender.Name = "txtCantidadProdLibre" Then
            If precioUnitario > 9999 Then
                esta_correcta = False
                txtCantidadProdLibre.Text = "0,00"
                txtCantidadProdLibre.SelectAll()
            End If
        End If

        If esta_correcta Then
            Dim total As Double
            Dim precio_con_Impuesto As Double
            ' When prices exclude tax, the amount from ObtenerValorImpuesto is added to the price
            ' before rounding; otherwise the price is used as entered. For example, price 10 with
            ' a returned tax of 2.1 gives 12.1; with quantity 2 the total becomes 24.2.
            precio_con_Impuesto = redondear(descuento + IIf(AppState.IncludesTax = False, AppState.ItemLookup.ObtenerValorImpuesto(AppState.IncludesTax, descuento, Impuesto), 0), AppState.NumberFormat, MidpointRounding.AwayFromZero)
            total = precioUnitario * precio_con_Impuesto
            txtTotalProdLibre.Text = total
        End If

    End Sub

    Private Sub AcceptFreeProduct(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptarProductoLibre.Click
        If ValidateFreeProduct() Then
            ' The line uses cla_Libre as its code and both type fields, with the typed price and
            ' tax. The quantity is not stored in the line but passed separately to Venta.
            Dim objProducto As New AppState.SaleLine(CStr(cla_Libre), "", txtDescripcionProdLibre.Text, "", "", CDbl(txtPrecioUnitarioProdLibre.Text), 0, CDbl(txtImpuestoProdLibre.Text), 0, cla_Libre, cla_Libre)
            Venta(objProducto, False, CDbl(txtCantidadProdLibre.Text))
            frProductoLibre.Visible = False
            ' Restores the item panel that matches the current touch or classic mode. It then
            ' refreshes visibility as if the products button had been clicked.
            If AppState.CurrentMode = cla_Tactil Then
                fr_ItemsTactil.Visible = True
                fr_ItemsClasica.Visible = False

            Else
                fr_ItemsTactil.Visible = False
                fr_ItemsClasica.Visible = True

            End If
            RefreshVisibility(cmdProductos, New System.EventArgs())
        End If

    End Sub

    Private Function ValidateFreeProduct() As Boolean
        ' Fields are checked in order: description, quantity, price, tax. Only the first empty one
        ' shows an error (MsgBox style 16) and gets focus. Only emptiness is checked here; the key
        ' filter handles content.
        Dim continuar As Boolean = False
        If txtDescripcionProdLibre.Text.Length > 0 Then
            If txtCantidadProdLibre.Text.Length > 0 Then
                If txtPrecioUnitarioProdLibre.Text.Length > 0 Then
                    If txtImpuestoProdLibre.Text.Length > 0 Then
                        continuar = True
                    Else
                        MsgBox(m_err_caja, 16, m_err_TextoVacio)
                        txtImpuestoProdLibre.Focus()
                    End If
                Else
                    MsgBox(m_err_PrecioVacio, 16, m_err_TextoVacio)
                    txtPrecioUnitarioProdLibre.Focus()
                End If
            Else
                MsgBox(m_err_CantidadVacia, 16, m_err_TextoVacio)
                txtCantidadProdLibre.Focus()
            End If
        Else
            MsgBox(m_err_DescripcionVacio, 16, m_err_TextoVacio)
            txtDescripcionProdLibre.Focus()
        End If
        Return continuar
    End Function

    Private Sub SetTransparentBackground(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label2.Paint, lbl_Empleado.Paint, Label34.Paint, Label35.Paint, txtImpuesto.Paint
        ' Runs on every paint of the listed controls and uses late binding on sender to force a
        ' transparent background.
        sender.BackColor = Color.Transparent
    End Sub

    Private Sub UpdateClock(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrHora.Tick
        lblHora.Text = Date.Now.ToShortTimeString
    End Sub

    Private Sub ShowSectionsFilter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFiltroSecciones.Click
        panelProveedores.Visible = False
        panelSecciones.Visible = True
        cmdFiltroSecciones.BackColor = AppState.ActiveButtonColor

        ' The section filter corresponds to filtroProductos being False. cmdFiltro_Click runs only
        ' when the flag actually changes, so repeated clicks on the same filter do not re-run it.
        If AppState.filtroProductos Then
            AppState.filtroProductos = False
            AppState.cmdFiltro_Click(AppState.filtroProductos)
        End If
    End Sub

    Private Sub ShowSuppliersFilter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFiltroProveedor.Click
        panelProveedores.Visible = True
        panelSecciones.Visible = False
        cmdFiltroProveedor.BackColor = AppState.ActiveButtonColor

        ' The supplier filter is the True state of the same flag. As with sections,
        ' cmdFiltro_Click is called only on a change.
        If AppState.filtroProductos = False Then
            AppState.filtroProductos = True
            AppState.cmdFiltro_Click(AppState.filtroProductos)
        End If

    End Sub

    Private Sub OnPanelPaintEmpty(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles fr_cabecera.Paint, Panel1.Paint, frIrCobroFacturas.Paint, panelSecciones.Paint

    End Sub


    Private Sub HighlightObservations(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtObservaciones.GotFocus
        ' Selecting all the text on focus lets typing replace the existing observations. The
        ' LostFocus handler restores the white background.
        txtObservaciones.BackColor = AppState.colorSeleccionadoTransparent
        txtObservaciones.SelectAll()
    End Sub

    Private Sub ResetObservationsBackground(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtObservaciones.LostFocus
        txtObservaciones.BackColor = Color.White
    End Sub

    Private Sub SetDebtTimerInterval(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Only the timer's interval (500 ms) changes; it is neither started nor stopped here.
        tmrfinDeuda.Interval = 500
    End Sub

    Function CompruebaExistenFormasPago() As Boolean
        Dim existen As Boolean = False
        Dim sSQL As String
        ' COUNT on a column skips NULL nombre_pago rows, so only named payment methods count. The
        ' result is True only when that count is above zero. The reader is closed before
        ' returning.
        sSQL = "select count(nombre_pago) as contador_formapago from formasPago;"
        Dim dr As OleDbDataReader
        dr = AppState.Database.ConsultaBD(sSQL)
        If dr.Read Then
            If IsDBNull(dr.Item("contador_formapago")) = False Then
                If dr.Item("contador_formapago") > 0 Then
                    existen = True
                End If
            End If
        End If
        dr.Close()
        Return existen
    End Function

    Private Sub BlinkActiveTypeLabel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrModoVenta.Tick

        ' Each tick increments the counter and swaps the selected label between the active button
        ' colour and the panel colour, which makes it blink.
        _blinkCounter += 1
        Dim colorfondo As Color = AppState.ActiveButtonColor

        'hace brillar el label del tipo de venta seleccionado
        If _activeTypeLabel.BackColor = colorfondo Then
            _activeTypeLabel.BackColor = ChildPanel.BackColor
        Else
            _activeTypeLabel.BackColor = colorfondo
        End If
    End Sub

    Private Sub OnSaleTypeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles slTipoVenta.Scroll
        ' The previously active label is cleared first, so only the newly chosen label blinks.
        ' Slider positions 0 to 3 map to quote, delivery note, receipt and invoice. Position 2
        ' becomes a ticket receipt under ModoTPV; otherwise it behaves like 3. Any other value
        ' leaves the type and label unchanged, yet still writes to the table.
        _activeTypeLabel.BackColor = Color.Transparent
        Select Case slTipoVenta.Value
            Case 0
                AppState.DefaultSaleType = cod_presupuesto
                ChildPanel.BackColor = Color.FromArgb(110, 95, 186)
                _activeTypeLabel = lblPresupuesto
            Case 1
                AppState.DefaultSaleType = cod_albaran
                ChildPanel.BackColor = Color.FromArgb(123, 144, 198)
                _activeTypeLabel = lblAlbaran
            Case 2
                AppState.DefaultSaleType = cod_boleta
                If AppState.ModoTPV Then
                    AppState.DefaultSaleType = cod_boletaTicket
                    ChildPanel.BackColor = Color.YellowGreen
                    _activeTypeLabel = lblBoleta
                Else
                    ChildPanel.BackColor = AppState.colorFondoFactura
                    _activeTypeLabel = lblFactura
                End If
            Case 3
                AppState.DefaultSaleType = cod_boleta
                ChildPanel.BackColor = AppState.colorFondoFactura
                _activeTypeLabel = lblFactura
        End Select

        ' Neither update has a WHERE clause, so every row of devolucion is affected. id_tipoventa
        ' stores the slider position, not the sale-type code.
        AppState.Database.GrabacionBD("Update devolucion set tiva=null")

        'grabar que tipo de documento se va generar(tickets, facturas)
        AppState.Database.GrabacionBD("Update devolucion set id_tipoventa='" & CStr(slTipoVenta.Value) & "'")

        ' The gift-card button is shown only for the two receipt types (cod_boleta and
        ' cod_boletaTicket).
        cmdTarjetaRegalo.Visible = False

        If AppState.DefaultSaleType = cod_boleta Or AppState.DefaultSaleType = cod_boletaTicket Then
            cmdTarjetaRegalo.Visible = True
        End If


    End Sub

#End Region

End Class
