' Handles the editing side of the product form: it validates required fields and the tax rate
' before saving, filters the product grid through the shared _productBindingSource, and swaps the
' delete-confirmation and supplier panels in and out of Panel4's place. It also loads the section
' combos and opens the section and supplier dialogs. SetEditMode is the common switch between
' browsing and editing. It only has an effect while _canModify is true, so handlers set that flag
' first. Text and selection handlers check _isLoaded so that filling the controls from code does
' not start an edit.
Imports Utilidades
Imports FacturacionElectronicaPV

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'objetos de la clases creadas en este proyecto de libreria de clases

    Private Function ValidateInput() As Boolean
        ' The tax-rate check runs first, and only while saving with the consent option active.
        ' After it, the required fields are checked in a fixed order: description, supplier,
        ' section, price, cost, tax. The first empty one shows its message, takes the focus, and
        ' returns False, so the user only ever sees one message per attempt.
        ValidateInput = False

        ' An empty tax field skips this check and is reported further down, in the tax branch of
        ' the required-field chain.
        If txtImpuesto.Text.Length > 0 Then
            If Me._isSaving Then
                Dim conexionNet As New FacturacionElectronicaPV.ConexionNet(Me._dbConnection.conexion)
                If FuncionesComunes.TieneActivadoConsentimientoVeriFactu(conexionNet) Then
                    If Not (FuncionesComunes.ComprobarImpuesto(conexionNet, CDbl(Me.txtImpuesto.Text), False) = True) Then
                        MsgBox(My.Resources.Mensajes.An33 & CDbl(Me.txtImpuesto.Text) & My.Resources.Mensajes.An34, MsgBoxStyle.Information, My.Resources.Mensajes.cAviso)
                        Me.txtImpuesto.Focus()

                        Return False
                    End If
                End If
            End If

        End If

        ' The nesting order decides which message appears when several fields are empty. For
        ' example, with no description and no supplier, only the description message is shown.
        If txtDescripcion.Text.Length > 0 Then
            If cbProveedor.SelectedIndex <> -1 Then
                If cbSeccion.SelectedIndex <> -1 Then
                    If txtPrecio.Text.Length > 0 Then
                        If txtCoste.Text.Length > 0 Then
                            If txtImpuesto.Text.Length > 0 Then

                                Return True
                            Else
                                MsgBox(My.Resources.Mensajes.An35, MsgBoxStyle.Information, My.Resources.Mensajes.cAviso)
                                txtImpuesto.Focus()
                                Return False
                            End If
                        Else
                            MsgBox(My.Resources.Mensajes.An36, MsgBoxStyle.Information, My.Resources.Mensajes.cAviso)
                            txtCoste.Focus()
                            Return False
                        End If
                    Else
                        MsgBox(My.Resources.Mensajes.An37, MsgBoxStyle.Information, My.Resources.Mensajes.cAviso)
                        txtPrecio.Focus()
                        Return False
                    End If
                Else
                    MsgBox(My.Resources.Mensajes.An38, MsgBoxStyle.Information, My.Resources.Mensajes.cAviso)
                    cbSeccion.Focus()
                    Return False
                End If
            Else
                MsgBox(My.Resources.Mensajes.An39, MsgBoxStyle.Information, My.Resources.Mensajes.cAviso)
                cbProveedor.Focus()
                Return False
            End If
        Else
            MsgBox(My.Resources.Mensajes.An40, MsgBoxStyle.Information, My.Resources.Mensajes.cAviso)
            txtDescripcion.Focus()
            Return False
        End If

    End Function
    Public Function TieneActivadoVeriFactu() As Boolean
        ' Only the first row is read. If the table has no row, this call returns False and inserts
        ' a default row with ActivadoXTienda set to 0, so later calls find a row.
        Dim resultadoConsulta = Me._dbConnection.ConsultaBD_DataTableReader("SELECT ActivadoXTienda FROM conf_cajas_tpvconsentimientovf")
        If resultadoConsulta.Read Then
            If resultadoConsulta.Item("ActivadoXTienda") = BD.BD.SI_INT Then
                TieneActivadoVeriFactu = True
            Else
                TieneActivadoVeriFactu = False
            End If
        Else
            TieneActivadoVeriFactu = False
            Me._dbConnection.GrabacionBD("insert INTO conf_cajas_tpvconsentimientovf (`tienda`,`ActivadoXTienda`,`UsuarioOrden`,`FechaHoraOrden`) VALUES (0,0,0,sysdate());")
        End If
        resultadoConsulta.Close()
    End Function

    ''' <summary>
    ''' Accepts exactly the rates 0, 4, 10 and 21. The empty Case branch falls through to Return
    ''' True. The comparison is exact on a Double, so 21 passes while 20.5 or 5 return False.
    ''' </summary>
    Public Function ComprobarImpuestoVF(ByVal impTmp As Double) As Boolean
        Select Case impTmp
            Case 0, 4, 10, 21

            Case Else
                Return False
        End Select
        Return True
    End Function

    Private Sub HandleNewProduct(sender As Object, e As EventArgs) Handles cmdNuevo.Click
        ' The item-limit check comes before the permission check, so a user at the limit sees the
        ' limit notice even without permission.
        If _utilities.ComprobarLimiteItems(Utilidades1.LIMITE_PRODUCTOS) = True Then
            Dim f As New Avisos.frmAvisoLimite(Utilidades1.LIMITE_PRODUCTOS)
            f.ShowDialog()
            Exit Sub
        End If

        If CheckPermission(cmdNuevo.Name) Then
            ' _canModify must be True before SetEditMode, otherwise SetEditMode changes nothing
            ' and the OK/Cancel panel stays hidden.
            Me._canModify = True

            ClearFields()
            SetEditMode(True)
            ' Stock is made editable here for a new product.
            txtStock.ReadOnly = False
            txtCodigo.Focus()
        End If
    End Sub

    Private Sub HandleFilterTextChanged(sender As Object, e As EventArgs) Handles txtBuscaCodigo.TextChanged, txtBuscaNombre.TextChanged
        Dim themod = CType(sender, Windows.Forms.TextBox)

        If themod.Name = "txtBuscaCodigo" Then
            ' A zero count, including the 0 that Filtrar_DataGridView returns when it catches an
            ' exception, triggers the search by code alias instead.
            Dim resultado As Long = Filtrar_DataGridView(sender.Text, "articulos.codigo", gridProductos)

            If resultado = 0 Then
                'no hay resultados, buscamos por el alias del codigo
                LoadProductsFiltered(sender.Text)
            End If
        Else
            Filtrar_DataGridView(sender.Text, "nombre", gridProductos)
        End If
    End Sub

    ''' <summary>
    ''' Builds a LIKE expression that matches the text anywhere in the field. The characters *, %, [
    ''' and ] are wrapped in brackets and a quote is doubled, so they match literally. For example,
    ''' 50% becomes "campo like '*50[%]*'". Empty text sets an empty filter, which shows every row.
    ''' Setting Filter replaces any supplier or section filter set earlier. The return value is the
    ''' number of rows left visible.
    ''' </summary>
    Public Function Filtrar_DataGridView(ByVal texto As String, ByVal campo As String, ByVal DataGridView As DataGridView) As Integer
        If _productBindingSource.DataSource Is Nothing Then
            Return 0
        End If
        Try
            Dim Str As String = String.Empty
            If texto.Length > 0 Then
                Dim textoSeguro As New System.Text.StringBuilder()
                For Each ch As Char In texto
                    If ch = "*"c OrElse ch = "%"c OrElse ch = "["c OrElse ch = "]"c Then
                        textoSeguro.Append("[").Append(ch).Append("]")
                    ElseIf ch = "'"c Then
                        textoSeguro.Append("''")
                    Else
                        textoSeguro.Append(ch)
                    End If
                Next
                Str = campo & " like '*" & textoSeguro.ToString() & "*'"
            End If
            _productBindingSource.Filter = Str
            DataGridView.DataSource = _productBindingSource.DataSource
            ' Zero-row highlighting is reapplied here after text filtering only. The supplier and
            ' section filters do not call it.
            HighlightZeroRows()
            Return _productBindingSource.Count
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' A code of -1 or 0 clears the filter. The -1 matches the "see all" row that LoadSections adds
    ''' to the search combo. Like the text filter, this overwrites whatever filter was active.
    ''' </summary>
    Public Function Filtrar_DataGridViewXProveedor(ByVal codProv As Long, ByVal DataGridView As DataGridView) As Integer
        If _productBindingSource.DataSource Is Nothing Then
            Return 0
        End If
        Try
            Dim Str As String = String.Empty
            If (codProv = -1) Or (codProv = 0) Then
                Str = ""
            Else
                Str = "codigoProvPrincipal  = " & codProv
            End If
            _productBindingSource.Filter = Str

            DataGridView.DataSource = _productBindingSource.DataSource
            Return _productBindingSource.Count
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Same rules as the supplier filter, applied to codigoSeccion.
    ''' </summary>
    Public Function Filtrar_DataGridViewXSeccion(ByVal codSeccion As Long, ByVal DataGridView As DataGridView) As Integer
        If _productBindingSource.DataSource Is Nothing Then
            Return 0
        End If
        Try
            Dim Str As String = String.Empty
            If (codSeccion = -1) Or (codSeccion = 0) Then
                Str = ""
            Else
                Str = "codigoSeccion  = " & codSeccion
            End If
            _productBindingSource.Filter = Str

            DataGridView.DataSource = _productBindingSource.DataSource
            Return _productBindingSource.Count
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Private Sub HandleDeleteClick(sender As Object, e As EventArgs) Handles cmdEliminar.Click
        ' In "Cliente" mode with licence type 8, a notice is shown and nothing is deleted.
        If (_appMode = "Cliente" And _utilities.ObtenerTipoLic = 8) Then
            Dim f As New Avisos.frmModCaducado()
            f.ShowDialog()
            Exit Sub
        End If

        If CheckPermission(cmdEliminar.Name) Then
            ' The confirmation panel takes Panel4's position and size and replaces it on screen.
            ' CancelDelete and ConfirmDelete both put Panel4 back.
            frEliminar.Location = Panel4.Location
            frEliminar.Size = Panel4.Size
            frEliminar.Visible = True
            Panel4.Visible = False


            Me.lblDescripcion.Text = txtDescripcion.Text
        End If
    End Sub

    Private Sub CancelDelete(sender As Object, e As EventArgs) Handles cmdCancelarEliminar.Click
        frEliminar.Visible = False
        Panel4.Visible = True
    End Sub

    Private Sub ConfirmDelete(sender As Object, e As EventArgs) Handles cmdEliminarProducto.Click
        frEliminar.Visible = False
        Panel4.Visible = True

        'accion borrar
        Dim ok As Integer
        ' Deletes the product row and its event prices by the form-level codigo, then logs an
        ' incident. The incident text reads txtDescripcion, so it must run before ClearFields
        ' empties the field. The delete results in ok and ok3 are not examined.
        ok = _dbConnection.Delete_BD_Local(TABLA_PROD_LOCAL, "Codigo_Cliente = " & codigo)
        Dim ok3 As Integer
        ok3 = _dbConnection.Delete_BD_Local("precios_productos_eventos", "codigo = " & codigo)
        _dbConnection.GenerarIncidencia("articulos", "", "", "", BD.BD.INCREMENTAR_PRODUCTO, _employeePermissions.codigo, "borrado el producto: " & txtDescripcion.Text)

        ' After deletion the fields are cleared, the grid is reloaded from the database, and the
        ' form leaves edit mode.
        ClearFields()
        LoadProducts()
        borrarLineaPedido()
        SetEditMode(False)
    End Sub

    Private Sub CancelEdit(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        ClearFields()
        borrarLineaPedido()
        ' SetEditMode still uses the current _canModify here. The flag is reset from the
        ' employee's cmdNuevo permission only afterwards.
        SetEditMode(False)
        lblDescClonar.Visible = False
        Me._canModify = _employeePermissions.ObtenerRestriccionModificar(_dbConnection, Me.Name, "cmdNuevo")
    End Sub

    Private Sub HandleFieldTextChanged(sender As Object, e As EventArgs) Handles txtObservaciones.TextChanged, txtCodigo.TextChanged, txtCoste.TextChanged, txtDescripcion.TextChanged, txtImpuesto.TextChanged, txtPrecio.TextChanged, txtStockMinimo.TextChanged, txtStock.TextChanged, txtColumna.TextChanged, txtFila.TextChanged, txtPasillo.TextChanged, txtSerie.TextChanged
        ' Any field change turns on edit mode once the form is loaded and the user may modify,
        ' which reveals OK/Cancel as soon as the user types.
        If Me._isLoaded Then
            If Me._canModify Then
                SetEditMode(True)
            End If
        End If
    End Sub

    Private Sub OpenHelpFile(sender As Object, e As EventArgs) Handles cmdAyuda.Click

        ' The help path is the application folder plus ayuda, the title in lower case with spaces
        ' removed, and .pdf. For example, a title "Mis Productos" gives ayuda\misproductos.pdf.
        If System.IO.File.Exists(Application.StartupPath & "\ayuda\" & LCase(Replace(Me.lblTitulo.Text, " ", "")) & ".pdf") Then
            Process.Start(Application.StartupPath & "\ayuda\" & LCase(Replace(Me.lblTitulo.Text, " ", "")) & ".pdf")
        Else
            MsgBox(My.Resources.Mensajes.An41 & LCase(Replace(Me.lblTitulo.Text, " ", "")) & My.Resources.Mensajes.An42 & Application.StartupPath & My.Resources.Mensajes.An43, MsgBoxStyle.Information, My.Resources.Mensajes.cAviso)
        End If

    End Sub

    Private Sub LoadSections()
        'Cargar la seccion en el combo box de arriba es el de la derecha
        Dim SQLSecc As String = My.Resources.Productos.An51
        ' The customer filter is added only when idCliente is above -1. The shop filter is
        ' considered only inside that case.
        If _dbConnection.idCliente > -1 Then
            SQLSecc = SQLSecc & My.Resources.Productos.An52 & _dbConnection.idCliente
            If _dbConnection.tienda > -1 Then SQLSecc = SQLSecc & My.Resources.Productos.An53 & _dbConnection.tienda
        End If

        Dim datos As DataTable = _dbConnection.ConsultaBD_DataTable(SQLSecc)
        Me.cbSeccion.DataSource = datos
        Me.cbSeccion.ValueMember = "codigoSeccion"
        Me.cbSeccion.DisplayMember = "nombre"
        'AUTOCOMPLETAR DATOS
        Me.cbSeccion.AutoCompleteMode = AutoCompleteMode.Suggest
        Me.cbSeccion.AutoCompleteSource = AutoCompleteSource.ListItems
        'CARGAR EL COMBO BOX DE BUSCAR SECCIONES
        Dim datos2 As DataTable = _dbConnection.ConsultaBD_DataTable(SQLSecc)
        datos2.Rows.Add(-1, My.Resources.Mensajes.cVerTodosArticulos)
        Me.cbSeccionBusca.DataSource = datos2
        Me.cbSeccionBusca.DisplayMember = "nombre"
        Me.cbSeccionBusca.ValueMember = "codigoSeccion"
        ' The search combo starts with nothing selected, so no section filter is implied on load.
        Me.cbSeccionBusca.SelectedIndex = -1 'que esta vacio por defecto
    End Sub

    Private Sub LoadSubSections(ByVal idSeccion As Integer)
        'Cargar las SubSecciones en el combo box 
        Dim datos As DataTable
        Dim SQLSecc As String

        ' The old list is removed before binding the subsections of the new section.
        Me.cbSubSeccion.DataSource = Nothing

        SQLSecc = My.Resources.Productos.An54 & idSeccion

        datos = _dbConnection.ConsultaBD_DataTable(SQLSecc)
        Me.cbSubSeccion.DataSource = datos

        Me.cbSubSeccion.ValueMember = "codigoSeccion"
        Me.cbSubSeccion.DisplayMember = "nombre"

    End Sub


    ''' <summary>
    ''' Entering edit mode hides the buttons that act on a saved product and shows OK/Cancel.
    ''' Leaving it does the reverse. The components button is toggled only for elaborated products.
    ''' Nothing changes at all when _canModify is False.
    ''' </summary>
    Private Sub SetEditMode(ByVal SeEstaModificando As Boolean)
        If Me._canModify Then
            cmdOtrosProveedores.Visible = Not SeEstaModificando
            cmdNuevoCodigo.Visible = Not SeEstaModificando
            cmdCopiarProducto.Visible = Not SeEstaModificando
            If Me._esElaborado Then cmdComponentes.Visible = Not SeEstaModificando

            frOkCancel.Visible = SeEstaModificando
        End If
    End Sub

    Private Sub HandleOpenSections(sender As Object, e As EventArgs) Handles PictureBox3.Click
        Dim f As Secciones.frmPrincipal = Secciones.frmPrincipal.Instance(_dbConnection, Me._utilities)
        f.ShowDialog()
        ' The current selection is saved because LoadSections rebinds the combo. It is restored
        ' afterwards, or set to -1 when nothing was selected.
        Dim idSeccianNum = cbSeccion.SelectedValue
        LoadSections()
        Me.cbSeccion.SelectedValue = IIf(idSeccianNum = Nothing, -1, idSeccianNum)
        SetEditMode(True)
    End Sub

    Private Sub HandleOpenProviders(sender As Object, e As EventArgs) Handles PictureBox2.Click, PictureBox4.Click
        Dim f As Proveedores.frmPrincipal = Proveedores.frmPrincipal.Instance(_dbConnection, Me._utilities, _employeePermissions, True)
        Dim r As DialogResult = f.ShowDialog()
        ' Suppliers are reloaded and the one chosen in the dialog is selected only when the dialog
        ' returns OK.
        If r = DialogResult.OK Then
            'Listar proveedor        
            LoadSuppliers()
            Me.cbProveedor.SelectedValue = f.codigo
            SetEditMode(True)
        End If
    End Sub

    Private Sub HandleRefreshEditMode(sender As Object, e As EventArgs) Handles cbProveedor.SelectedIndexChanged, cbSubSeccion.SelectedIndexChanged
        ' Ignored during loading so that binding the combos does not trigger edit mode.
        If _isLoaded Then
            SetEditMode(True)
        End If
    End Sub


    Private Sub HandleGridCellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridProductos.CellContentClick

    End Sub


    Private Sub ShowProviderPanel(sender As Object, e As EventArgs) Handles cmdOtrosProveedores.Click
        Me.frProveedores.Visible = True
        ' Panel4 stays disabled while the supplier panel is open. HideProviderPanel enables it
        ' again and leaves edit mode.
        Panel4.Enabled = False
        SetEditMode(True)
    End Sub

    Private Sub HideProviderPanel(sender As Object, e As EventArgs) Handles cmdSalirProveedor.Click
        Me.frProveedores.Visible = False
        Panel4.Enabled = True
        SetEditMode(False)
    End Sub
End Class
