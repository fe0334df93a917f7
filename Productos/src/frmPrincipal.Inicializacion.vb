' Sets up a product maintenance form. Two constructors either receive or build the database
' connection, utilities and employee permissions, and the Load handler then lays out the panels,
' clears the editing fields, and loads decimal places, suppliers, sections, subsections and the
' product grid before reading the modify restrictions. Data comes back as DataTables from the
' shared connection and is bound to combo boxes and the grid, and rows whose idFamilia is 0 are
' painted light yellow. The _esElaborado flag is fixed at construction; it selects which products
' are listed and retitles the form for recipes.
Imports Internal.ResourceData

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Dim _isLoaded As Boolean = False
    ''' <summary>
    ''' Stays 2 unless LoadDecimalPlaces reads a non-null value.
    ''' </summary>
    Dim _decimalPlaces As Integer = 2
    ''' <summary>
    ''' Code of the product being edited, where -1 means none; both ClearFields and the cancel
    ''' button reset it to -1.
    ''' </summary>
    Public codigo As Long = -1
    Dim _productBindingSource As New BindingSource
    Dim _isInCR As Boolean = False
    Dim _canModify As Boolean = True
    Dim _isSaving As Boolean = False
    ''' <summary>
    ''' Taken from the _vieneCaja constructor argument; the parameterless constructor leaves it
    ''' False.
    ''' </summary>
    Dim _closeOnSave As Boolean = False
    ''' <summary>
    ''' Compared in colocarPaneles; with "2010" the help button shows and the video button stays
    ''' hidden.
    ''' </summary>
    Dim _appMode As String = "2010"
    Dim _hasPermission As Boolean = False
    ''' <summary>
    ''' Set only by a constructor; it filters every product query and decides whether cmdComponentes
    ''' is shown.
    ''' </summary>
    Dim _esElaborado As Boolean = False

    Private Sub HandleFormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Clears the shared _instance reference on every close, whatever the close reason.
        _instance = Nothing
    End Sub

    ''' <summary>
    ''' All injected dependencies and flags are stored before ConfigureForm runs.
    ''' </summary>
    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _empAcceso As PermisosEmpleado.PermisosEmpleado, _vieneCaja As Boolean, Optional _EsProductoElaborado As Boolean = False)
        _dbConnection = _bd
        _utilities = _ut
        _closeOnSave = _vieneCaja
        _employeePermissions = _empAcceso
        _esElaborado = _EsProductoElaborado
        ConfigureForm()
    End Sub

    ''' <summary>
    ''' Standalone constructor: it opens its own connection and builds the utilities on that
    ''' connection and the application startup path, with employee id -1.
    ''' </summary>
    Public Sub New()
        _closeOnSave = False
        _employeePermissions = New PermisosEmpleado.PermisosEmpleado(-1, PooledStringReader.ReadPooledString(6524))
        _dbConnection = ConexionBD.ConexionBD.AbrirConexion()
        _utilities = New Utilidades.Utilidades1(_dbConnection.conexion, PooledStringReader.ReadPooledString(6541), PooledStringReader.ReadPooledString(6562), PooledStringReader.ReadPooledString(6583), Application.StartupPath)
        ConfigureForm()
    End Sub

    Private Sub HandleCancelClick(sender As Object, e As EventArgs) Handles cmdSalir.Click
        ' The Cancel result tells a caller that showed the form as a dialog that nothing was
        ' accepted.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.codigo = -1 'Lo pongo a -1 por si acaso estaba entrando a modificar y entonces no tengo que buscarlo por el código.
        Me.Close()
    End Sub

    Private Sub HandleLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = _colorScheme.ObtenerColor_Barras
        _isInCR = estaEnCR()
        If _isInCR Then 'Indico que está en CR para mostrar el grupo para rellenar la reserva
            Me.panelCR.Visible = True
            Me.gridProductos.Height -= Me.panelCR.Height 'Hago más pequeña la rejilla del artículo para que se vea completa porque no cabe
        End If
        If _esElaborado Then
            Me.lblTitulo.Text = "Recetas / Elaborados"
            Me.Label8.Text = "Recetas a confeccionar"
        End If

        colocarPaneles()

        ' ClearFields runs first so the combos start with no selection; LoadSections must precede
        ' LoadSubSections, which reads cbSeccion.SelectedValue, and CInt turns a Nothing value
        ' into 0.
        Call ClearFields()
        Call LoadDecimalPlaces()
        Call LoadSuppliers()
        Call LoadSections()
        Call LoadSubSections(CInt(cbSeccion.SelectedValue))
        Call LoadProducts()
        Call InitializeControls()
        cbSeccionBusca.SelectedIndex = -1
        ' Stacks the panels with a 1 pixel gap. For example, with Panel1 at height 60 and Panel3
        ' at height 40, Panel3.Top becomes 61 and Panel2.Top becomes 102.
        Panel3.Top = Panel1.Height + 1
        Panel2.Top = Panel1.Height + Panel3.Height + 2
        _canModify = _employeePermissions.ObtenerRestriccionModificar(_dbConnection, Me.Name, PooledStringReader.ReadPooledString(669))

        ' Fills ListaRestricciones, which CheckPermission consults later.
        _employeePermissions.ObtenerListaRestricciones(_dbConnection)

        Dim cn As New FacturacionElectronicaPV.ConexionNet(_dbConnection.conexion)
        ' When VeriFactu is active, _isSaving is already True once loading ends.
        If FacturacionElectronicaPV.FuncionesComunes.TieneActivadoVeriFactu(cn) Then
            Me._isSaving = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True unless the restriction list holds a cbProveedor entry with this code. In that
    ''' case it shows the denial dialog modally, passing an asesor flag when the connection string
    ''' contains either marker, and returns False. A missing permissions object or list always
    ''' allows the action.
    ''' </summary>
    Private Function CheckPermission(codperm As String) As Boolean
        Dim permitido As Boolean = True
        If _employeePermissions IsNot Nothing Then
            If _employeePermissions.ListaRestricciones IsNot Nothing Then
                Dim permiso As New PermisosEmpleado.Permisos(PooledStringReader.ReadPooledString(669), "cbProveedor", codperm)
                If _employeePermissions.ListaRestricciones.Contains(permiso) Then
                    Dim esAsesor As Boolean = False
                    If _dbConnection.conexion.ConnectionString.Contains(PooledStringReader.ReadPooledString(402)) Or _dbConnection.conexion.ConnectionString.Contains("asesoria") Then
                        esAsesor = True
                    End If
                    Dim fm As New Avisos.frmPermisoDenegado(esAsesor)
                    fm.ShowDialog()
                    permitido = False
                End If
            End If
        End If
        Return permitido
    End Function

    ''' <summary>
    ''' Only the first row matters: the result is True when activado is non-null and equals 1, and
    ''' no row or a null value leaves the Boolean at its False default.
    ''' </summary>
    Public Function estaEnCR() As Boolean
        Dim CR As Boolean
        Dim rs As System.Data.DataTableReader = _dbConnection.ConsultaBD_DataTableReader(PooledStringReader.ReadPooledString(7088))
        If rs.Read Then
            If Not IsDBNull(rs("activado")) Then
                If CInt(rs("activado")) = "1" Then
                    CR = True
                End If
            End If
        End If
        Return CR
    End Function

    ''' <summary>
    ''' Puts the OK/Cancel bar across the full client width at the help button's height.
    ''' frProveedores is aligned 4 pixels inside Panel4's right edge, so with Panel4 at Left 10 and
    ''' Width 500 and the frame at Width 200, Left becomes 306. cmdYoutube takes cmdAyuda's place,
    ''' and _appMode picks which of the two is visible.
    ''' </summary>
    Public Sub colocarPaneles()
        Me.frOkCancel.Top = Me.cmdAyuda.Top
        Me.frOkCancel.Left = 0
        Me.frOkCancel.Width = Me.ClientSize.Width
        Me.frProveedores.Left = (Me.Panel4.Left + Me.Panel4.Width) - Me.frProveedores.Width - 4
        Me.frProveedores.Top = Me.Panel4.Top + 4
        Me.frProveedores.Visible = False
        Me.frProveedores.BackColor = Me.Panel3.BackColor
        Me.cmdYoutube.Location = Me.cmdAyuda.Location
        If Me._appMode = PooledStringReader.ReadPooledString(402) Then
            Me.cmdAyuda.Visible = False
            Me.cmdYoutube.Visible = True
        End If
        If Me._appMode = "2010" Then
            Me.cmdAyuda.Visible = True
            Me.cmdYoutube.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Only the first row is read, and a null value keeps the current default.
    ''' </summary>
    Private Sub LoadDecimalPlaces()
        Dim consulta As String = PooledStringReader.ReadPooledString(7180)
        Dim rs As System.Data.DataTableReader = _dbConnection.ConsultaBD_DataTableReader(consulta)
        If rs.Read Then
            If Not IsDBNull(rs(PooledStringReader.ReadPooledString(7247))) Then
                _decimalPlaces = CInt(rs(PooledStringReader.ReadPooledString(7247)))
            End If
        End If
    End Sub

    Private Sub ClearFields()
        txtCodigo.Text = ""
        txtDescripcion.Text = ""
        cbProveedor.SelectedIndex = -1
        cbSeccion.SelectedIndex = -1
        cbSubSeccion.SelectedIndex = -1
        txtPrecio.Text = ""
        txtCoste.Text = ""
        txtImpuesto.Text = ""
        txtObservaciones.Text = ""
        txtStock.Text = ""
        txtStockMinimo.Text = ""
        txtPasillo.Text = ""
        txtFila.Text = ""
        txtColumna.Text = ""
        txtSerie.Text = ""
        ' FromArgb(0) gives alpha 0, so the colour box shows transparent black.
        picColorTPV.BackColor = System.Drawing.Color.FromArgb(0)
        picImagenTPV.Image = Nothing
        picImagenTPV.Tag = ""
        optUnidades.Checked = True
        chkActivo.Checked = True
        chkElaborado.Checked = False
        ' The components button is visible only in recipe mode.
        cmdComponentes.Visible = _esElaborado
        codigo = -1
    End Sub

    Private Sub LoadSuppliers()
        Dim consulta As String = "select idproveedor, nombre from proveedores"
        ' The tienda condition is added only together with idcliente, because it needs the
        ' preceding where clause.
        If _dbConnection.idCliente > -1 Then
            consulta += " where idcliente=" & _dbConnection.idCliente
            If _dbConnection.tienda > -1 Then
                consulta += " and tienda=" & _dbConnection.tienda
            End If
        End If
        Dim dt As DataTable = _dbConnection.ConsultaBD_DataTable(consulta)
        Me.cbProveedor.DataSource = dt
        Me.cbProveedor.DisplayMember = "nombre"
        Me.cbProveedor.ValueMember = "idproveedor"

        'comobo de búsqueda con -1
        'traer los proveedores para el filtro

        Dim dt2 As DataTable = _dbConnection.ConsultaBD_DataTable(consulta)
        ' Values follow the select column order, idproveedor then nombre, and the placeholder goes
        ' at the end with value -1.
        dt2.Rows.Add(-1, "<Cualquier Proveedor>")
        Me.cbProveedorBusca.DataSource = dt2
        Me.cbProveedorBusca.DisplayMember = "nombre"
        Me.cbProveedorBusca.ValueMember = "idproveedor"
        cbProveedorBusca.SelectedIndex = -1


        Dim dt3 As DataTable = _dbConnection.ConsultaBD_DataTable(consulta)
        Me.cbProveedorAux.DataSource = dt3
        Me.cbProveedorAux.DisplayMember = "nombre"
        Me.cbProveedorAux.ValueMember = "idproveedor"

    End Sub

    ''' <summary>
    ''' Products are filtered by the elaborado flag and, when idcliente is above -1, by client; a
    ''' fixed clause is then appended.
    ''' </summary>
    Private Sub LoadProducts()
        Dim consulta As String = "select  * " +
            " from productos_familias where elaborado=" & Me._esElaborado

        If _dbConnection.idCliente > -1 Then
            consulta += " and idcliente=" & _dbConnection.idCliente
        End If
        consulta += PooledStringReader.ReadPooledString(4338)

        Dim dt As DataTable = _dbConnection.ConsultaBD_DataTable(consulta)
        Me.gridProductos.DataSource = dt
        ' The grid and the binding source share the same table.
        Me._productBindingSource.DataSource = dt
        ' Must run after binding, because it walks the grid rows that binding created.
        HighlightZeroRows()
    End Sub

    ''' <summary>
    ''' Rows with a null idFamilia are skipped, and other rows keep the default style they got from
    ''' the fresh binding.
    ''' </summary>
    Private Sub HighlightZeroRows()

        For Each dtRowProductos As DataGridViewRow In gridProductos.Rows

            If Not IsDBNull(dtRowProductos.Cells("idFamilia").Value) Then

                Select Case dtRowProductos.Cells("idFamilia").Value
                    Case 0
                        dtRowProductos.DefaultCellStyle.BackColor = System.Drawing.Color.LightYellow
                End Select
            End If
        Next
    End Sub


    Private Sub LoadProductsFiltered(cadena_like As String)
        ' Single quotes are doubled, so O'Neil becomes '%O''Neil%' inside the LIKE pattern. Unlike
        ' LoadProducts, this method leaves _productBindingSource on the unfiltered table.
        Dim consulta As String = "select idfamilia, nombre, idproveedor, aplicardescuento, margen, activo, boton, padre, consumicion , codigobarras, email, existenciasminimas from productos_familias where nombre like '%" & Replace(cadena_like, "'", "''") & "%' and elaborado=" & Me._esElaborado

        If _dbConnection.idCliente > -1 Then
            consulta += PooledStringReader.ReadPooledString(5715) & _dbConnection.idCliente & PooledStringReader.ReadPooledString(5768) & _dbConnection.idCliente

        End If
        Dim dt As DataTable = _dbConnection.ConsultaBD_DataTable(consulta)

        Me.gridProductos.DataSource = dt


        ' Repeats the HighlightZeroRows colouring for the filtered rows.
        For Each dtRowProductos As DataGridViewRow In gridProductos.Rows

            If Not IsDBNull(dtRowProductos.Cells("idFamilia").Value) Then

                Select Case dtRowProductos.Cells("idFamilia").Value
                    Case 0

                        dtRowProductos.DefaultCellStyle.BackColor = System.Drawing.Color.LightYellow
                End Select
            End If
        Next
    End Sub

End Class
