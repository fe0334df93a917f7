Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs last on load: shows the first product, then lets edits switch the form to edit mode.
    ''' </summary>
    Private Sub InitializeControls()
        ' _isLoaded is set only after the first reload, so events raised while the fields are
        ' filled do not switch on edit mode.
        ReloadCurrentProduct()
        _isLoaded = True
    End Sub

    ''' <summary>
    ''' Fills the fields with the grid's current product. Filling them is not an edit, so edit mode
    ''' stays off while it runs.
    ''' </summary>
    Public Sub ReloadCurrentProduct()
        ' _isLoaded is saved and restored around the fill. Control events raised meanwhile see
        ' False and skip SetEditMode, while a reload during normal use still leaves the form live
        ' afterwards.
        Dim cargado As Boolean = _isLoaded
        _isLoaded = False
        ClearFields()
        If gridProductos.Rows.Count > 0 Then
            ' Uses the grid's current row, or the first row when there is no current row. The row
            ' must be bound to a DataRowView.
            Dim fila As DataRow = CType(If(gridProductos.CurrentRow, gridProductos.Rows(0)).DataBoundItem, DataRowView).Row
            ' valor returns Nothing for a missing column or a DBNull value. Because of that,
            ' If(valor(x), -1) falls back to -1 and CStr gives "".
            Dim valor = Function(columna As String) As Object
                            If Not fila.Table.Columns.Contains(columna) OrElse IsDBNull(fila(columna)) Then Return Nothing
                            Return fila(columna)
                        End Function
            codigo = CLng(valor("idFamilia"))
            txtCodigo.Text = CStr(valor("codigo"))
            txtDescripcion.Text = CStr(valor("nombre"))
            cbProveedor.SelectedValue = If(valor("idproveedor"), -1)
            cbSeccion.SelectedValue = If(valor("codigoSeccion"), -1)
            LoadSubSections(CInt(valor("codigoSeccion")))
            cbSubSeccion.SelectedValue = If(valor("IdSubSeccion"), -1)
            txtPrecio.Text = CStr(valor("precio"))
            txtCoste.Text = CStr(valor("coste"))
            txtImpuesto.Text = CStr(valor("impuesto"))
            txtObservaciones.Text = CStr(valor("observaciones"))
            txtStock.Text = CStr(valor("stock"))
            txtStockMinimo.Text = CStr(valor("stockminimo"))
            txtPasillo.Text = CStr(valor("pasillo"))
            txtFila.Text = CStr(valor("fila"))
            txtColumna.Text = CStr(valor("columna"))
            txtSerie.Text = CStr(valor("serie"))
            ' A missing Activo counts as active. modoVenta 1 selects sale by weight, and any other
            ' value selects units.
            chkActivo.Checked = CBool(If(valor("Activo"), True))
            optPeso.Checked = CInt(If(valor("modoVenta"), 0)) = 1
            optUnidades.Checked = Not optPeso.Checked
            ' color holds the ARGB text written by PickColor; for example, "-65536" becomes opaque
            ' red.
            If CStr(valor("color")) <> "" Then
                picColorTPV.Tag = CStr(valor("color"))
                picColorTPV.BackColor = System.Drawing.Color.FromArgb(CInt(valor("color")))
            End If
            ' Images are looked up by file name under Img\TPV beside the program, and the Tag then
            ' holds the full path. A missing file loads nothing.
            Dim imagen As String = Application.StartupPath & "\Img\TPV\" & CStr(valor("imagen"))
            If CStr(valor("imagen")) <> "" AndAlso IO.File.Exists(imagen) Then
                picImagenTPV.Load(imagen)
                picImagenTPV.Tag = imagen
            End If
            ' The opening stock is only typed for a new product.
            txtStock.ReadOnly = True
            RefreshSupplierGrid()
        End If
        _isLoaded = cargado
    End Sub

    ''' <summary>The code the next new product takes: one above the highest in use.</summary>
    Private Function obtenerCodArticulo() As Long
        ' Takes MAX of Codigo_Cliente in the local product table. An empty table gives DBNull, so
        ' the first code is 1; a maximum of 57 gives 58.
        Dim maximo As Object = New OleDb.OleDbCommand("SELECT MAX(Codigo_Cliente) FROM " & TABLA_PROD_LOCAL, _dbConnection.conexion).ExecuteScalar()
        Return If(IsDBNull(maximo) OrElse maximo Is Nothing, 0, CLng(maximo)) + 1
    End Function

    ''' <summary>Empties the line where another supplier's cost is typed.</summary>
    Private Sub borrarLineaPedido()
        cbProveedorAux.SelectedIndex = -1
        txtCosteAux.Text = ""
    End Sub

    Private Sub ShowClickedProduct(sender As Object, e As DataGridViewCellEventArgs) Handles gridProductos.CellClick
        ' The column index is clamped to 0 because a row-header click gives -1. Choosing a product
        ' loads it and leaves edit mode.
        If e.RowIndex > -1 And e.RowIndex < gridProductos.Rows.Count Then
            gridProductos.CurrentCell = gridProductos.Rows(e.RowIndex).Cells(Math.Max(e.ColumnIndex, 0))
            ReloadCurrentProduct()
            SetEditMode(False)
        End If
    End Sub

    Private Sub FilterBySupplier(sender As Object, e As EventArgs) Handles cbProveedorBusca.SelectedIndexChanged
        ' Runs only after load and with a selection, so clearing the box (SelectedIndex -1) leaves
        ' the grid as it is.
        If _isLoaded AndAlso cbProveedorBusca.SelectedIndex > -1 Then
            Filtrar_DataGridViewXProveedor(CLng(cbProveedorBusca.SelectedValue), gridProductos)
        End If
    End Sub

    Private Sub FilterBySection(sender As Object, e As EventArgs) Handles cbSeccionBusca.SelectedIndexChanged
        If _isLoaded AndAlso cbSeccionBusca.SelectedIndex > -1 Then
            Filtrar_DataGridViewXSeccion(CLng(cbSeccionBusca.SelectedValue), gridProductos)
        End If
    End Sub

    ''' <summary>Amounts take digits and the decimal places the shop uses.</summary>
    Private Sub AmountKeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCoste.KeyPress, txtCosteAux.KeyPress, txtImpuesto.KeyPress, txtPrecio.KeyPress
        Dim comprobar As New Comprobaciones.Comprobaciones
        ' The typed key is replaced by what textoNumerico returns for this box and the shop's
        ' decimal places.
        e.KeyChar = comprobar.textoNumerico(e.KeyChar, sender, _decimalPlaces)
    End Sub

    Private Sub CodeKeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigo.KeyPress
        ' Enter in the code box moves focus to the description.
        If Asc(e.KeyChar) = Keys.Enter Then txtDescripcion.Focus()
    End Sub

End Class
