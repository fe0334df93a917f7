' Loads a customer's billing, contact, tax and discount details into the work-order form for the
' current sale, and switches between the billing and delivery address panels. CargarDatosCliente
' runs one batched query through bd, scoped by IdVenta and by bd.IdCliente and bd.Tienda when they
' are positive. It reads only the first row of the first result set, which is the Clientes row. It
' then resets and refills the labels, the IRPF and equivalence-surcharge controls and the discount
' banner. Finally it selects the billing panel by calling cmdDatosFact_Click directly.
Partial Public Class frmOrdenTrabajo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Discount-card id taken from the customer row, set only when that id is positive.
    ''' </summary>
    Private IdFichaCliente As Long
    ''' <summary>
    ''' Fixed customer discount percentage; it is reset to 0 when a discount card applies.
    ''' </summary>
    Private valorDescuento As Double
    Private colorBDefecto As Color
    ''' <summary>
    ''' Cleared once a customer has been loaded into the form.
    ''' </summary>
    Private modoBuscaCliente As Boolean

    Private Sub CargarDatosCliente()

        ' With no sale id, no query runs and only the generic label is shown, placed 50 units
        ' inside the billing frame.
        If IdVenta > 0 Then
            Dim consulta, consultaDIR As String
            consulta = "Select Nombre, Direccion, Poblacion, Provincia, CP, Cif, Telefono, Email, Irpf, REquiv, AplicarIRPF, AplicarREquiv,Descuento, DescuentoOrden, FichaDescuento as IdFichaDescuento, BloqueadoFactura, BloqueadoPresupuesto from Clientes "
            If bd.IdCliente > 0 Then
                consulta = consulta & " Where IdCliente = " & bd.IdCliente
                ' The store filter is added only inside the customer filter, so a positive Tienda
                ' alone adds no Where clause.
                If bd.Tienda > 0 Then consulta = consulta & " and Tienda = " & bd.Tienda
            End If

            consultaDIR = "Select * from DireccionesClientes "
            If bd.IdCliente > 0 Then
                consultaDIR = consultaDIR & " Where IdCliente = " & bd.IdCliente
                If bd.Tienda > 0 Then consultaDIR = consultaDIR & " and Tienda = " & bd.Tienda
            End If

            Dim consultaVenta As String
            ' Three statements are sent in one batch, but only the first result set (Clientes) is
            ' read below.
            consultaVenta = "" & consulta & "; " & consultaDIR & "; Select  Ventas.* from Ventas with (nolock) Where IdVenta = " & IdVenta
            If bd.IdCliente > 0 Then
                consultaVenta = consultaVenta & " and Ventas.IdCliente = " & bd.IdCliente
                If bd.Tienda > 0 Then consultaVenta = consultaVenta & " and Ventas.Tienda = " & bd.Tienda
            End If
            Dim Resultado As DataTableReader = bd.ConsultaBD_DataTableReader(consultaVenta)
            'Datos cliente
            If Resultado.Read Then
                lblNomCliente.Text = IIf(IsDBNull(Resultado.Item("Nombre")), "", Resultado.Item("Nombre"))
                lblTitulo.Text = TituloFormulario(lblNomCliente.Text, "", "")
                Me.Text = lblTitulo.Text
                Label27.Text = lblNomCliente.Text
                'datos de facturacion
                lblDirFact.Text = IIf(IsDBNull(Resultado.Item("Direccion")), "", Resultado.Item("Direccion"))
                lblPobFact.Text = IIf(IsDBNull(Resultado.Item("Poblacion")), "", Resultado.Item("Poblacion"))
                lblProvFact.Text = IIf(IsDBNull(Resultado.Item("Provincia")), "", Resultado.Item("Provincia"))
                'datos de entrega
                lblDirEntrega.Text = IIf(IsDBNull(Resultado.Item("Direccion")), "", Resultado.Item("Direccion"))
                lblPobEntrega.Text = IIf(IsDBNull(Resultado.Item("Poblacion")), "", Resultado.Item("Poblacion"))
                lblProvEntrega.Text = IIf(IsDBNull(Resultado.Item("Provincia")), "", Resultado.Item("Provincia"))

                lblCif.Text = IIf(IsDBNull(Resultado.Item("Cif")), "", Resultado.Item("Cif"))
                Label24.Text = lblCif.Text
                lblTelefono.Text = IIf(IsDBNull(Resultado.Item("Telefono")), "", Resultado.Item("Telefono"))
                Label20.Text = lblTelefono.Text
                lblEmail.Text = IIf(IsDBNull(Resultado.Item("Email")), "", Resultado.Item("Email"))

                'retemcion y recargo de equivalencia
                frIrpfREquiv.Visible = False
                chkIRPF.Visible = False
                lblValIRPF.Text = ""
                txtIrpf.Text = ""
                lblValREquiv.Text = ""
                txtREquiv.Text = ""
                ' The text box is filled with the AplicarIRPF value itself, for example 15 when
                ' that column is 15.
                If Resultado.Item("AplicarIRPF") > 0 Then
                    chkIRPF.Visible = True
                    chkIRPF.Checked = True
                    txtIrpf.Text = Resultado.Item("AplicarIRPF")
                    frIrpfREquiv.Visible = True
                End If

                chkREquiv.Visible = False
                If Resultado.Item("AplicarREquiv") > 0 Then
                    chkREquiv.Visible = True
                    chkREquiv.Checked = True
                    txtREquiv.Text = Resultado.Item("AplicarREquiv")
                    frIrpfREquiv.Visible = True
                End If

                tmrMensajeCliente.Enabled = False
                frDescuento.Visible = False
                lblInfoDescuento.Text = ""
                cmdAplicarDescuento.Visible = False

                'Descuento
                If Resultado.Item("DescuentoOrden") = True Then
                    lblInfoDescuento.Text = "No se admite descuento en este cliente"
                    ' With the button hidden, the label spans to the button's right edge. For
                    ' example, Left 400, Width 100 and label Left 20 give 480; the shown-button
                    ' case below gives 380.
                    lblInfoDescuento.Width = cmdAplicarDescuento.Left + cmdAplicarDescuento.Width - lblInfoDescuento.Left
                    frDescuento.Visible = True
                    cmdAplicarDescuento.Visible = False
                End If
                If Resultado.Item("Descuento") > 0 Then
                    lblInfoDescuento.Text = "Descuento fijo aplicado en este cliente: " & Resultado.Item("Descuento") & " %"
                    lblInfoDescuento.Width = cmdAplicarDescuento.Left - lblInfoDescuento.Left
                    frDescuento.Visible = True
                    valorDescuento = Resultado.Item("Descuento")
                    cmdAplicarDescuento.Visible = True
                End If
                If IsDBNull(Resultado.Item("IdFichaDescuento")) = False Then
                    If Resultado.Item("IdFichaDescuento") > 0 Then
                        ' The card description comes from FichasDescuentos using the same bd
                        ' connection.
                        lblInfoDescuento.Text = "Descuento por NIF aplicado a este cliente: " & FichasDescuentos(bd, Resultado.Item("IdFichaDescuento"))
                        IdFichaCliente = Resultado.Item("IdFichaDescuento")
                        lblInfoDescuento.Width = cmdAplicarDescuento.Left - lblInfoDescuento.Left
                        frDescuento.Visible = True
                        valorDescuento = 0
                        cmdAplicarDescuento.Visible = True
                    End If
                End If

                If Resultado.Item("BloqueadoFactura") = True Then
                    lblInfoDescuento.Text = "DESCUENTO NO PERMITIDO EN FACTURA"
                    lblInfoDescuento.Width = cmdAplicarDescuento.Left + cmdAplicarDescuento.Width - lblInfoDescuento.Left
                    frDescuento.Visible = True
                    cmdAplicarDescuento.Visible = False
                End If

                If Resultado.Item("BloqueadoPresupuesto") = True Then
                    lblInfoDescuento.Text = "DESCUENTO NO PERMITIDO EN PRESUPUESTO"
                    lblInfoDescuento.Width = cmdAplicarDescuento.Left + cmdAplicarDescuento.Width - lblInfoDescuento.Left
                    frDescuento.Visible = True
                    cmdAplicarDescuento.Visible = False
                End If

                ' The message timer starts only when one of the discount branches made the frame
                ' visible.
                If frDescuento.Visible Then tmrMensajeCliente.Enabled = True
            End If

            txtBuscaCliente.Text = ""
            lbClientes.Visible = False
            cmdDatosFact.Visible = True
            ' Calls the handler directly to reset the button colours and show the billing panel,
            ' so billing is always the default view after loading.
            cmdDatosFact_Click(cmdDatosFact, Nothing)
            txtBuscaCliente.Text = ""

            frInfoVenta.Visible = True
            tmrResalto.Enabled = True
            modoBuscaCliente = False
            ' Runs after the panels are reset, so its checks see the freshly loaded values.
            ComprobarCamposClientes()
        Else
            lblGenerico.Top = frDatosFactCliente.Top + 50
            lblGenerico.Left = frDatosFactCliente.Left + 50
            lblGenerico.Visible = True

        End If


    End Sub

    Private Sub cmdDatosFact_Click(sender As Object, e As EventArgs) Handles cmdDatosFact.Click
        ' The active button takes colorBDefecto, and the inactive one copies cmdSalir's colour.
        cmdDatosFact.BackColor = colorBDefecto
        cmdDatosEnvio.BackColor = cmdSalir.BackColor
        frDatosFactCliente.Visible = True
        frDatosEntregaCliente.Visible = False
    End Sub

    ''' <summary>
    ''' Mirrors cmdDatosFact_Click, so exactly one of the two address frames is visible at a time.
    ''' </summary>
    Private Sub cmdDatosEnvio_Click(sender As Object, e As EventArgs) Handles cmdDatosEnvio.Click
        cmdDatosFact.BackColor = cmdSalir.BackColor
        cmdDatosEnvio.BackColor = colorBDefecto
        frDatosFactCliente.Visible = False
        frDatosEntregaCliente.Visible = True
    End Sub

End Class
