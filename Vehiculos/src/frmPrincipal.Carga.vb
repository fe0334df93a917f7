Imports System.Data.OleDb

' Construcción y carga de la ficha de vehículos de un cliente: la tabla vehiculos, las columnas de la
' lista (su HeaderText es el campo de la tabla) y las listas de marcas, modelos y tipos.
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The table name is concatenated into LoadVehiculos' SQL, not passed as a parameter.
    ''' </summary>
    Private Const viVehiculos As String = "vehiculos"
    Private Const TITULO As String = "Vehículos"

    ''' <summary>
    ''' These columns are built in code by CrearColumnasVehiculos, not by the designer. Only the
    ''' plate column is shown.
    ''' </summary>
    Friend WithEvents colVehCodigo As DataGridViewTextBoxColumn
    Friend WithEvents colVehMatricula As DataGridViewTextBoxColumn
    Friend WithEvents colVehIdMarca As DataGridViewTextBoxColumn
    Friend WithEvents colVehIdModelo As DataGridViewTextBoxColumn
    Friend WithEvents colVehIdTipoVehiculo As DataGridViewTextBoxColumn
    Friend WithEvents colVehIdTipoCombustible As DataGridViewTextBoxColumn
    Friend WithEvents colVehIdTipoCambio As DataGridViewTextBoxColumn
    Friend WithEvents colVehMotor As DataGridViewTextBoxColumn
    Friend WithEvents colVehCodigoColor As DataGridViewTextBoxColumn
    Friend WithEvents colVehColor As DataGridViewTextBoxColumn
    Friend WithEvents colVehLlave As DataGridViewTextBoxColumn
    Friend WithEvents colVehCoRadio As DataGridViewTextBoxColumn
    Friend WithEvents colVehKilometros As DataGridViewTextBoxColumn
    Friend WithEvents colVehVersion As DataGridViewTextBoxColumn
    Friend WithEvents colVehNumeroChasis As DataGridViewTextBoxColumn
    Friend WithEvents colVehNroPuertas As DataGridViewTextBoxColumn
    Friend WithEvents colVehNota As DataGridViewTextBoxColumn
    Friend WithEvents colVehIdAseguradora As DataGridViewTextBoxColumn
    Friend WithEvents colVehTipoSeguro As DataGridViewTextBoxColumn
    Friend WithEvents colVehIdCliente As DataGridViewTextBoxColumn

    ''' <summary>
    ''' A codigo of -1 means no vehicle is selected, the same value ClearFields sets. The fields are
    ''' stored before InitializeComponent. Resizing and colouring run last, after the controls,
    ''' aliases and grid columns exist.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _codCliente As Integer, Optional ByVal nuevo As Boolean = False)
        _database = _bd
        _utilities = _ut
        _clientCode = _codCliente
        _isNew = nuevo
        _bindingSource = New BindingSource
        codigo = -1

        InitializeComponent()

        ' The handlers were written against the control names of frmPrincipal.ControlesFichaVehiculo.Designer.vb.
        cmdSalir = exitButton
        ' Assigning a WithEvents field moves its Handles clauses onto the object assigned, so for
        ' example cmdSalir_Click runs when exitButton is clicked.
        cmdAyuda = helpButton
        cmdYoutube = youtubeButton
        cmdNuevo = newButton
        cmdEliminar = deleteButton
        cmdGuardar = saveButton
        cmdCancelar = cancelButton
        cmdEliminarProveedor = deleteSupplierButton
        cmdCancelarEliminar = cancelDeleteButton
        frOkCancel = okCancelPanel
        frEliminar = deletePanel
        Panel3 = thirdPanel
        lblTitulo = titleLabel
        lblDescripcion = descriptionLabel
        gridVehiculos = vehicleGrid
        txtBuscaNombre = searchNameTextBox
        txtMatricula = plateTextBox
        cbMarca = brandComboBox
        PictureBox3 = pictureBoxThree
        txtNota = noteTextBox
        txtMotor = engineTextBox
        txtNroPuertas = doorCountTextBox
        txtKilometros = kilometersTextBox
        txtCodLlave = keyCodeTextBox

        CrearColumnasVehiculos()

        Dim r As New Redimensionar.Redimensionar
        ' Scales the form from its current size to the working area of the primary screen.
        r.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        ' The colour settings are looked up with the connection, disk number and processor of this
        ' machine.
        Dim color As New Redimensionar.Colorear(_database.conexion, _utilities.disco_num, _utilities.proc)
        color.ColorearFormulario(Me)
    End Sub

    ''' <summary>
    ''' Each column's DataPropertyName must equal a field name of the vehiculos table. Renaming a
    ''' table field therefore needs the same change in the campo passed here.
    ''' </summary>
    Private Sub CrearColumnasVehiculos()
        colVehCodigo = Columna("codigo", False)
        colVehMatricula = Columna("matricula", True)
        colVehIdMarca = Columna("marca", False)
        colVehIdModelo = Columna("modelo", False)
        colVehIdTipoVehiculo = Columna("tipovehiculo", False)
        colVehIdTipoCombustible = Columna("tipocombustible", False)
        colVehIdTipoCambio = Columna("tipocambio", False)
        colVehMotor = Columna("motor", False)
        colVehCodigoColor = Columna("codigocolor", False)
        colVehColor = Columna("color", False)
        colVehLlave = Columna("codigollave", False)
        colVehCoRadio = Columna("codigoradio", False)
        colVehKilometros = Columna("kilometros", False)
        colVehVersion = Columna("version", False)
        colVehNumeroChasis = Columna("chasis", False)
        colVehNroPuertas = Columna("puertas", False)
        colVehNota = Columna("notas", False)
        colVehIdAseguradora = Columna("aseguradora", False)
        colVehTipoSeguro = Columna("tiposeguro", False)
        colVehIdCliente = Columna("cliente", False)
        ' Without this setting the grid would add a column of its own for every field returned by
        ' SELECT *.
        gridVehiculos.AutoGenerateColumns = False
        gridVehiculos.Columns.AddRange(New DataGridViewColumn() {colVehCodigo, colVehMatricula, colVehIdMarca, colVehIdModelo, colVehIdTipoVehiculo,
            colVehIdTipoCombustible, colVehIdTipoCambio, colVehMotor, colVehCodigoColor, colVehColor, colVehLlave, colVehCoRadio, colVehKilometros,
            colVehVersion, colVehNumeroChasis, colVehNroPuertas, colVehNota, colVehIdAseguradora, colVehTipoSeguro, colVehIdCliente})
    End Sub

    ''' <summary>
    ''' For example, Columna("matricula", True) returns a visible column named colVeh_matricula,
    ''' bound to and headed by the matricula field.
    ''' </summary>
    Private Shared Function Columna(campo As String, visible As Boolean) As DataGridViewTextBoxColumn
        Return New DataGridViewTextBoxColumn With {.Name = "colVeh_" & campo, .DataPropertyName = campo, .HeaderText = campo, .Visible = visible}
    End Function

    ''' <summary>
    ''' All the lists are loaded before the vehicles and before the selected vehicle, so every combo
    ''' already holds its items. For a new vehicle the fields are cleared and the OK/Cancel panel is
    ''' shown instead of loading a record.
    ''' </summary>
    Private Sub frmPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadMarcas()
        LoadTiposVehiculo()
        LoadTiposCombustible()
        LoadTiposCambio()
        LoadInsurers()
        LoadVehiculos()
        If _isNew Then
            ClearFields()
            SetOkCancelVisible(True)
            _loaded = True
        Else
            LoadSelectedVehicle()
        End If
    End Sub

    Private Sub frmPrincipal_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Clears the shared reference so the next request for the screen builds a new form instead
        ' of reusing this closed one.
        _instance = Nothing
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Close()
    End Sub

    ''' <summary>Los vehículos del cliente.</summary>
    Private Sub LoadVehiculos()
        ' The client code is the only parameter, so the grid lists just this client's vehicles,
        ' ordered by plate. The grid and the binding source point to the same DataTable.
        Dim dt As DataTable = Consulta("SELECT * FROM " & viVehiculos & " WHERE cliente = ? ORDER BY matricula", _clientCode)
        gridVehiculos.DataSource = dt
        _bindingSource.DataSource = dt
    End Sub

    ''' <summary>The brands, where the brand screen (Marcas.frmPrincipal) keeps them.</summary>
    Private Sub LoadMarcas()
        ' codigo_secc is renamed to codigo so that Lista's ValueMember finds the column.
        Lista(cbMarca, Consulta("SELECT codigo_secc AS codigo, nombre FROM FYA_SECCIONES ORDER BY nombre"))
    End Sub

    ''' <summary>Los modelos de la marca elegida.</summary>
    Private Sub LoadModelos()
        Dim marca As Object = cbMarca.SelectedValue
        ' With no brand chosen, the query filters on -1 instead of converting a missing value.
        If marca Is Nothing OrElse IsDBNull(marca) Then marca = -1
        Lista(cbModelos, Consulta("SELECT codigo, nombre FROM modelos WHERE codigoMarca = ? ORDER BY nombre", CLng(marca)))
    End Sub

    Private Sub LoadTiposVehiculo()
        Lista(cbTipoVehiculo, Consulta("SELECT codigo, nombre FROM TiposVehiculo ORDER BY nombre"))
    End Sub

    Private Sub LoadTiposCombustible()
        Lista(cbTipoCombustible, Consulta("SELECT codigo, nombre FROM TiposCombustible ORDER BY nombre"))
    End Sub

    Private Sub LoadTiposCambio()
        Lista(cbTipoCambio, Consulta("SELECT codigo, nombre FROM TiposCambio ORDER BY nombre"))
    End Sub

    ''' <summary>
    ''' Every query given to Lista must return columns named codigo and nombre. Setting
    ''' SelectedIndex to -1 after binding leaves nothing chosen, because binding alone selects the
    ''' first row.
    ''' </summary>
    Private Sub Lista(combo As ComboBox, dt As DataTable)
        combo.DataSource = dt
        combo.DisplayMember = "nombre"
        combo.ValueMember = "codigo"
        combo.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' The values are added in the order given, which must match the "?" placeholders in the SQL.
    ''' </summary>
    Private Function Consulta(sql As String, ParamArray valores() As Object) As DataTable
        Dim dt As New DataTable
        Using cmd As New OleDbCommand(sql, _database.conexion)
            For Each v As Object In valores
                cmd.Parameters.AddWithValue("?", v)
            Next
            Using da As New OleDbDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' _loaded is false while the fields are emptied and true again at the end. A codigo of -1
    ''' marks the form as holding no stored vehicle. The insurance type is cleared in two places:
    ''' all three radio buttons are unchecked and the Tag of lblTipoSeguro is set to Nothing.
    ''' </summary>
    Private Sub ClearFields()
        _loaded = False
        codigo = -1
        For Each t As TextBox In {txtMatricula, txtNota, txtMotor, txtNroPuertas, txtKilometros, txtCodLlave, txtCodRadio, txtNroChasis, txtCodColor, txtColor, txtVersion}
            t.Text = ""
        Next
        For Each c As ComboBox In {cbMarca, cbModelos, cbTipoVehiculo, cbTipoCombustible, cbTipoCambio, cbAseguradora}
            c.SelectedIndex = -1
        Next
        rbTodoRiesgo.Checked = False
        rbTerceros.Checked = False
        rbFranquicia.Checked = False
        lblTipoSeguro.Tag = Nothing
        _loaded = True
    End Sub
End Class
