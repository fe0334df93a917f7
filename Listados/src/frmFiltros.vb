''' <summary>
''' What the report filters share: a list of codes and names read from the program's database, with
''' "(Todos)" (code -1) first, and accept/cancel. Each filter the menus open names its list and the
''' members the menus read.
''' </summary>
Public Class frmFiltroListado
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the protected constructor sets these. An instance made with the parameterless New has
    ''' both as Nothing.
    ''' </summary>
    Protected ReadOnly _bd As ConexionBD.ConexionBD
    Protected ReadOnly _ut As Utilidades.Utilidades1

    Friend WithEvents lblTitulo As Label
    Friend WithEvents cbSeleccion As ComboBox
    Friend WithEvents cmdAceptar As Button
    Friend WithEvents cmdSalir As Button

    ''' <summary>
    ''' Builds the controls only. The list stays empty, so codigoFiltro reads -1.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <param name="consulta">SELECT of two columns: the code and the name shown; its ? take the values given.</param>
    Protected Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal titulo As String, ByVal consulta As String, ByVal ParamArray valores() As Object)
        _bd = bd
        _ut = ut
        InitializeComponent()
        lblTitulo.Text = titulo
        Me.Text = titulo
        cbSeleccion.Items.Add(New KeyValuePair(Of Long, String)(-1, "(Todos)"))
        Dim tabla As New DataTable
        ' OleDb matches ? markers by position, not by name. The values are therefore added in the
        ' order they are given, and the "?" name plays no part. Fill opens a closed connection and
        ' closes it again afterwards. An error in the query leaves the constructor by exception,
        ' and no form is made.
        Using cmd As New OleDb.OleDbCommand(consulta, bd.conexion)
            For Each v As Object In valores
                cmd.Parameters.AddWithValue("?", v)
            Next
            Using da As New OleDb.OleDbDataAdapter(cmd)
                da.Fill(tabla)
            End Using
        End Using
        For Each fila As DataRow In tabla.Rows
            ' Rows with a null code are skipped. A null name becomes "", so a row (7, null) gives
            ' the item (7, ""). CLng raises an error for a code that is not numeric. The combo
            ' shows each pair's Value through DisplayMember.
            If Not IsDBNull(fila(0)) Then cbSeleccion.Items.Add(New KeyValuePair(Of Long, String)(CLng(fila(0)), CStr(IIf(IsDBNull(fila(1)), "", fila(1)))))
        Next
        cbSeleccion.SelectedIndex = 0
    End Sub

    Private Sub InitializeComponent()
        Me.lblTitulo = New Label()
        Me.cbSeleccion = New ComboBox()
        Me.cmdAceptar = New Button()
        Me.cmdSalir = New Button()
        Me.SuspendLayout()
        Me.lblTitulo.Location = New Point(12, 9)
        Me.lblTitulo.Size = New Size(360, 23)
        Me.lblTitulo.Name = "lblTitulo"
        Me.cbSeleccion.Location = New Point(12, 40)
        Me.cbSeleccion.Size = New Size(360, 21)
        Me.cbSeleccion.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cbSeleccion.DisplayMember = "Value"
        Me.cbSeleccion.Name = "cbSeleccion"
        Me.cmdAceptar.Location = New Point(12, 75)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Text = "ACEPTAR"
        Me.cmdSalir.Location = New Point(112, 75)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Text = "volver"
        Me.AcceptButton = Me.cmdAceptar
        Me.CancelButton = Me.cmdSalir
        Me.ClientSize = New Size(384, 112)
        Me.Controls.AddRange(New Control() {Me.lblTitulo, Me.cbSeleccion, Me.cmdAceptar, Me.cmdSalir})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "frmFiltroListado"
        Me.ResumeLayout(False)
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>The chosen code; -1 for all.</summary>
    Public ReadOnly Property codigoFiltro As Long
        Get
            ' The list is a DropDownList, so nothing can be typed. SelectedItem is Nothing only
            ' when no item exists, as with the parameterless constructor.
            If cbSeleccion.SelectedItem Is Nothing Then Return -1
            ' Every item added is a KeyValuePair(Of Long, String), so the DirectCast cannot fail
            ' on a selected item.
            Return DirectCast(cbSeleccion.SelectedItem, KeyValuePair(Of Long, String)).Key
        End Get
    End Property
End Class

''' <summary>The employee whose hours or sales are listed (Empleados).</summary>
Public Class frmFiltroEmpleados
    Inherits frmFiltroListado

    ''' <param name="soloActivos">Leaves out the disabled employees.</param>
    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal soloActivos As Boolean)
        ' The soloActivos switch changes the SQL text itself, while the query takes no ? values.
        MyBase.New(bd, ut, "Empleados", "SELECT Codigo, nombre FROM Empleados" & IIf(soloActivos, " WHERE desabilitado = False", "") & " ORDER BY nombre")
    End Sub

    ''' <summary>The column of the employee's code in the time records the listing filters.</summary>
    Public ReadOnly Property campoFiltro As String
        Get
            ' A fixed column name. The chosen code is in codigoFiltro.
            Return "codEmpleado"
        End Get
    End Property
