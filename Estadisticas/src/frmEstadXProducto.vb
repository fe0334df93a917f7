''' <summary>
''' Statistics per product, opened by the sales report menu (042, "Estadística por Productos"): for
''' the chosen year, the units and amount each product and service was sold for (the lines of the
''' sales, linventas), largest amount first.
''' </summary>
Public Class frmEstadXProducto
    Inherits System.Windows.Forms.Form

    Private ReadOnly m_conBD As ConexionBD.ConexionBD
    Private ReadOnly m_Utilidades As Utilidades.Utilidades1
    Private ReadOnly m_Permisos As PermisosEmpleado.PermisosEmpleado

    Friend WithEvents lblTitulo As Label
    Friend WithEvents cbAnyo As ComboBox
    Friend WithEvents gridProductos As DataGridView
    Friend WithEvents cmdSalir As Button

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _permisos As PermisosEmpleado.PermisosEmpleado)
        m_conBD = _bd
        m_Utilidades = _ut
        m_Permisos = _permisos
        InitializeComponent()
        Dim colorear As New Redimensionar.Colorear(m_conBD.conexion, m_Utilidades.disco_num, m_Utilidades.proc)
        colorear.ColorearFormulario(Me)
    End Sub

    Private Sub InitializeComponent()
        Me.lblTitulo = New Label With {.Name = "lblTitulo", .Text = "Estadística por Productos", .Location = New Point(12, 9), .Size = New Size(300, 23)}
        Me.cbAnyo = New ComboBox With {.Name = "cbAnyo", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(320, 6), .Size = New Size(100, 21)}
        Me.gridProductos = New DataGridView With {.Name = "gridProductos", .Location = New Point(12, 40), .Size = New Size(560, 360), .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False}
        Me.cmdSalir = New Button With {.Name = "cmdSalir", .Text = "Salir", .Location = New Point(497, 408)}
        Me.ClientSize = New Size(584, 442)
        Me.Controls.AddRange(New Control() {lblTitulo, cbAnyo, gridProductos, cmdSalir})
        Me.Name = "frmEstadXProducto"
        Me.Text = "Estadística por Productos"
        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub

    Private Sub frmEstadXProducto_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        For a As Integer = Date.Today.Year - 9 To Date.Today.Year
            cbAnyo.Items.Add(a)
        Next
        cbAnyo.SelectedItem = Date.Today.Year
    End Sub

    Private Sub cbAnyo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbAnyo.SelectedIndexChanged
        Dim desde As New Date(CInt(cbAnyo.SelectedItem), 1, 1)
        gridProductos.DataSource = Tabla(m_conBD, "SELECT l.descripcion AS Producto, SUM(l.unidades) AS Unidades, SUM(l.importe) AS Importe FROM linventas AS l INNER JOIN ventas AS v ON l.numVenta = v.numVenta " &
                                         "WHERE v.fecha >= ? AND v.fecha < ? GROUP BY l.descripcion ORDER BY SUM(l.importe) DESC", desde, desde.AddYears(1))
    End Sub

    Private Sub cmdSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub

End Class
