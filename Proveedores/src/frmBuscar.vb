''' <summary>
''' A supplier search dialog that filters the proveedores table by name, tax id and phone, shows the
''' matches in a grid, and hands back the clicked supplier through public fields. Either constructor
''' sets up the connection and utilities, scales the form to the primary screen's working area, and
''' colours it. A search runs from the search button or from Enter in any filter box. Clicking a
''' data row stores its code and name, sets DialogResult to OK and closes the form, so the caller
''' reads the two fields after the dialog returns.
''' </summary>
Public Class frmBuscar
    'Var para mensajes del sistema
    Dim ut As Utilidades.Utilidades1
    Dim colores As Redimensionar.Colorear

    'conexión con la base de datos
    Dim cn As ConexionBD.ConexionBD

    ''' <summary>
    ''' These keep 0 and "" unless a row was clicked, so the caller should check DialogResult before
    ''' using them.
    ''' </summary>
    Public provSeleccionado As Long = 0
    Public nomProvSeleccionado As String = ""

    ''' <summary>
    ''' Reuses the caller's connection and utilities, and passes empty strings to Colorear instead
    ''' of the utilities' disk and process values.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)
        MyBase.New()
        cn = _bd
        ut = _ut

        ' Llamada necesaria para el Diseñador de Windows Forms
        InitializeComponent()

        Dim _redimensionar As New Redimensionar.Redimensionar()
        _redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, _
                            System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width, _
                            System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height)

        colores = New Redimensionar.Colorear(cn.conexion, "", "")

        colores.ColorearFormulario(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        ' Opens its own connection and builds utilities with fixed section names and the startup
        ' path.
        cn = ConexionBD.ConexionBD.AbrirConexion()
        ut = New Utilidades.Utilidades1(cn.conexion, "avisos", "proveedores", "informes", Application.StartupPath)

        ' Llamada necesaria para el Diseñador de Windows Forms
        InitializeComponent()

        Dim _redimensionar As New Redimensionar.Redimensionar()
        _redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, _
                            System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width, _
                            System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height)

        colores = New Redimensionar.Colorear(cn.conexion, ut.disco_num, ut.proc)

        colores.ColorearFormulario(Me)
    End Sub
    Private Sub cmdBuscar_Click(sender As System.Object, e As System.EventArgs) Handles cmdBuscar.Click
        Buscar()
    End Sub
    Private Sub Buscar()
        ' "WHERE 1=1" lets every optional filter start with " AND ". If all boxes are empty, every
        ' supplier in the client scope is returned.
        Dim SQL As String = "SELECT nombre, cif, codigo_prov, telefono, direccion, poblacion, " & _
                                "provincia, cp, pais, observaciones, web, nomcontacto, emailcontacto, movilcontacto, " & _
                                "nombanco, iban, cuenta1, swift " & _
                            "FROM proveedores " & _
                            "WHERE 1=1 "

        If txtBuscaNombre.Text.Length > 0 Then
            ' Doubling quotes keeps typed apostrophes inside the literal, so O'Brien is sent as
            ' O''Brien.
            SQL &= " AND proveedores.nombre LIKE '%" & Me.txtBuscaNombre.Text.Replace("'", "''") & "%' "
        End If

        If txtBuscaCif.Text.Length > 0 Then
            SQL &= " AND proveedores.cif LIKE '%" & Me.txtBuscaCif.Text.Replace("'", "''") & "%' "
        End If

        If txtBuscaTelefono.Text.Length > 0 Then
            ' One phone value is matched against telefono, fax or movilcontacto. The parentheses
            ' keep the ORs together under the AND.
            SQL &= " AND (proveedores.telefono LIKE '%" & Me.txtBuscaTelefono.Text.Replace("'", "''") & "%' OR proveedores.fax LIKE '%" & Me.txtBuscaTelefono.Text.Replace("'", "''") & "%' OR proveedores.movilcontacto LIKE '%" & Me.txtBuscaTelefono.Text.Replace("'", "''") & "%') "
        End If

        ' The client filter applies only when idCliente is above 0, and the shop filter only
        ' inside it.
        If cn.idCliente > 0 Then
            SQL &= " AND proveedores.idcliente = " & cn.idCliente
            If cn.tienda > 0 Then
                SQL &= " AND proveedores.tienda = " & cn.tienda
            End If
        End If

        gridProveedores.DataSource = cn.ConsultaBD_DataTable(SQL)

    End Sub

    Private Sub cmdNuevaBusqueda_Click(sender As System.Object, e As System.EventArgs) Handles cmdNuevaBusqueda.Click
        Me.txtBuscaNombre.Text = ""
        Me.txtBuscaCif.Text = ""
        Me.txtBuscaTelefono.Text = ""
        ' The grid is unbound first because Rows.Clear cannot be used on a data-bound grid.
        Me.gridProveedores.DataSource = Nothing
        Me.gridProveedores.Rows.Clear()

    End Sub

    Private Sub Button15_Click(sender As System.Object, e As System.EventArgs) Handles Button15.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub gridProveedores_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridProveedores.CellClick
        ' Header clicks give RowIndex -1 and are ignored by the range check.
        Dim fila As Long = e.RowIndex
        If fila < 0 Or fila >= Me.gridProveedores.Rows.Count Then
            fila = -1
        End If

        If fila > -1 Then
            ' The cell names match the column names in Buscar's SELECT.
            provSeleccionado = CLng(Me.gridProveedores.Rows(CInt(fila)).Cells("codigo_prov").Value)
            nomProvSeleccionado = CStr(Me.gridProveedores.Rows(CInt(fila)).Cells("nombre").Value)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub controlFoco(sender As Object, e As System.EventArgs) Handles txtBuscaCif.GotFocus, txtBuscaNombre.GotFocus, txtBuscaTelefono.GotFocus
        ' Late-bound on sender: the focused box turns yellow and goes back to white when it loses
        ' focus.
        sender.backcolor = Color.Yellow
    End Sub
    Private Sub controlDesFoco(sender As Object, e As System.EventArgs) Handles txtBuscaCif.LostFocus, txtBuscaNombre.LostFocus, txtBuscaTelefono.LostFocus
        sender.backcolor = Color.White
    End Sub

    Private Sub controlEnter(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtBuscaCif.KeyPress, txtBuscaNombre.KeyPress, txtBuscaTelefono.KeyPress
        ' Enter runs the same search as the search button.
        If e.KeyChar = Convert.ToChar(ConsoleKey.Enter) Then
            Buscar()
        End If
    End Sub

    Private Sub frmBuscar_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        Me.txtBuscaNombre.Focus()
    End Sub

    Private Sub frmBuscar_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The background uses Colorear's bar colour and replaces the designer colour on each load.
        Me.BackColor = colores.ObtenerColor_Barras
    End Sub
End Class