End Class

''' <summary>The section of the services listed (FYA_SECCIONES).</summary>
Public Class frmFiltroServicios
    Inherits frmFiltroListado

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1)
        MyBase.New(bd, ut, "Secciones", "SELECT codigo_secc, nombre FROM FYA_SECCIONES ORDER BY nombre")
    End Sub

    ''' <summary>
    ''' Both names read the same chosen section code.
    ''' </summary>
    Public ReadOnly Property codFiltroServicio As Long
        Get
            Return codigoFiltro
        End Get
    End Property
    Public ReadOnly Property codigoSeccion As Long
        Get
            Return codigoFiltro
        End Get
    End Property
    Public ReadOnly Property campoFiltro As String
        Get
            Return "idSeccion"
        End Get
    End Property
End Class

''' <summary>The subsection whose invoices are listed (Tienda_subsecciones).</summary>
Public Class frmFiltroSubSeccion
    Inherits frmFiltroListado

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1)
        MyBase.New(bd, ut, "Subsecciones", "SELECT idSubSeccion, SubSeccion FROM Tienda_subsecciones ORDER BY SubSeccion")
    End Sub

    Public ReadOnly Property codFiltroSeccion As Long
        Get
            Return codigoFiltro
        End Get
    End Property
End Class

''' <summary>The supplier whose products are listed (proveedores); codSeccion stays all sections.</summary>
Public Class frmFiltroProductos
    Inherits frmFiltroListado

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1)
        MyBase.New(bd, ut, "Proveedores", "SELECT codigo_prov, nombre FROM proveedores ORDER BY nombre")
    End Sub

    Public ReadOnly Property codProveedor As Long
        Get
            Return codigoFiltro
        End Get
    End Property
    ''' <summary>
    ''' This always returns -1, whatever is chosen.
    ''' </summary>
    Public ReadOnly Property codSeccion As Long
        Get
            Return -1
        End Get
    End Property
End Class

''' <summary>The section (family) whose sales by zone are listed; the account stays all suppliers.</summary>
Public Class frmFiltroZonas
    Inherits frmFiltroListado

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1)
        ' The same section table as frmFiltroServicios, under the title "Familias".
        MyBase.New(bd, ut, "Familias", "SELECT codigo_secc, nombre FROM FYA_SECCIONES ORDER BY nombre")
    End Sub

    Public ReadOnly Property cbFamilia As Long
        Get
            Return codigoFiltro
        End Get
    End Property
    ''' <summary>
    ''' This always returns -1.
    ''' </summary>
    Public ReadOnly Property cbCCuenta As Long
        Get
            Return -1
        End Get
    End Property
End Class

''' <summary>The price list whose prices are listed (tarifa).</summary>
Public Class frmSelTarifa
    Inherits frmFiltroListado

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal accesoCompleto As Boolean)
        ' Lists every price list. accesoCompleto does not change the query.
        MyBase.New(bd, ut, "Tarifas", "SELECT id, nombre FROM tarifa ORDER BY nombre")
    End Sub

    Public ReadOnly Property codTarifa As Long
        Get
            Return codigoFiltro
        End Get
    End Property
