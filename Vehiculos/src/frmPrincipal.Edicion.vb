' This part of the vehicle form handles editing actions. It starts and cancels edits and confirms
' deletions, and it filters the vehicle grid by a search box. It also opens the dialogs that
' maintain brands, models, vehicle, fuel and gear types and insurers, then reloads the matching
' combo box. The form-wide `_loaded` flag gates the change handlers, so only user edits after
' loading show the OK/Cancel panel. Every edit path ends with `SetOkCancelVisible`, whose panel
' marks a pending change.
Imports Utilidades
Imports ConexionBD

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Private Sub OnNewVehicleClicked(sender As Object, e As EventArgs) Handles cmdNuevo.Click
        'Comprobar Limite permitido de elementos insertados
        If Not _utilities.ComprobarLimiteItems(Embedded.ResourceStrings.ReadPrefixedString(2338)) Then
            ' Clearing first gives a blank record, so the OK/Cancel panel shown next refers to a
            ' new vehicle rather than the selected one.
            ClearFields()
            txtMatricula.Focus()
            SetOkCancelVisible(True)
        Else

            Dim frm As New Avisos.frmAvisoLimite(Embedded.ResourceStrings.ReadPrefixedString(2338))
            frm.ShowDialog()
        End If
    End Sub

    Private Sub ShowDeletePanel(sender As Object, e As EventArgs) Handles cmdEliminar.Click
        ' When the licence type matches this resource value, the delete panel is never shown and
        ' the expired-module notice appears instead.
        If _utilities.ObtenerTipoLic = Embedded.ResourceStrings.ReadPrefixedString(2355) Then
            Dim frm As New Avisos.frmModCaducado
            frm.ShowDialog()
        Else
            ' The confirmation panel is placed at the origin and sized to Panel3, so it overlays
            ' that area completely while visible.
            frEliminar.Location = New Point(0, 0)
            frEliminar.Size = Panel3.Size
            frEliminar.Visible = True
            lblDescripcion.Text = txtMatricula.Text

        End If
    End Sub

    Private Sub HideDeletePanel(sender As Object, e As EventArgs) Handles cmdCancelarEliminar.Click
        frEliminar.Visible = False
    End Sub


    Private Sub DeleteVehicleConfirmed(sender As Object, e As EventArgs) Handles cmdEliminarProveedor.Click
        frEliminar.Visible = False

        ' The row is identified only by `codigo`, appended to the condition text. `codigo` must
        ' still hold the shown vehicle's key here, before `ClearFields` runs.
        _database.Delete_BD_Local(Embedded.ResourceStrings.ReadPrefixedString(1840), Embedded.ResourceStrings.ReadPrefixedString(2358) & codigo)
        ClearFields()
        ' The grid is reloaded before `LoadSelectedVehicle`, so the detail fields are filled from
        ' the list without the deleted row.
        LoadVehiculos()
        LoadSelectedVehicle()
        SetOkCancelVisible(False)

    End Sub

    Private Sub OpenManualFile(sender As Object, e As EventArgs) Handles cmdAyuda.Click
        ' The manual path is built from the startup folder, a prefix, the form title lowercased
        ' with a resource substring removed, and a suffix. The same expression is repeated for the
        ' launch and the message, so all three must change together.
        If System.IO.File.Exists(Application.StartupPath & Embedded.ResourceStrings.ReadPrefixedString(2377) & LCase(Replace(lblTitulo.Text, Embedded.ResourceStrings.ReadPrefixedString(2394), "")) & Embedded.ResourceStrings.ReadPrefixedString(2397)) Then


            System.Diagnostics.Process.Start(Application.StartupPath & Embedded.ResourceStrings.ReadPrefixedString(2377) & LCase(Replace(lblTitulo.Text, Embedded.ResourceStrings.ReadPrefixedString(2394), "")) & Embedded.ResourceStrings.ReadPrefixedString(2397))

        Else

            MsgBox(Embedded.ResourceStrings.ReadPrefixedString(2408) & LCase(Replace(lblTitulo.Text, Embedded.ResourceStrings.ReadPrefixedString(2394), "")) & Embedded.ResourceStrings.ReadPrefixedString(2443) & Application.StartupPath & Embedded.ResourceStrings.ReadPrefixedString(2484), MsgBoxStyle.Information, Embedded.ResourceStrings.ReadPrefixedString(2499))

        End If
    End Sub


    Private Sub SetOkCancelVisible(ByVal v As Boolean)

        ' The visibility of frOkCancel is the form's only marker of unsaved changes in this file.
        frOkCancel.Visible = v

    End Sub

    Private Sub CancelEdit(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        ' Cancelling discards edits by clearing the fields and reloading the current selection,
        ' not by restoring saved values.
        ClearFields()
        LoadSelectedVehicle()
        SetOkCancelVisible(False)
    End Sub

    Private Sub ShowOkCancelOnChange(sender As Object, e As EventArgs) Handles txtMatricula.TextChanged, txtNota.TextChanged, txtMotor.TextChanged, txtNroPuertas.TextChanged, txtKilometros.TextChanged, txtCodLlave.TextChanged, txtCodRadio.TextChanged, txtNroChasis.TextChanged, txtCodColor.TextChanged, txtColor.TextChanged, txtVersion.TextChanged
        ' `_loaded` keeps the panel hidden while the form fills these boxes itself during loading.
        If _loaded Then
            SetOkCancelVisible(True)
        End If
    End Sub


    Private Sub OnFilterTextChanged(sender As Object, e As EventArgs) Handles txtBuscaNombre.TextChanged
        ' The search text is read late-bound from the sender through `CallByName`, and the grid is
        ' filtered on a fixed column.
        Filtrar_DataGridView(CallByName(sender, Embedded.ResourceStrings.ReadPrefixedString(2560), CallType.Get), Embedded.ResourceStrings.ReadPrefixedString(351), gridVehiculos)

    End Sub

    ''' <summary>
    ''' Returns the number of rows left visible after filtering, or 0 when no data source is bound
    ''' or anything throws.
    ''' </summary>
    Public Function Filtrar_DataGridView(ByVal texto As String, ByVal campo As String, ByVal DataGridView As DataGridView) As Integer
        If _bindingSource.DataSource Is Nothing Then Return 0
        Try
            Dim Filtro As String = String.Empty
            ' With empty text the filter stays empty, which removes any filter and shows every
            ' row. Otherwise the text is embedded between two resource pieces after the column
            ' name.
            If texto.Length > 0 Then Filtro = campo & Embedded.ResourceStrings.ReadPrefixedString(2569) & texto & Embedded.ResourceStrings.ReadPrefixedString(2584)
            _bindingSource.Filter = Filtro
            DataGridView.DataSource = _bindingSource.DataSource
            ' `_bindingSource.Count` reflects the filter just applied. For example, 3 matches out
            ' of 20 rows returns 3.
            Return _bindingSource.Count
        Catch ex As Exception
        End Try
        Return 0
    End Function

    Private Sub OpenHelpLink(sender As Object, e As EventArgs) Handles cmdYoutube.Click
        System.Diagnostics.Process.Start(Embedded.ResourceStrings.ReadPrefixedString(2589))
    End Sub

    Private Sub EditBrandsClicked(sender As Object, e As EventArgs) Handles PictureBox3.Click
        Dim frm As Marcas.frmPrincipal = Marcas.frmPrincipal.Instance(_database, _utilities)
        frm.ShowDialog()
        ' The previous selection is saved because reloading rebinds the combo box and can lose it.
        ' After the reload it is restored, or set to -1 when nothing was selected.
        Dim anterior = cbMarca.SelectedValue
        Call LoadMarcas()
        cbMarca.SelectedValue = IIf(anterior = Nothing, -1, anterior)
        ' The change marker is set even if the dialog changed nothing.
        Call SetOkCancelVisible(True)

    End Sub

    Private Sub ShowOkCancelOnSelect(sender As Object, e As EventArgs) Handles cbTipoCambio.SelectedIndexChanged, cbTipoCombustible.SelectedIndexChanged, cbTipoVehiculo.SelectedIndexChanged, cbModelos.SelectedIndexChanged
        If _loaded Then SetOkCancelVisible(True)

    End Sub

    Private Sub OnDigitsOnlyKeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNroPuertas.KeyPress, txtKilometros.KeyPress
        Dim c As New Comprobaciones.Comprobaciones
        ' `textoSoloNumeros` returns the character to use in place of the typed key.
        e.KeyChar = c.textoSoloNumeros(e.KeyChar)

    End Sub

    Private Sub EditVehicleTypesClicked(sender As Object, e As EventArgs) Handles PictureBox4.Click
        Dim frm As TipoVehiculo.frmPrincipal = TipoVehiculo.frmPrincipal.Instance(_database, _utilities)
        frm.ShowDialog()
        Dim anterior = cbTipoVehiculo.SelectedValue
        Call LoadTiposVehiculo()
        ' This uses the same save, reload and restore pattern as the brand editor, here for
        ' vehicle types.
        cbTipoVehiculo.SelectedValue = IIf(anterior = Nothing, -1, anterior)

        Call SetOkCancelVisible(True)

    End Sub

    Private Sub EditModelsClicked(sender As Object, e As EventArgs) Handles PictureBox2.Click
        Dim frm As Modelos.frmPrincipal = Modelos.frmPrincipal.Instance(_database, _utilities)
        frm.ShowDialog()
        Dim anterior = cbModelos.SelectedValue
        Call LoadModelos()
        cbModelos.SelectedValue = IIf(anterior = Nothing, -1, anterior)

        Call SetOkCancelVisible(True)
    End Sub

    Private Sub EditFuelTypesClicked(sender As Object, e As EventArgs) Handles PictureBox6.Click
        Dim frm As TipoCombustible.frmPrincipal = TipoCombustible.frmPrincipal.Instance(_database, _utilities)
        frm.ShowDialog()
        Dim anterior = cbTipoCombustible.SelectedValue
        Call LoadTiposCombustible()
        cbTipoCombustible.SelectedValue = IIf(anterior = Nothing, -1, anterior)

        Call SetOkCancelVisible(True)
    End Sub

    Private Sub EditGearTypesClicked(sender As Object, e As EventArgs) Handles PictureBox5.Click
        Dim frm As TipoCambio.frmPrincipal = TipoCambio.frmPrincipal.Instance(_database, _utilities)
        frm.ShowDialog()
        Dim anterior = cbTipoCambio.SelectedValue
        Call LoadTiposCambio()
        cbTipoCambio.SelectedValue = IIf(anterior = Nothing, -1, anterior)

        Call SetOkCancelVisible(True)
    End Sub

    Private Sub OnModelsRefresh(sender As Object, e As EventArgs) Handles cbMarca.SelectedIndexChanged
        If _loaded Then
            Call SetOkCancelVisible(True)
            ' Changing the brand reloads the model list only after loading has finished.
            LoadModelos()
        End If
    End Sub

    Private Sub EditInsurersClicked(sender As Object, e As EventArgs) Handles picNuevoSeguro.Click
        Dim idEmp As Long = ObtenerEmpleadoAcceso()
        ' Starts from a default permission value. It is replaced only when an employee is found
        ' and the database returns a row.
        Dim permUsu As String = Embedded.ResourceStrings.ReadPrefixedString(2676)
        ' An id of 0 or less skips the query, but the permissions object is still built with that
        ' id and the default value.
        If idEmp > 0 Then
            Dim sentencia As String = Embedded.ResourceStrings.ReadPrefixedString(2693) & idEmp
            Dim lector As DataTableReader = _database.ConsultaBD_DataTableReader(sentencia)
            If lector.Read Then
                permUsu = IIf(IsDBNull(lector(Embedded.ResourceStrings.ReadPrefixedString(153))), Embedded.ResourceStrings.ReadPrefixedString(2676), lector(Embedded.ResourceStrings.ReadPrefixedString(153)))
                ' The permission string joins two columns with a separator. A null first column
                ' falls back to the default value, and a null second column adds nothing.
                permUsu = permUsu & Embedded.ResourceStrings.ReadPrefixedString(2394) & IIf(IsDBNull(lector(Embedded.ResourceStrings.ReadPrefixedString(2804))), "", lector(Embedded.ResourceStrings.ReadPrefixedString(2804)))
            End If
            lector.Close()
        End If

        Dim permises As New PermisosEmpleado.PermisosEmpleado(idEmp, permUsu)
        ' The insurer dialog receives these permissions and a False flag, unlike the other lookup
        ' editors, which take only the connection and utilities.
        Dim frm As Aseguradoras.frmPrincipal = Aseguradoras.frmPrincipal.Instance(_database, _utilities, permises, False)
        frm.ShowDialog()
        Dim anterior = cbAseguradora.SelectedValue
        Call LoadInsurers()
        cbAseguradora.SelectedValue = IIf(anterior = Nothing, -1, anterior)

        Call SetOkCancelVisible(True)
    End Sub

    Public Function ObtenerEmpleadoAcceso() As Long
        Dim idEmpleado As Long = -1
        ' The query is keyed on `disco_num` and `proc` from the utilities object.
        Dim sentencia As String = Embedded.ResourceStrings.ReadPrefixedString(2823) & _utilities.disco_num & _utilities.proc & Embedded.ResourceStrings.ReadPrefixedString(2948)
        Dim lector As DataTableReader = _database.ConsultaBD_DataTableReader(sentencia)
        ' A missing row or a null column both leave -1, so callers treat -1 as no employee.
        If lector.Read Then idEmpleado = IIf(IsDBNull(lector(Embedded.ResourceStrings.ReadPrefixedString(2951))), -1, lector(Embedded.ResourceStrings.ReadPrefixedString(2951)))
        lector.Close()
        Return idEmpleado
    End Function

    Private Sub LoadInsurers()
        Dim sentencia As String = Embedded.ResourceStrings.ReadPrefixedString(2968)
        ' The store condition is added only inside the client branch. For example, `idCliente`=5
        ' and `tienda`=-1 filters by client only, while `idCliente`=-1 ignores `tienda` entirely.
        If _database.idCliente > -1 Then
            sentencia = sentencia & Embedded.ResourceStrings.ReadPrefixedString(270) & _database.idCliente
            If _database.tienda > -1 Then sentencia = sentencia & Embedded.ResourceStrings.ReadPrefixedString(309) & _database.tienda
        End If
        Dim dt As DataTable = _database.ConsultaBD_DataTable(sentencia)
        ' The data source is assigned before the value and display members, and suggestions come
        ' from the bound list items.
        cbAseguradora.DataSource = dt
        cbAseguradora.ValueMember = Embedded.ResourceStrings.ReadPrefixedString(338)
        cbAseguradora.DisplayMember = Embedded.ResourceStrings.ReadPrefixedString(153)
        cbAseguradora.AutoCompleteMode = AutoCompleteMode.Suggest
        cbAseguradora.AutoCompleteSource = AutoCompleteSource.ListItems
    End Sub

    Private Sub OnLoadTipoSeguro(sender As Object, e As EventArgs) Handles rbTodoRiesgo.CheckedChanged, rbFranquicia.CheckedChanged, rbTerceros.CheckedChanged
        If _loaded Then
            ' `CheckedChanged` fires for the radio button losing its check as well as the one
            ' gaining it. The `Tag` holds the property read from whichever sender ran last.
            lblTipoSeguro.Tag = CallByName(sender, Embedded.ResourceStrings.ReadPrefixedString(3045), CallType.Get)
            SetOkCancelVisible(True)
        End If
    End Sub

    Private Sub ShowOkCancelOnValidate(sender As Object, e As EventArgs) Handles cbAseguradora.SelectedIndexChanged
        If _loaded Then SetOkCancelVisible(True)
    End Sub

    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _codCliente As Integer, Optional ByVal nuevo As Boolean = False) As frmPrincipal
        Get
            ' The form is a singleton. A later call only activates the existing instance, so the
            ' arguments passed then are ignored.
            If _instance Is Nothing Then
                _instance = New frmPrincipal(_bd, _ut, _codCliente, nuevo)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' `_components` is disposed only on an explicit dispose. The `Finally` block ensures
            ' the base form is disposed even if that call throws.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
