' Fills the invoice form with the data of the client whose id is in cliSeleccionado, read as one
' row through conObtenerInfoCliente. The billing, delivery and contact labels are filled first,
' then the IRPF and recargo fields, then the discount frame. Each discount condition writes the
' same lblInfoDescuento, so when several apply, the one run last decides the shown text. After a
' row is read, tmrMensajeCliente is enabled, but it is switched off again whenever the discount
' frame ends up visible. With no client selected, only lblGenerico is shown.
Partial Public Class frmFactura
    Inherits System.Windows.Forms.Form

    Private Sub cargarFacturacionClienteFranquicia()
        If cliSeleccionado > 0 Then
            ' When idCliente is positive, its digits, followed by tienda's if that is positive,
            ' are appended right after each table name. For example, idCliente 12 and tienda 3
            ' turn "clientes" into "clientes123".
            Dim sSubconsulta1 As String = ""
            If conObtenerInfoCliente.idCliente > 0 Then
                sSubconsulta1 = sSubconsulta1 & "" & CStr(conObtenerInfoCliente.idCliente)
                If conObtenerInfoCliente.tienda > 0 Then sSubconsulta1 = sSubconsulta1 & "" & CStr(conObtenerInfoCliente.tienda)
            End If
            Dim sSubconsulta2 As String = ""
            If conObtenerInfoCliente.idCliente > 0 Then
                sSubconsulta2 = sSubconsulta2 & "" & CStr(conObtenerInfoCliente.idCliente)
                If conObtenerInfoCliente.tienda > 0 Then sSubconsulta2 = sSubconsulta2 & "" & CStr(conObtenerInfoCliente.tienda)
            End If
            Dim sConsulta As String = "SELECT clientes.*, DescDepartamento FROM clientes" & sSubconsulta1 & _
            " LEFT OUTER JOIN departamentos ON clientes.idDepartamento = departamentos.id" & sSubconsulta2 & _
            " WHERE clientes.id = " & CStr(cliSeleccionado)
            ' The same suffix is added once more at the end of the WHERE clause, after the
            ' selected client's id.
            If conObtenerInfoCliente.idCliente > 0 Then
                sConsulta = sConsulta & "" & CStr(conObtenerInfoCliente.idCliente)
                If conObtenerInfoCliente.tienda > 0 Then sConsulta = sConsulta & "" & CStr(conObtenerInfoCliente.tienda)
            End If
            Dim dtDatosCliente As DataTableReader = conObtenerInfoCliente.ConsultaBD_DataTableReader(sConsulta)
            If dtDatosCliente.Read Then
                ' IIf evaluates both branches, but reading the column only returns DBNull and
                ' never fails, so NULL columns become empty strings.
                lblNomCliente.Text = IIf(IsDBNull(dtDatosCliente("Nombre")), "", dtDatosCliente("Nombre"))
                lblTitulo.Text = ValidarDato(lblNomCliente.Text, IIf(IsDBNull(dtDatosCliente("Razonsocial")), "", dtDatosCliente("Razonsocial")), IIf(IsDBNull(dtDatosCliente("apellidos")), "", dtDatosCliente("apellidos")))
                Me.Text = lblTitulo.Text

                'Cargar los datos de facturación del cliente
                Label27.Text = lblNomCliente.Text
                lblDirFact.Text = IIf(IsDBNull(dtDatosCliente("direfac")), "", dtDatosCliente("direfac"))
                lblPobFact.Text = IIf(IsDBNull(dtDatosCliente("ciudadfac")), "", dtDatosCliente("ciudadfac"))

                lblProvFact.Text = IIf(IsDBNull(dtDatosCliente("provinciafac")), "", dtDatosCliente("provinciafac"))

                lblDirEntrega.Text = IIf(IsDBNull(dtDatosCliente("direccione")), "", dtDatosCliente("direccione"))
                lblPobEntrega.Text = IIf(IsDBNull(dtDatosCliente("ciudade")), "", dtDatosCliente("ciudade"))
                lblProvEntrega.Text = IIf(IsDBNull(dtDatosCliente("provinciae")), "", dtDatosCliente("provinciae"))

                lblCif.Text = IIf(IsDBNull(dtDatosCliente("nifproveedor")), "", dtDatosCliente("nifproveedor"))
                Label24.Text = lblCif.Text

                lblTelefono.Text = IIf(IsDBNull(dtDatosCliente("telefono")), "", dtDatosCliente("telefono"))
                Label20.Text = lblTelefono.Text

                lblEmail.Text = IIf(IsDBNull(dtDatosCliente("Email")), "", dtDatosCliente("Email"))
                lblCPFact.Text = IIf(IsDBNull(dtDatosCliente("codpostalfac")), "", dtDatosCliente("codpostalfac"))
                lblPaisFact.Text = IIf(IsDBNull(dtDatosCliente("paisfac")), "", dtDatosCliente("paisfac"))
                lblMovil.Text = IIf(IsDBNull(dtDatosCliente("movil")), "", dtDatosCliente("movil"))
                'Se oculta el IRPF si no está activo, en caso de facturación se verifica si el cliente está exento de IRPF
                frIrpfREquiv.Visible = CInt(gbIRPFActivo)
                chkIRPF.Visible = CInt(gbIRPFActivo)
                lblValIRPF.Text = "0"
                txtIrpf.Text = "0"
                lblValREquiv.Text = "0"
                txtREquiv.Text = "0"
                ' Only in state "FC" are the client's stored IRPF and recargo percentages loaded.
                ' A positive IRPF rate forces its controls visible even when IRPF is globally
                ' inactive.
                If gsEstadoFact = "FC" Then
                    If dtDatosCliente("porcentajeIRPF") > 0 Then
                        chkIRPF.Visible = True
                        chkIRPF.Checked = True
                        txtIrpf.Text = dtDatosCliente("porcentajeIRPF")
                        frIrpfREquiv.Visible = True
                    End If

                    chkREquiv.Visible = True
                    If dtDatosCliente("porcentajeRE") > 0 Then
                        chkREquiv.Checked = True
                        txtREquiv.Text = dtDatosCliente("porcentajeRE")
                    End If
                End If
                tmrMensajeCliente.Enabled = True

                'Se oculta el Descuento si no está activo, en caso de facturación se verifica si el cliente está exento
                frDescuento.Visible = gbDescActivo
                lblInfoDescuento.Text = ""
                cmdAplicarDescuento.Visible = False

                ' The width formula makes the label run to the right edge of the hidden
                ' cmdAplicarDescuento. Branches that keep the button visible stop the label at the
                ' button's left edge instead.
                If dtDatosCliente("Exentoiva") = True Then
                    lblInfoDescuento.Text = "Cliente está exento de IVA."
                    lblInfoDescuento.Width = cmdAplicarDescuento.Left + cmdAplicarDescuento.Width - lblInfoDescuento.Left
                    frDescuento.Visible = gbDescActivo
                    cmdAplicarDescuento.Visible = False
                    descPermitido = True
                End If

                'Si el cliente tiene un descuento en los datos fiscales, se muestra y habilita la entrada de datos para el descuento. 
                If dtDatosCliente("descuento") > 0 Then
                    lblInfoDescuento.Text = "El cliente tiene un " & dtDatosCliente("descuento") & " % de descuento."
                    lblInfoDescuento.Width = cmdAplicarDescuento.Left - lblInfoDescuento.Left
                    frDescuento.Visible = gbDescActivo
                    descFinalVenta = dtDatosCliente("descuento")
                    cmdAplicarDescuento.Visible = gbDescActivo
                End If

                'Si el cliente tiene bono, se muestra y habilita la entrada de datos para el descuento.
                If IsDBNull(dtDatosCliente("tipo_venta")) = False Then
                    If dtDatosCliente("tipo_venta") > 0 Then
                        lblInfoDescuento.Text = "El cliente tiene bono activo. " & Principal.devBonoActivoCliente(conObtenerInfoCliente, CLng(dtDatosCliente("tipo_venta")))
                        idBonoActivoCliente = dtDatosCliente("tipo_venta")
                        lblInfoDescuento.Width = cmdAplicarDescuento.Left - lblInfoDescuento.Left
                        frDescuento.Visible = gbDescActivo
                        descFinalVenta = 0
                        cmdAplicarDescuento.Visible = gbDescActivo
                    End If
                End If

                ' This condition repeats the one above and overwrites the text set by the discount
                ' or bonus steps. For an IVA-exempt client, the line after the next check wins,
                ' because it runs last.
                If dtDatosCliente("Exentoiva") = True Then
                    lblInfoDescuento.Text = "El cliente tiene un bono sin cargo de la revisión. "
                    lblInfoDescuento.Width = cmdAplicarDescuento.Left + cmdAplicarDescuento.Width - lblInfoDescuento.Left
                    frDescuento.Visible = gbDescActivo
                    cmdAplicarDescuento.Visible = False
                End If

                If dtDatosCliente("Exentoiva") = True Then
                    lblInfoDescuento.Text = "El cliente tiene un bono revisión + Mini cambio de aceite sin cargo."
                    lblInfoDescuento.Width = cmdAplicarDescuento.Left + cmdAplicarDescuento.Width - lblInfoDescuento.Left
                    frDescuento.Visible = gbDescActivo
                    cmdAplicarDescuento.Visible = False
                End If

                ' While the discount frame shows, the client message timer enabled above is turned
                ' off again.
                If frDescuento.Visible = True Then
                    tmrMensajeCliente.Enabled = False
                End If
            End If
            ' These steps run whether or not a row was found. They close the client search list
            ' and show the billing and shipping buttons.
            txtBuscaCliente.Text = ""
            lbClientes.Visible = 0
            cmdDatosFact.Visible = True
            cmdDatosEnvio.Visible = True
            ' Calls the handler as if the billing-data button had been clicked, passing no event
            ' arguments.
            opcionEditFacCliente(cmdDatosFact, Nothing)
            txtBuscaCliente.Text = ""
            frInfoVenta.Visible = True
            tmrResalto.Enabled = True
            ' blseleccionando and the highlight timer are set before cargarCredito runs, which is
            ' the last step.
            blseleccionando = True
            cargarCredito()
        Else
            ' The generic label is placed at fixed offsets of 130 and 230 from the billing-data
            ' frame's corner.
            lblGenerico.Top = frDatosFactCliente.Top + 130
            lblGenerico.Left = frDatosFactCliente.Left + 230
            lblGenerico.Visible = True
        End If
    End Sub

End Class