End Class

''' <summary>The product a listing is limited to (Producto); -1 for all.</summary>
Public Class frmListaProductos
    Inherits frmFiltroListado

    ''' <param name="filtro">Only the products whose name contains it (all when empty).</param>
    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal filtro As String, ByVal soloActivos As Boolean)
        ' The name pattern goes in as a ? value, not as SQL text, so a quote inside filtro cannot
        ' change the statement. For example, filtro "pan" gives "%pan%". An empty filtro gives
        ' "%%", which matches every name that is not null. A % or _ typed inside filtro still
        ' works as a wildcard.
        MyBase.New(bd, ut, "Productos", "SELECT Codigo_Cliente, Nombre FROM Producto WHERE Nombre LIKE ?" & IIf(soloActivos, " AND Activo = True", "") & " ORDER BY Nombre", "%" & filtro & "%")
    End Sub

    Public ReadOnly Property codigoProducto As Long
        Get
            Return codigoFiltro
        End Get
    End Property
    Public ReadOnly Property codigoSeleccionado As Long
        Get
            Return codigoFiltro
        End Get
    End Property
    Public ReadOnly Property cbProducto As Long
        Get
            Return codigoFiltro
        End Get
    End Property
End Class

''' <summary>
''' The products of a stock listing: one section or all, the order, and which stock to show
''' (negative, above zero, below the minimum).
''' </summary>
Public Class frmSelProductos
    Inherits frmFiltroListado

    Friend WithEvents cbOrden As ComboBox
    Friend WithEvents chkStockNegativo As CheckBox
    Friend WithEvents chkStockMayorCero As CheckBox
    Friend WithEvents chkBajoMinimo As CheckBox

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1)
        ' The base constructor has already filled the section list and placed its buttons at y=75.
        MyBase.New(bd, ut, "Productos", "SELECT codigo_secc, nombre FROM FYA_SECCIONES ORDER BY nombre")
        ' The order list sits where the buttons were. That is why the buttons move down and the
        ' window grows at the end of this constructor.
        cbOrden = New ComboBox With {.Name = "cbOrden", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(12, 75), .Size = New Size(170, 21)}
        cbOrden.Items.AddRange(New Object() {"Nombre", "Codigo", "Stock"})
        ' Starts on "Nombre", so orden is never empty.
        cbOrden.SelectedIndex = 0
        ' The three boxes are independent: any of them, all of them or none can be ticked
        ' together.
        chkStockNegativo = New CheckBox With {.Name = "chkStockNegativo", .Text = "Stock negativo", .Location = New Point(12, 105), .Size = New Size(170, 20)}
        chkStockMayorCero = New CheckBox With {.Name = "chkStockMayorCero", .Text = "Stock mayor que cero", .Location = New Point(12, 130), .Size = New Size(170, 20)}
        chkBajoMinimo = New CheckBox With {.Name = "chkBajoMinimo", .Text = "Bajo mínimo", .Location = New Point(12, 155), .Size = New Size(170, 20)}
        Me.Controls.AddRange(New Control() {cbOrden, chkStockNegativo, chkStockMayorCero, chkBajoMinimo})
        ' Both buttons move below the last checkbox (y=155, height 20). Otherwise the new controls
        ' would cover them.
        cmdAceptar.Top = 185
        cmdSalir.Top = 185
        Me.ClientSize = New Size(384, 222)
    End Sub

    ''' <summary>The column of Producto the chosen code filters.</summary>
    Public ReadOnly Property campoFiltro As String
        Get
            Return "Id_Seccion"
        End Get
    End Property
    Public ReadOnly Property CodigoProducto As Long
        Get
            Return codigoFiltro
        End Get
    End Property
    Public ReadOnly Property orden As String
        Get
            ' This is the text of the chosen item, always one of "Nombre", "Codigo" or "Stock".
            Return cbOrden.Text
        End Get
    End Property
    Public ReadOnly Property StockNegativo As Boolean
        Get
            Return chkStockNegativo.Checked
        End Get
    End Property
    Public ReadOnly Property StockMayorCero As Boolean
        Get
            Return chkStockMayorCero.Checked
        End Get
    End Property
    Public ReadOnly Property BajoMinimo As Boolean
        Get
            Return chkBajoMinimo.Checked
        End Get
    End Property
End Class

''' <summary>All customers, or one to be searched for next.</summary>
Public Class frmHistoricoClientes
    Inherits System.Windows.Forms.Form

    Friend WithEvents optTodos As RadioButton
    Friend WithEvents optUno As RadioButton
    Friend WithEvents cmdAceptar As Button
    Friend WithEvents cmdSalir As Button

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1)
        ' Both radio buttons sit in the same form, so exactly one is checked, and optTodos starts
        ' checked. The bd and ut arguments are not kept.
        optTodos = New RadioButton With {.Name = "optTodos", .Text = "Todos los clientes", .Checked = True, .Location = New Point(12, 12), .Size = New Size(250, 20)}
        optUno = New RadioButton With {.Name = "optUno", .Text = "Un cliente", .Location = New Point(12, 40), .Size = New Size(250, 20)}
        cmdAceptar = New Button With {.Name = "cmdAceptar", .Text = "ACEPTAR", .Location = New Point(12, 75)}
        cmdSalir = New Button With {.Name = "cmdSalir", .Text = "volver", .Location = New Point(112, 75)}
        ' There is no InitializeComponent here; the controls are built and added directly.
        Me.Controls.AddRange(New Control() {optTodos, optUno, cmdAceptar, cmdSalir})
        Me.AcceptButton = cmdAceptar
        Me.CancelButton = cmdSalir
        Me.ClientSize = New Size(284, 112)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "frmHistoricoClientes"
        Me.Text = "Clientes"
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>True when all customers are listed.</summary>
    Public ReadOnly Property todos As Boolean
        Get
            ' False means "Un cliente" was chosen.
            Return optTodos.Checked
        End Get
    End Property
    Public ReadOnly Property Predeterminado As Boolean
        Get
            Return todos
        End Get
    End Property
