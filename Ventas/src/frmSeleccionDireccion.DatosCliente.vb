Partial Public Class frmSeleccionDireccion
    Inherits Form

    ''' <summary>
    ''' Builds the query from codigo, idCliente and tienda, then fills the billing and delivery
    ''' fields from the first row and sets codigo to that row's ID. With no row it clears everything
    ''' through limpiar_datos. fecha_validando stays True for the whole fill and is set back to
    ''' False at the end.
    ''' </summary>
    Private Sub cargarDatosCliente()
        fecha_validando = True
        Dim consulta As String = "SELECT * FROM Clientes "
        ' A codigo of -1 means no specific customer, and "WHERE 1=1" lets the AND clauses below be
        ' appended the same way in both cases. For example, codigo -1, idCliente 5 and tienda 2
        ' give "SELECT * FROM Clientes  WHERE 1=1 AND IdCliente=5 AND Tienda =2 ORDER BY ID".
        If codigo = -1 Then
            consulta &= " WHERE 1=1"
        Else
            consulta &= " WHERE ID=" & codigo
        End If
        If idCliente > 0 Then
            'es decir, si es una ficha de cliente que tiene varias tiendas, cuando elijo una de ellas,
            'en la consulta parto del id del cliente termino con la tienda
            'en vez de parar en el codigo
            consulta &= " AND IdCliente=" & idCliente
            ' tienda only narrows the query when idCliente is positive; on its own it is ignored.
            If tienda > 0 Then
                consulta &= " AND Tienda =" & tienda
            End If
        End If

        ' When several rows match, the ordering makes the row with the lowest ID the one loaded.
        consulta &= " ORDER BY ID"

        Dim dt As DataTable = FuncionesBD.ConsultaBD_DataTable(consulta)
        If dt.Rows.Count > 0 Then
            Dim dr As DataRow = FuncionesBD.ConsultaBD_DataTable(consulta).Rows(0)
            ' codigo is overwritten with the loaded row's ID, and guardar_datos later uses it as
            ' the key of the update.
            codigo = dr("ID")
            ' Every NULL column becomes an empty string, so no text box receives DBNull.
            txtnombre.Text = IIf(IsDBNull(dr("nombre")), "", dr("nombre"))
            txtNomComercial.Text = IIf(IsDBNull(dr("NomComercial")), "", dr("NomComercial"))
            txtCif.Text = IIf(IsDBNull(dr("CIF")), "", dr("CIF"))
            txttelefono.Text = IIf(IsDBNull(dr("Telefono")), "", dr("Telefono"))
            txtEmail.Text = IIf(IsDBNull(dr("Email")), "", dr("Email"))
            txtTelefono2.Text = IIf(IsDBNull(dr("Telefono2")), "", dr("Telefono2"))
            txtDirFact.Text = IIf(IsDBNull(dr("Direccion")), "", dr("Direccion"))
            txtPobFact.Text = IIf(IsDBNull(dr("Poblacion")), "", dr("Poblacion"))
            txtProvFact.Text = IIf(IsDBNull(dr("Provincia")), "", dr("Provincia"))
            txtCpFact.Text = IIf(IsDBNull(dr("CP")), "", dr("CP"))
            ' The default country is set first, so a NULL Pais leaves iPaisDefault selected. A
            ' numeric Pais is taken as the combo's value, and any other text is set as the combo's
            ' displayed text.
            cbPais_Fact.SelectedValue = iPaisDefault
            If IsDBNull(dr("Pais")) = False Then
                If IsNumeric(dr("Pais")) Then
                    cbPais_Fact.SelectedValue = dr("Pais")
                Else
                    cbPais_Fact.Text = dr("Pais")
                End If
            End If

            txtDirEnt.Text = IIf(IsDBNull(dr("DirEnv")), "", dr("DirEnv"))
            txtPobEnt.Text = IIf(IsDBNull(dr("PobEnv")), "", dr("PobEnv"))
            txtProvEnt.Text = IIf(IsDBNull(dr("ProvEnv")), "", dr("ProvEnv"))
            txtCPEnt.Text = IIf(IsDBNull(dr("CPEnv")), "", dr("CPEnv"))
            txt_numeroFact.Text = IIf(IsDBNull(dr("NumFact")), "", dr("NumFact"))
            txt_pisoFact.Text = IIf(IsDBNull(dr("pisoFact")), "", dr("pisoFact"))
            txt_puertaFact.Text = IIf(IsDBNull(dr("puertaFact")), "", dr("puertaFact"))
            txt_NumeroEnt.Text = IIf(IsDBNull(dr("NumEnt")), "", dr("NumEnt"))
            txt_pisoEnt.Text = IIf(IsDBNull(dr("pisoEnt")), "", dr("pisoEnt"))
            txt_puertaEnt.Text = IIf(IsDBNull(dr("puertaEnt")), "", dr("puertaEnt"))
            txtContactoEnt.Text = IIf(IsDBNull(dr("contactoEnt")), "", dr("contactoEnt"))
            txtTelefonoEnt.Text = IIf(IsDBNull(dr("TelefonoEnt")), "", dr("TelefonoEnt"))
            ' The delivery country follows the same rule, using PaisEnv.
            cbPais_Ent.SelectedValue = iPaisDefault
            If IsDBNull(dr("PaisEnv")) = False Then
                If IsNumeric(dr("PaisEnv")) Then
                    cbPais_Ent.SelectedValue = dr("PaisEnv")
                Else
                    cbPais_Ent.Text = dr("PaisEnv")
                End If
            End If
            ' The label gets the name, followed by " (Pais:" and the billing country text only
            ' when the combo shows some text.
            lblInfoCliente.Text = txtnombre.Text & IIf(cbPais_Fact.Text.Length > 0, " (Pais:" & cbPais_Fact.Text, "")
        Else
            ' With no matching row, the fields are emptied and codigo goes back to -1.
            limpiar_datos()
        End If
        fecha_validando = False

    End Sub
    ''' <summary>
    ''' Empties every field, puts both country combos back on iPaisDefault and resets codigo to -1.
    ''' A later cargarDatosCliente therefore queries with WHERE 1=1 plus any idCliente filter.
    ''' </summary>
    Private Sub limpiar_datos()
        fecha_validando = True
        txtnombre.Text = ""
        txtNomComercial.Text = ""
        txtCif.Text = ""
        txttelefono.Text = ""
        txtTelefono2.Text = ""
        txtEmail.Text = ""

        txtDirFact.Text = ""
        txtPobFact.Text = ""
        txtProvFact.Text = ""
        txtCpFact.Text = ""
        cbPais_Fact.SelectedValue = iPaisDefault

        txtDirEnt.Text = ""
        txtPobEnt.Text = ""
        txtProvEnt.Text = ""
        txtCPEnt.Text = ""
        cbPais_Ent.SelectedValue = iPaisDefault
        txt_numeroFact.Text = ""
        txt_pisoFact.Text = ""
        txt_puertaFact.Text = ""
        txt_NumeroEnt.Text = ""
        txt_pisoEnt.Text = ""
        txt_puertaEnt.Text = ""
        txtContactoEnt.Text = ""
        txtTelefonoEnt.Text = ""

        codigo = -1
        fecha_validando = False
    End Sub

    ''' <summary>
    ''' Returns True only when validar_datos_obligatorios passes and Update_BD_Local returns 0, and
    ''' in that case it logs an incidence naming the active employee and the customer.
    ''' limpiar_formulario runs whenever validation passes, whether or not the update succeeded.
    ''' </summary>
    Function guardar_datos() As Boolean
        guardar_datos = False
        If validar_datos_obligatorios() Then
            Dim condiciones As String = ""
            ' Every name=value pair, the last one included, is followed by dt, so the string is a
            ' run of pairs, each ended by that separator.
            condiciones &= "nombre=" & txtnombre.Text & dt
            condiciones &= "NomComercial=" & txtNomComercial.Text & dt
            condiciones &= "CIF=" & txtCif.Text & dt
            condiciones &= "Telefono=" & txttelefono.Text & dt
            condiciones &= "Telefono2=" & txtTelefono2.Text & dt
            condiciones &= "Email=" & txtEmail.Text & dt
            condiciones &= "Direccion=" & txtDirFact.Text & dt
            condiciones &= "Poblacion=" & txtPobFact.Text & dt
            condiciones &= "Provincia=" & txtProvFact.Text & dt
            condiciones &= "CP=" & txtCpFact.Text & dt
            ' The country is saved as the combo's displayed text rather than its SelectedValue.
            ' cargarDatosCliente accepts either a number or text when reading it back.
            condiciones &= "Pais=" & cbPais_Fact.Text & dt

            condiciones &= "DirEnv=" & txtDirEnt.Text & dt
            condiciones &= "PobEnv=" & txtPobEnt.Text & dt
            condiciones &= "ProvEnv=" & txtProvEnt.Text & dt
            condiciones &= "CPEnv=" & txtCPEnt.Text & dt
            condiciones &= "PaisEnv=" & cbPais_Ent.Text & dt
            condiciones &= "NumFact=" & txt_numeroFact.Text & dt
            condiciones &= "pisoFact=" & txt_pisoFact.Text & dt
            condiciones &= "puertaFact=" & txt_puertaFact.Text & dt
            condiciones &= "NumEnt=" & txt_NumeroEnt.Text & dt
            condiciones &= "pisoEnt=" & txt_pisoEnt.Text & dt
            condiciones &= "puertaEnt=" & txt_puertaEnt.Text & dt
            condiciones &= "contactoEnt=" & txtContactoEnt.Text & dt
            condiciones &= "TelefonoEnt=" & txtTelefonoEnt.Text & dt


            ' The row updated is the one whose ID equals codigo, which is normally the row last
            ' loaded.
            If FuncionesBD.Update_BD_Local("Clientes", condiciones, "ID=" & codigo) = 0 Then
                guardar_datos = True
                FuncionesBD.GenerarIncidencia("Clientes", "", "", "", "Clientes", EmpleadoActivo.codigo, "Modificación de la dirección del cliente: " & txtnombre.Text)
            End If

            limpiar_formulario()
        End If

    End Function

End Class
