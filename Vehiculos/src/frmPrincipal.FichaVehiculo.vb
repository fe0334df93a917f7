Imports ConexionBD.ConexionBD

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'VEHICULOS

    Private Sub OnGridCellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles gridVehiculos.CellClick
        Dim row As Long = e.RowIndex
        'Verificamos si la fila no está fuera de rango
        If row < 0 Or row >= gridVehiculos.Rows.Count Then
            'Entonces reiniciamos el valor a -1, lo que significa que no hay fila seleccionada            
            row = -1
        End If
        'si hay fila , realizamos algunas tareas con la primera fila seleccionada
        If row > -1 Then
            ' Setting CurrentCell to the plate cell of the clicked row makes that row the grid's
            ' CurrentRow, which LoadSelectedVehicle reads to choose the record to show.
            gridVehiculos.ClearSelection()
            gridVehiculos.CurrentCell = gridVehiculos.Rows(row).Cells(colVehMatricula.Index)
            'obligamos a refrescar
            gridVehiculos.Refresh()
            LoadSelectedVehicle()

        End If
    End Sub

    ''' <summary>
    ''' Fills the edit fields from the grid's current row, or from row 0 when there is no current
    ''' row, and clears them when the grid is empty. Null text cells become "" and null id cells
    ''' become -1.
    ''' </summary>
    Private Sub LoadSelectedVehicle()
        ' While _loaded is False, the TextChanged, SelectedIndexChanged and CheckedChanged
        ' handlers do nothing. Filling the fields therefore neither shows OK/Cancel nor reloads
        ' models through OnModelsRefresh.
        _loaded = False
        If gridVehiculos.Rows.Count > 0 Then
            Dim i As Long
            If gridVehiculos.CurrentRow Is Nothing Then
                i = 0
            Else
                i = gridVehiculos.CurrentRow.Index
            End If
            Dim r As DataGridViewRow = gridVehiculos.Rows(i)
            ' codigo keeps the key of the record on screen. DeleteVehicleConfirmed deletes by it,
            ' and OnSaveClick updates by it unless it is -1.
            codigo = r.Cells(colVehCodigo.Index).Value
            txtMatricula.Text = IIf(IsDBNull(r.Cells(colVehMatricula.Index).Value), "", r.Cells(colVehMatricula.Index).Value)
            cbMarca.SelectedValue = IIf(IsDBNull(r.Cells(colVehIdMarca.Index).Value), -1, r.Cells(colVehIdMarca.Index).Value)
            ' OnModelsRefresh is silenced here, so the model list is reloaded explicitly for the
            ' chosen brand before the model id is set. Otherwise the model id would be looked up
            ' in the previous brand's list. The model is set only when the brand combo holds a
            ' positive id.
            If cbMarca.SelectedValue > 0 Then
                LoadModelos()
                cbModelos.SelectedValue = IIf(IsDBNull(r.Cells(colVehIdModelo.Index).Value), -1, r.Cells(colVehIdModelo.Index).Value)
            End If
            cbTipoVehiculo.SelectedValue = IIf(IsDBNull(r.Cells(colVehIdTipoVehiculo.Index).Value), -1, r.Cells(colVehIdTipoVehiculo.Index).Value)
            cbTipoCombustible.SelectedValue = IIf(IsDBNull(r.Cells(colVehIdTipoCombustible.Index).Value), -1, r.Cells(colVehIdTipoCombustible.Index).Value)
            cbTipoCambio.SelectedValue = IIf(IsDBNull(r.Cells(colVehIdTipoCambio.Index).Value), -1, r.Cells(colVehIdTipoCambio.Index).Value)
            txtMotor.Text = IIf(IsDBNull(r.Cells(colVehMotor.Index).Value), "", r.Cells(colVehMotor.Index).Value)
            txtCodColor.Text = IIf(IsDBNull(r.Cells(colVehCodigoColor.Index).Value), "", r.Cells(colVehCodigoColor.Index).Value)
            txtColor.Text = IIf(IsDBNull(r.Cells(colVehColor.Index).Value), "", r.Cells(colVehColor.Index).Value)
            txtCodLlave.Text = IIf(IsDBNull(r.Cells(colVehLlave.Index).Value), "", r.Cells(colVehLlave.Index).Value)
            txtCodRadio.Text = IIf(IsDBNull(r.Cells(colVehCoRadio.Index).Value), "", r.Cells(colVehCoRadio.Index).Value)
            txtKilometros.Text = IIf(IsDBNull(r.Cells(colVehKilometros.Index).Value), "", r.Cells(colVehKilometros.Index).Value)
            txtVersion.Text = IIf(IsDBNull(r.Cells(colVehVersion.Index).Value), "", r.Cells(colVehVersion.Index).Value)
            txtNroChasis.Text = IIf(IsDBNull(r.Cells(colVehNumeroChasis.Index).Value), "", r.Cells(colVehNumeroChasis.Index).Value)
            txtNroPuertas.Text = IIf(IsDBNull(r.Cells(colVehNroPuertas.Index).Value), "", r.Cells(colVehNroPuertas.Index).Value)
            txtNota.Text = IIf(IsDBNull(r.Cells(colVehNota.Index).Value), "", r.Cells(colVehNota.Index).Value)
            cbAseguradora.SelectedValue = IIf(IsDBNull(r.Cells(colVehIdAseguradora.Index).Value), -1, r.Cells(colVehIdAseguradora.Index).Value)
            ' The insurance type is kept in the label's Tag as a code: 1 is all risks, 2 is third
            ' party and 3 is excess. A null cell gives -1, which checks no radio button and leaves
            ' the previous choice checked.
            lblTipoSeguro.Tag = IIf(IsDBNull(r.Cells(colVehTipoSeguro.Index).Value), -1, r.Cells(colVehTipoSeguro.Index).Value)
            If lblTipoSeguro.Tag > 0 Then
                Select Case lblTipoSeguro.Tag
                    Case 1
                        ' Checking a radio button here does not overwrite the Tag, because
                        ' OnLoadTipoSeguro ignores events while _loaded is False.
                        rbTodoRiesgo.Checked = True
                    Case 2
                        rbTerceros.Checked = True
                    Case 3
                        rbFranquicia.Checked = True
                End Select
            End If
            ' Emptying the search box raises OnFilterTextChanged, which refilters the grid with
            ' the emptied text.
            txtBuscaNombre.Text = ""

            r = Nothing
        Else
            ClearFields()
        End If
        ' From here on, any change to a field counts as an edit and shows OK/Cancel.
        _loaded = True
    End Sub

    Private Sub HighlightOnEnter(ByVal sender As Object, ByVal e As EventArgs) Handles txtMatricula.GotFocus, cbMarca.GotFocus, txtNota.GotFocus, txtMotor.GotFocus, txtNroPuertas.GotFocus, txtKilometros.GotFocus, txtCodLlave.GotFocus, txtCodRadio.GotFocus, txtNroChasis.GotFocus, cbTipoCambio.GotFocus, cbTipoCombustible.GotFocus, txtCodColor.GotFocus, txtColor.GotFocus, txtVersion.GotFocus, cbTipoVehiculo.GotFocus, cbModelos.GotFocus

        ' sender is Object, so BackColor is set through late binding and works for both the text
        ' boxes and the combos listed.
        sender.BackColor = System.Drawing.Color.Yellow
    End Sub

    Private Sub ClearHighlightOnLeave(ByVal sender As Object, ByVal e As EventArgs) Handles txtMatricula.LostFocus, cbMarca.LostFocus, txtNota.LostFocus, txtMotor.LostFocus, txtNroPuertas.LostFocus, txtKilometros.LostFocus, txtCodLlave.LostFocus, txtCodRadio.LostFocus, txtNroChasis.LostFocus, cbTipoCambio.LostFocus, cbTipoCombustible.LostFocus, txtCodColor.LostFocus, txtColor.LostFocus, txtVersion.LostFocus, cbTipoVehiculo.LostFocus, cbModelos.LostFocus

        ' The control always goes back to white, whatever colour it had before gaining focus.
        sender.BackColor = System.Drawing.Color.White
    End Sub

    ''' <summary>
    ''' Returns the highest stored code plus one. For example, a maximum of 41 gives 42. An empty
    ''' table gives a null maximum, which is treated as 0, so the result is 1. If the query returns
    ''' no row, -1 comes back unchanged.
    ''' </summary>
    Private Function GetNextVehicleCode() As Long
        Dim codigo As Long = -1
        ' The column's HeaderText is used as the database field name, as it is in OnSaveClick.
        Dim s As String = "SELECT max(" & colVehCodigo.HeaderText & ") from " & viVehiculos
        Dim lector = _database.ConsultaBD_DataTableReader(s)
        If lector.Read Then
            codigo = IIf(IsDBNull(lector.Item(0)), 0, lector.Item(0))
            codigo = codigo + 1
        End If

        Return codigo
    End Function

    ' boton guardar*
    Private Sub OnSaveClick(ByVal sender As Object, ByVal e As EventArgs) Handles cmdGuardar.Click
        ' Nothing is written unless the plate and every required combo are filled in.
        If ValidateRequiredFields() Then
            Dim valores As String = ""
            ' Insert_BD_Local and Update_BD_Local take "campo@valor;" pairs; each column's HeaderText is its field.
            valores = valores & colVehMatricula.HeaderText & "@" & txtMatricula.Text & ";"
            valores = valores & colVehIdMarca.HeaderText & "@" & cbMarca.SelectedValue & ";"
            valores = valores & colVehIdModelo.HeaderText & "@" & cbModelos.SelectedValue & ";"
            valores = valores & colVehIdTipoVehiculo.HeaderText & "@" & cbTipoVehiculo.SelectedValue & ";"
            valores = valores & colVehIdTipoCombustible.HeaderText & "@" & cbTipoCombustible.SelectedValue & ";"
            valores = valores & colVehIdTipoCambio.HeaderText & "@" & cbTipoCambio.SelectedValue & ";"
            valores = valores & colVehNumeroChasis.HeaderText & "@" & txtNroChasis.Text & ";"
            valores = valores & colVehVersion.HeaderText & "@" & txtVersion.Text & ";"
            valores = valores & colVehCoRadio.HeaderText & "@" & txtCodRadio.Text & ";"
            valores = valores & colVehCodigoColor.HeaderText & "@" & txtCodColor.Text & ";"
            valores = valores & colVehLlave.HeaderText & "@" & txtCodLlave.Text & ";"
            valores = valores & colVehMotor.HeaderText & "@" & txtMotor.Text & ";"
            ' An empty door count or mileage is sent as 0 rather than an empty value.
            valores = valores & colVehNroPuertas.HeaderText & "@" & IIf(txtNroPuertas.Text.Length > 0, txtNroPuertas.Text, 0) & ";"
            valores = valores & colVehKilometros.HeaderText & "@" & IIf(txtKilometros.Text.Length > 0, txtKilometros.Text, 0) & ";"
            valores = valores & colVehColor.HeaderText & "@" & txtColor.Text & ";"
            valores = valores & colVehNota.HeaderText & "@" & txtNota.Text & ";"
            ' _clientCode ties the saved vehicle to the client the form was opened for.
            valores = valores & colVehIdCliente.HeaderText & "@" & _clientCode & ";"
            ' With no insurer selected, -1 is stored.
            valores = valores & colVehIdAseguradora.HeaderText & "@" & IIf(IsNothing(cbAseguradora.SelectedValue), -1, cbAseguradora.SelectedValue) & ";"
            ' The insurance type is left out only when the Tag is Nothing. A -1 set by
            ' LoadSelectedVehicle is still sent.
            If Not IsNothing(lblTipoSeguro.Tag) Then
                valores = valores & colVehTipoSeguro.HeaderText & "@" & lblTipoSeguro.Tag & ";"
            End If
            ' -1 marks a record not yet saved. A new code is generated and added to the pairs only
            ' for an insert. After the insert, codigo keeps that code, so a second save of the
            ' same record becomes an update.
            If codigo = -1 Then ' nuevo
                codigo = GetNextVehicleCode()
                valores = valores & colVehCodigo.HeaderText & "@" & codigo & ";"
                _database.Insert_BD_Local(viVehiculos, valores, "")
            Else ' modificar
                ' The update matches the record through the condition code column = codigo.
                _database.Update_BD_Local(viVehiculos, valores, colVehCodigo.HeaderText & "=" & codigo)
            End If
            ' The grid is reloaded so the saved values appear, and OK/Cancel is hidden.
            LoadVehiculos()
            SetOkCancelVisible(False)
        End If
    End Sub

    ''' <summary>
    ''' Checks, in order, the plate, brand, model, vehicle type, fuel type and gear type. A combo
    ''' counts as chosen when its SelectedIndex is not -1. Only the first missing item gets a
    ''' message and the focus, and True is returned only when all six are present.
    ''' </summary>
    Private Function ValidateRequiredFields() As Boolean
        Dim devolver As Boolean = False
        If txtMatricula.Text.Length > 0 Then
            If Not cbMarca.SelectedIndex = -1 Then
                If Not cbModelos.SelectedIndex = -1 Then
                    If Not cbTipoVehiculo.SelectedIndex = -1 Then
                        If Not cbTipoCombustible.SelectedIndex = -1 Then
                            If Not cbTipoCambio.SelectedIndex = -1 Then
                                devolver = True
                            Else
                                MsgBox("Seleccione un tipo de cambio", MsgBoxStyle.Information, TITULO)
                                cbTipoCambio.Focus()
                            End If
                        Else
                            MsgBox("Seleccione un tipo de combustible", MsgBoxStyle.Information, TITULO)
                            cbTipoCombustible.Focus()
                        End If
                    Else
                        MsgBox("Seleccione un tipo de vehiculo", MsgBoxStyle.Information, TITULO)
                        cbTipoVehiculo.Focus()
                    End If
                Else
                    MsgBox("Seleccione un modelo", MsgBoxStyle.Information, TITULO)
                    cbModelos.Focus()
                End If

            Else
                MsgBox("Seleccione una marca", MsgBoxStyle.Information, TITULO)
                cbMarca.Focus()
            End If
        Else
            MsgBox("Debe escribir al menos la matricula para guardar", MsgBoxStyle.Information, TITULO)
            txtMatricula.Focus()
        End If
        Return devolver
    End Function

End Class