End Class

''' <summary>The date dialog for the listings that take only a first day (up to today).</summary>
Public Class frmFechaDesde
    Inherits frmFechas

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal titulo As String,
                   ByVal mostrarTipoGasto As Boolean, ByVal accesoCompleto As Boolean,
                   ByVal mostrarTerminal As Boolean, ByVal mostrarFacturacionSuperior As Boolean)
        ' The base constructor builds the whole dialog; only the "Hasta" part is then hidden.
        ' hasta still reads the hidden picker, which starts at the current date, so the range ends
        ' today unless it is set.
        MyBase.New(_bd, _ut, titulo, mostrarTipoGasto, accesoCompleto, mostrarTerminal, mostrarFacturacionSuperior)
        lblHasta.Visible = False
        dtHasta.Visible = False
    End Sub
End Class

''' <summary>Tells that the report files of this installation must be installed, and closes.</summary>
Public Class frmInstalarReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblMensaje As Label
    Friend WithEvents cmdAceptar As Button

    Public Sub New()
        lblMensaje = New Label With {.Name = "lblMensaje", .Text = "Instalación de informes", .Location = New Point(12, 12), .Size = New Size(300, 40)}
        ' With DialogResult set on the button, a click closes the modal form with OK without any
        ' handler. The label's text is fixed.
        cmdAceptar = New Button With {.Name = "cmdAceptar", .Text = "ACEPTAR", .Location = New Point(12, 60), .DialogResult = DialogResult.OK}
        Me.Controls.AddRange(New Control() {lblMensaje, cmdAceptar})
        Me.AcceptButton = cmdAceptar
        Me.ClientSize = New Size(324, 100)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "frmInstalarReport"
        Me.Text = "Informes"
    End Sub
End Class
