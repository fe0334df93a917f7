' Loads one client record from the clientes table into this form's controls, or falls back to
' PresentaClienteDefecto when no row matches. PresentaCliente builds the query from the form's
' codigo and the store context in cEmpresa, copies each column into a control with nulls mapped to
' empty text, -1 or False, and then derives the warning banner, the surcharge option, the
' distributor label and the credit terms from those values. It finishes by calling the form's own
' button handlers to open the default document view, and it clears cliente_en_visualizacion for
' the whole load and sets it again at the end.
Partial Public Class frmClientesDistribucion
    Inherits System.Windows.Forms.Form

    Friend Sub PresentaCliente()

        ' The flag stays False while controls are being filled and is set back to True only at the
        ' very end, on both the found and not-found paths.
        cliente_en_visualizacion = False
        Dim consulta As String = "select complementos.* " & vbCrLf & _
                            "from clientes as complementos" & vbCrLf

        ' A codigo of -1 filters on -99999 rather than -1. When that returns no rows, the Else
        ' branch shows the default client.
        If codigo = -1 Then
            consulta = consulta & " where complementos.idcliente = -99999"
        Else
            consulta = consulta & " where complementos.idcliente = " & codigo
        End If

        ' The store filter is added only when cEmpresa.idCliente is -1 or more, and the tienda
        ' condition only when tienda is -1 or more as well.
        If cEmpresa.idCliente > -1 Then
            consulta = consulta & "" & cEmpresa.idCliente
            If cEmpresa.tienda > -1 Then consulta = consulta & " and complementos.tienda = " & cEmpresa.tienda
        End If
        consulta &= ""

        Dim tabla As DataTable = cEmpresa.ConsultaBD_DataTable(consulta)
        If tabla.Rows.Count > 0 Then
            Dim fila As DataRow = cEmpresa.ConsultaBD_DataTable(consulta).Rows(0)
            ' codigo is overwritten with the idcliente of the row actually loaded.
            codigo = fila.Item("idcliente")

            txtNombre.Text = IIf(IsDBNull(fila.Item("Nombre")), "", fila.Item("Nombre"))
            txtNomComercial.Text = IIf(IsDBNull(fila.Item("nombreComercial")), "", fila.Item("nombreComercial"))
            txtCif.Text = IIf(IsDBNull(fila.Item("Cif")), "", fila.Item("Cif"))

            txtTelefono.Text = IIf(IsDBNull(fila.Item("tlfEmpresa1")), "", fila.Item("tlfEmpresa1"))
            txtMovil.Text = IIf(IsDBNull(fila.Item("movil")), "", fila.Item("movil"))
            txtEmail.Text = IIf(IsDBNull(fila.Item("email1")), "", fila.Item("email1"))
            txtWeb.Text = IIf(IsDBNull(fila.Item("web")), "", fila.Item("web"))

            txtTelefono2.Text = IIf(IsDBNull(fila.Item("tlfEmpresa2")), "", fila.Item("tlfEmpresa2"))
            ' For combo boxes, -1 is assigned when the column is null. Text boxes get "" and check
            ' boxes get False instead.
            cbZona.SelectedValue = IIf(IsDBNull(fila.Item("Zona")), -1, fila.Item("Zona"))

            txtDirFact.Text = IIf(IsDBNull(fila.Item("Direccion1")), "", fila.Item("Direccion1"))
            txtPobFact.Text = IIf(IsDBNull(fila.Item("Poblacion1")), "", fila.Item("Poblacion1"))
            txtProvFact.Text = IIf(IsDBNull(fila.Item("Provincia1")), "", fila.Item("Provincia1"))
            txtCPFact.Text = IIf(IsDBNull(fila.Item("cPostal1")), "", fila.Item("cPostal1"))
            ' The default country is set first and replaced only when Pais1 has a value. A numeric
            ' value selects by key, and any other value is written into the combo's text.
            cbPais_Fact.SelectedValue = CodPaisDefecto
            If Not IsDBNull(fila.Item("Pais1")) Then
                If IsNumeric(fila.Item("Pais1")) Then
                    cbPais_Fact.SelectedValue = fila.Item("Pais1")
                Else
                    ' acceso antiguo
                    cbPais_Fact.Text = fila.Item("Pais1")
                End If
            End If


            txtDirEnt.Text = IIf(IsDBNull(fila.Item("Direccion2")), "", fila.Item("Direccion2"))
            txtPobEnt.Text = IIf(IsDBNull(fila.Item("Poblacion2")), "", fila.Item("Poblacion2"))
            txtProvEnt.Text = IIf(IsDBNull(fila.Item("Provincia2")), "", fila.Item("Provincia2"))
            txtCPEnt.Text = IIf(IsDBNull(fila.Item("cPostal2")), "", fila.Item("cPostal2"))
            ' Unlike the billing country, a non-numeric Pais2 is ignored, so the combo keeps
            ' CodPaisDefecto.
            cbPais_Ent.SelectedValue = CodPaisDefecto
            If Not IsDBNull(fila.Item("Pais2")) Then
                If IsNumeric(fila.Item("Pais2")) Then
                    cbPais_Ent.SelectedValue = fila.Item("Pais2")
                End If
            End If
            ' recupero el texto de contacto del cliente, si existe que usaré para nuevos pedidos 
            txtContacto.Text = IIf(IsDBNull(fila.Item("Contacto")), "", fila.Item("Contacto"))

            chkClienteMuerto.Checked = IIf(IsDBNull(fila.Item("clienteMuerto")), False, fila.Item("clienteMuerto"))
            chkNoAtender.Checked = IIf(IsDBNull(fila.Item("noAtender")), False, fila.Item("noAtender"))
            chkVip.Checked = IIf(IsDBNull(fila.Item("vip")), False, fila.Item("vip"))


            ' campos para todas las tiendas y empresas del grupo
            txtDescuento.Text = IIf(IsDBNull(fila.Item("descuento")), "", fila.Item("descuento"))
            txtFechaAlta.Text = IIf(IsDBNull(fila.Item("fechaAlta")), "", fila.Item("fechaAlta"))
            cbTipoCliente.SelectedValue = IIf(IsDBNull(fila.Item("tipoCliente")), -1, fila.Item("tipoCliente"))
            chkDistribuidor.Checked = IIf(IsDBNull(fila.Item("distribuidor")), False, fila.Item("distribuidor"))
            txtNomBanco.Text = IIf(IsDBNull(fila.Item("nombreBanco")), "", fila.Item("nombreBanco"))
            txtIBAN.Text = IIf(IsDBNull(fila.Item("IBAN")), "", fila.Item("IBAN"))
            txtSwift.Text = IIf(IsDBNull(fila.Item("SWIFT")), "", fila.Item("SWIFT"))
            ' forma envio dinero del cliente 
            txtCuenta.Text = IIf(IsDBNull(fila.Item("Cuenta")), "", fila.Item("Cuenta"))
            cbFPago.SelectedValue = IIf(IsDBNull(fila.Item("formaEnvioDinero")), -1, fila.Item("formaEnvioDinero"))
            cbVencimientos.SelectedValue = IIf(IsDBNull(fila.Item("vencimientoEfecto")), -1, fila.Item("vencimientoEfecto"))
            ' datos del  		transportista o agencia habitual 
            cbPortes.Text = IIf(IsDBNull(fila.Item("portes_Agencias")), "", fila.Item("portes_Agencias"))
            cbTransportista.SelectedValue = IIf(IsDBNull(fila.Item("transportista")), -1, fila.Item("transportista"))
            txtRiesgoMaximo.Text = IIf(IsDBNull(fila.Item("riesgoMaximo")), "", fila.Item("riesgoMaximo"))
            cbTarifas.SelectedValue = IIf(IsDBNull(fila.Item("tarifa")), -1, fila.Item("tarifa"))
            '       Empleados y agente comercial 
            cbEmpleados.SelectedValue = IIf(IsDBNull(fila.Item("comercial")), -1, fila.Item("comercial"))
            '       Redes Sociales 
            txtEmail2.Text = IIf(IsDBNull(fila.Item("email_pro")), "", fila.Item("email_pro"))
            txtFacebook.Text = IIf(IsDBNull(fila.Item("facebook")), "", fila.Item("facebook"))
            txtTwitter.Text = IIf(IsDBNull(fila.Item("twitter")), "", fila.Item("twitter"))
            txtWhatsapp.Text = IIf(IsDBNull(fila.Item("whatsapp")), "", fila.Item("whatsapp"))
            txtLine.Text = IIf(IsDBNull(fila.Item("line")), "", fila.Item("line"))
            txtYoutube.Text = IIf(IsDBNull(fila.Item("youtube")), "", fila.Item("youtube"))
            ' tratamiento de  campos RECARGO
            lblRecargo.Visible = True
            txtRecargo.Visible = True
            ' The surcharge branch depends on which of the two columns is non-zero, with null
            ' counting as zero. For example, recargoEquivalencia null and arepeNacional_erasmus =
            ' 5 checks optIRPF, shows "5", and stores the column name in lblRecargo.Tag and the
            ' loaded value in txtRecargo.Tag.
            If (IsDBNull(fila.Item("recargoEquivalencia")) OrElse fila.Item("recargoEquivalencia") = 0) AndAlso (IsDBNull(fila.Item("arepeNacional_erasmus")) OrElse fila.Item("arepeNacional_erasmus") = 0) Then
                optNingunRecargo.Checked = True
                txtRecargo.Text = ""
                ' With no surcharge, txtRecargo.Tag is 0 and lblRecargo.Tag is not assigned here.
                txtRecargo.Tag = 0
            ElseIf IsDBNull(fila.Item("recargoEquivalencia")) OrElse fila.Item("recargoEquivalencia") = 0 Then
                optIRPF.Checked = True
                txtRecargo.Text = fila.Item("arepeNacional_erasmus")
                lblRecargo.Tag = "arepeNacional_erasmus"
                txtRecargo.Tag = fila.Item("arepeNacional_erasmus")
            ElseIf IsDBNull(fila.Item("arepeNacional_erasmus")) OrElse fila.Item("arepeNacional_erasmus") = 0 Then
                optREquiv.Checked = True
                txtRecargo.Text = fila.Item("recargoEquivalencia")
                lblRecargo.Tag = "recargoEquivalencia"
                txtRecargo.Tag = fila.Item("recargoEquivalencia")
            End If
            ' The label and box were made visible just above and are hidden again only for the "no
            ' surcharge" case.
            If optNingunRecargo.Checked Then
                lblRecargo.Visible = False
                txtRecargo.Visible = False
            End If
            ' The banner and its timer are reset before the rules below. Each later rule
            ' overwrites the text and colour of an earlier one, so the precedence is inactive,
            ' then no-priority, then discount, then VIP. For example, a VIP client who is also
            ' inactive shows the orange "CLIENTE INACTIVO".
            frMensaje.Visible = False
            tmrNoAtender.Enabled = False
            If chkVip.Checked Then
                frMensaje.Visible = True
                tmrNoAtender.Enabled = True
                Label43.Text = "C L I E N T E     V I P"
                frMensaje.BackColor = Color.LightGreen
            End If

            ' The discount banner appears only for a non-empty value that converts to a number
            ' above 0. A discount of 0 leaves the banner unchanged.
            If txtDescuento.Text.Length > 0 Then
                If CDbl(txtDescuento.Text) > 0 Then
                    frMensaje.Visible = True
                    tmrNoAtender.Enabled = True
                    Label43.Text = "C L I E N T E    DESCUENTO   " & txtDescuento.Text & " %"
                    frMensaje.BackColor = Color.LightGreen
                End If
            End If
            If chkNoAtender.Checked Then
                frMensaje.Visible = True
                tmrNoAtender.Enabled = True
                Label43.Text = "CLIENTE sin  prioridad"
                frMensaje.BackColor = Color.Yellow
            End If
            If chkClienteMuerto.Checked Then
                frMensaje.Visible = True
                tmrNoAtender.Enabled = True
                Label43.Text = "CLIENTE INACTIVO"
                frMensaje.BackColor = Color.Orange
            End If

            ' The message button is reset to white and its highlight timer is started only when
            ' mensajeVisualizaciones holds non-empty text.
            tmrResaltoMensaje.Enabled = False
            cmdMensaje.BackColor = Color.White
            txtMensaje.Text = ""
            If Not IsDBNull(fila.Item("mensajeVisualizaciones")) Then
                If fila.Item("mensajeVisualizaciones").ToString.Length > 0 Then
                    txtMensaje.Text = fila.Item("mensajeVisualizaciones").ToString
                    tmrResaltoMensaje.Enabled = True
                End If
            End If
            ' limpiamos la label y la variable asociada 
            lblInfoDistribucion.Visible = False
            ' A Tag of -1 means no distributor is linked. The label is shown, and its Tag set to
            ' the distributor id, only when the id is at least 0 and MensajeCorreosGrupo returns
            ' non-empty text for it.
            lblInfoDistribucion.Tag = -1
            If Not IsDBNull(fila.Item("idEntidadDistribuidora")) Then
                If fila.Item("idEntidadDistribuidora") > -1 Then
                    Dim infoAdmin As String = MensajeCorreosGrupo(CLng(fila.Item("idEntidadDistribuidora")))
                    If infoAdmin.Length > 0 Then
                        lblInfoDistribucion.Text = "D I S T R I B U I D O R : " & infoAdmin
                        lblInfoDistribucion.Tag = fila.Item("idEntidadDistribuidora")
                        lblInfoDistribucion.Visible = True
                    End If
                End If
            End If
            ' VENCIMIENTOS A CREDITO 
            optCredito.Checked = False
            optDebito.Checked = True
            frVencimientos.Visible = False
            If fila.Item("ventaCredito") = True Then
                ' situacion de venta a credito 
                optCredito.Checked = True
                ' Null due-date fields fall back to 1, 10 and 20.
                txtVenc1.Text = IIf(IsDBNull(fila.Item("Venc1")), 1, fila.Item("Venc1"))
                txtVenc2.Text = IIf(IsDBNull(fila.Item("Venc2")), 10, fila.Item("Venc2"))
                txtVenc3.Text = IIf(IsDBNull(fila.Item("Venc3")), 20, fila.Item("Venc3"))
                frVencimientos.Visible = True

            End If

            ' The click handler is called directly with Nothing as its event arguments, so it runs
            ' the same layout change as a user click.
            cmdMenosDatos_Click(cmdMenosDatos, Nothing)

            ' With esVelmeBex set and store idCliente 1, the delivery-note view opens regardless
            ' of DocumentoDefecto.
            If esVelmeBex AndAlso cEmpresa.idCliente = 1 Then
                ' caso particular
                cmdAlbaranes_Click(cmdAlbaranes, Nothing)
            Else
                ' DocumentoDefecto picks which document handler to run. "Entrada Material" runs
                ' none, and any value not listed opens the quotes view.
                Select Case DocumentoDefecto
                    Case "Presupuesto"
                        cmdPresupuestos_Click(cmdPresupuestos, Nothing)
                    Case "Factura"
                        cmdFacturas_Click(cmdFacturas, Nothing)
                    Case "Albarán"
                        cmdAlbaranes_Click(cmdAlbaranes, Nothing)
                    Case "Entrada Albarán"
                        btnOrdenTrabajo_Click(btnOrdenTrabajo, Nothing)
                    Case "Entrada Material"
                    Case Else
                        cmdPresupuestos_Click(cmdPresupuestos, Nothing)
                End Select
            End If
            ' The summary label is built after the combos have been set, so it uses their
            ' displayed text. The TIPO and PAIS lines are left out when that text is empty.
            lblInfoCliente.Text = txtNombre.Text &
                                   IIf(cbTipoCliente.Text.Length > 0, vbCrLf & "TIPO: " & cbTipoCliente.Text, "") &
                                   IIf(cbPais_Fact.Text.Length > 0, vbCrLf & "PAIS: " & cbPais_Fact.Text, "")

        Else
            ' cliente inventado en la forma 
            PresentaClienteDefecto()
        End If
        cliente_en_visualizacion = True
    End Sub

End Class
