' A search dialog for suppliers: the user types a name, tax ID (CIF) or phone, the form builds a
' query against the proveedores table and shows the rows in a grid. Clicking a data row stores
' that supplier's code and name in the public fields and closes the dialog with OK. The cancel
' button closes it with Cancel. The caller reads the selection fields after the dialog returns.
Imports ConexionBD
Imports Utilidades
Imports Redimensionar

Public Class frmBuscar
    Dim ut As Utilidades1
    Dim colores As Colorear
    Dim bd As ConexionBD.ConexionBD

    ''' <summary>
    ''' Stays -1 unless a grid row is clicked, so a cancelled dialog leaves -1 here.
    ''' </summary>
    Public provSeleccionado As Long = -1
    Public nomProvSeleccionado As String = ""

    ''' <summary>
    ''' Reuses the caller's connection and utilities. Colouring gets empty strings where the
    ''' parameterless constructor passes ut.disco_num and ut.proc.
    ''' </summary>
    Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades1)
        Me.bd = _bd
        Me.ut = _ut
        InitializeComponent()

        Dim r As Redimensionar.Redimensionar = New Redimensionar.Redimensionar
        r.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        Me.colores = New Redimensionar.Colorear(bd.conexion, "", "")

        ' aplicamos la funcion ColorearFormulario pasando le el formulario
        colores.ColorearFormulario(Me)
    End Sub

    ''' <summary>
    ''' Opens its own connection and builds its own Utilidades1 from it.
    ''' </summary>
    Sub New()
        Me.bd = ConexionBD.ConexionBD.AbrirConexion
        Me.ut = New Utilidades1(bd.conexion, "msg_Bases", "msg_Usuarios", "msg_Entorno", Application.StartupPath)

        InitializeComponent()
        Dim r As Redimensionar.Redimensionar = New Redimensionar.Redimensionar
        r.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        Me.colores = New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)

        ' aplicamos la funcion ColorearFormulario pasando le el formulario
        colores.ColorearFormulario(Me)
    End Sub

    Private Sub cmdBuscar_Click(sender As Object, e As EventArgs) Handles cmdBuscar.Click
        buscar()
    End Sub

    Private Sub buscar()
        ' The "1=1" lets each optional filter start with " and" whatever other filters are
        ' present. For example, a name of ana alone gives "where 1=1 and proveedores.nombre like
        ' '%ana%'".
        Dim sql = "select * from proveedores where 1=1 "

        If (txtBuscaNombre.Text.Length > 0) Then
            ' Single quotes are doubled so the typed text stays inside the SQL string literal.
            sql = sql + " and proveedores.nombre like '%" + txtBuscaNombre.Text.Replace("'", "''") + "%'"
        End If

        If (txtBuscaCif.Text.Length > 0) Then
            sql = sql + " and proveedores.cif like '%" + txtBuscaCif.Text.Replace("'", "''") + "%'"
        End If

        If (txtBuscaTelefono.Text.Length > 0) Then
            ' Phone is an exact match and may appear in any of the three phone columns.
            sql = sql + " and (proveedores.telefono='" + txtBuscaTelefono.Text.Replace("'", "''") + "' or proveedores.telefono2='" + txtBuscaTelefono.Text.Replace("'", "''") + "' or proveedores.movilcontacto='" + txtBuscaTelefono.Text.Replace("'", "''") + "')"
        End If

        ' The client filter applies only when bd.idCliente is above -1, and the store filter is
        ' nested inside it.
        If (bd.idCliente > -1) Then
            sql = sql + " and idCliente=" + CStr(bd.idCliente)
            If (bd.tienda > -1) Then
                sql = sql + "  and tienda=" + CStr(bd.tienda)
            End If
        End If

        gridProveedores.DataSource = bd.ConsultaBD_DataTable(sql)
    End Sub

    Private Sub cmdNuevaBusqueda_Click(sender As Object, e As EventArgs) Handles cmdNuevaBusqueda.Click
        txtBuscaNombre.Text = ""
        txtBuscaCif.Text = ""
        txtBuscaTelefono.Text = ""
        gridProveedores.Rows.Clear()
    End Sub

    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub gridProveedores_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridProveedores.CellClick
        Dim fila As Long = e.RowIndex

        ' RowIndex is -1 for header clicks, so those are ignored and the dialog stays open.
        If fila < 0 Or fila >= gridProveedores.Rows.Count Then
            fila = -1
        End If

        If fila > -1 Then
            ' These column names must exist in the DataTable returned by the search query.
            provSeleccionado = gridProveedores.Rows(fila).Cells("codigo_prov").Value
            nomProvSeleccionado = gridProveedores.Rows(fila).Cells("nombre").Value

            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub TextBox_GotFocus(sender As Object, e As EventArgs) Handles txtBuscaNombre.GotFocus, txtBuscaCif.GotFocus, txtBuscaTelefono.GotFocus
        sender.BackColor = Color.Yellow
        sender.mult_controles_BackColor()
    End Sub

    Private Sub TextBox_LostFocus(sender As Object, e As EventArgs) Handles txtBuscaNombre.LostFocus, txtBuscaCif.LostFocus, txtBuscaTelefono.LostFocus
        sender.BackColor = Color.White
    End Sub

    Private Sub textBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBuscaNombre.KeyPress, txtBuscaCif.KeyPress, txtBuscaTelefono.KeyPress
        ' Pressing Enter in any search box runs the same search as the button.
        If (e.KeyChar = Convert.ToChar(Keys.Enter)) Then
            buscar()
        End If
    End Sub

    Private Sub frmBuscar_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtBuscaNombre.Focus()
    End Sub

    Private Sub frmBuscar_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.BackColor = colores.ObtenerColor_Barras

        ' Stacks Panel3 just below Panel1, and Panel2 below both, with one-pixel gaps.
        Panel3.Top = Panel1.Height + 1
        Panel2.Top = Panel1.Height + Panel3.Height + 2
    End Sub
End Class
