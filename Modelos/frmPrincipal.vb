Imports System.Data.OleDb

''' <summary>
''' Modelos (tabla modelos): lista, alta, cambio de nombre y baja de los modelos de la marca elegida. Se abre desde la ficha de
''' vehículos y desde el mantenimiento de talleres.
''' </summary>
Public Class frmPrincipal

    Private _BaseDatos As ConexionBD.ConexionBD
    Private _ut As Utilidades.Utilidades1
    ''' <summary>While False, text changes come from loading a row and do not open Save/Cancel.</summary>
    Private _Cargando As Boolean = False
    Private _bs As New BindingSource
    ''' <summary>-1: nothing selected; saving then inserts a new row.</summary>
    Public codigo As Long = -1
    Private Const TABLA As String = "modelos"

    Private Shared _Instancia As frmPrincipal
    ''' <summary>Only one instance at a time; asking again brings it to the front.</summary>
    Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1) As frmPrincipal
        Get
            If _Instancia Is Nothing Then
                _Instancia = New frmPrincipal(_bd, _ut)
            Else
                _Instancia.Activate()
            End If
            Return _Instancia
        End Get
    End Property

    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1)
        _BaseDatos = _bd
        Me._ut = _ut
        InitializeComponent()

        Dim _Redimensionar As New Redimensionar.Redimensionar
        _Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        Dim _colorear As New Redimensionar.Colorear(_BaseDatos.conexion, Me._ut.disco_num, Me._ut.proc)
        _colorear.ColorearFormulario(Me)
    End Sub

    Private Sub frmPrincipal_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        _Instancia = Nothing
    End Sub

    Private Sub frmPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarMarcas()
        Cargarlistadoitems()
        Obteneritemdelalista()
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Close()
    End Sub

    Private Function Comando(sql As String, ParamArray valores() As Object) As OleDbCommand
        Dim cmd As New OleDbCommand(sql, _BaseDatos.conexion)
        For Each v As Object In valores
            cmd.Parameters.AddWithValue("?", v)
        Next
        Return cmd
    End Function

    ''' <summary>The brands, where the brand screen (Marcas.frmPrincipal) keeps them.</summary>
    Private Sub CargarMarcas()
        Dim dt As New DataTable
        Using da As New OleDbDataAdapter(Comando("SELECT codigo_secc AS codigo, nombre FROM FYA_SECCIONES ORDER BY nombre"))
            da.Fill(dt)
        End Using
        cbMarca.DataSource = dt
        cbMarca.DisplayMember = "nombre"
        cbMarca.ValueMember = "codigo"
    End Sub

    Private Function MarcaElegida() As Long
        Return If(cbMarca.SelectedValue Is Nothing OrElse IsDBNull(cbMarca.SelectedValue), -1, CLng(cbMarca.SelectedValue))
    End Function

    Private Sub cbMarca_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMarca.SelectedIndexChanged
        If Not _Cargando Then Exit Sub
        Cargarlistadoitems()
        Obteneritemdelalista()
        OkCancelPanel(False)
    End Sub

    Private Sub Cargarlistadoitems()
        Dim dt As New DataTable
        Using da As New OleDbDataAdapter(Comando("SELECT codigo, nombre FROM " & TABLA & " WHERE codigoMarca = ? ORDER BY nombre", MarcaElegida()))
            da.Fill(dt)
        End Using
        gridSecciones.DataSource = dt
        _bs.DataSource = dt
    End Sub

    Private Sub Obteneritemdelalista()
        _Cargando = False
        If gridSecciones.Rows.Count > 0 Then
            Dim fila As DataGridViewRow = If(gridSecciones.CurrentRow, gridSecciones.Rows(0))
            codigo = CLng(fila.Cells("codigo_secc").Value)
            txtNombre.Text = If(IsDBNull(fila.Cells("nombre").Value), "", fila.Cells("nombre").Value.ToString)
        Else
            Limpiar()
        End If
        _Cargando = True
    End Sub

    Private Sub Limpiar()
        txtNombre.Text = ""
        codigo = -1
    End Sub

    Private Sub gridSecciones_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridSecciones.CellClick
        If e.RowIndex < 0 Or e.RowIndex >= gridSecciones.Rows.Count Then Exit Sub
        gridSecciones.ClearSelection()
        gridSecciones.CurrentCell = gridSecciones.Rows(e.RowIndex).Cells("nombre")
        Obteneritemdelalista()
        OkCancelPanel(False)
    End Sub

    Private Sub OkCancelPanel(visible As Boolean)
        frOkCancel.Visible = visible
        Panel2.Visible = Not visible
    End Sub

    Private Sub txtNombre_TextChanged(sender As Object, e As EventArgs) Handles txtNombre.TextChanged
        If _Cargando Then OkCancelPanel(True)
    End Sub

    Private Sub txtNombre_GotFocus(sender As Object, e As EventArgs) Handles txtNombre.GotFocus, txtBuscaNombre.GotFocus
        sender.BackColor = Color.Yellow
    End Sub

    Private Sub txtNombre_LostFocus(sender As Object, e As EventArgs) Handles txtNombre.LostFocus, txtBuscaNombre.LostFocus
        sender.BackColor = Color.White
    End Sub

    Private Sub txtBuscaNombre_TextChanged(sender As Object, e As EventArgs) Handles txtBuscaNombre.TextChanged
        If _bs.DataSource Is Nothing Then Exit Sub
        _bs.Filter = If(txtBuscaNombre.Text.Length > 0, "nombre like '%" & txtBuscaNombre.Text.Replace("'", "''") & "%'", "")
    End Sub

    Private Sub cmdNuevo_Click(sender As Object, e As EventArgs) Handles cmdNuevo.Click
        ' True means the licence's item limit for the table has been reached.
        If _ut.ComprobarLimiteItems(TABLA) Then
            Dim _frm As New Avisos.frmAvisoLimite(TABLA)
            _frm.ShowDialog()
            Exit Sub
        End If
        Limpiar()
        OkCancelPanel(True)
        txtNombre.Focus()
    End Sub

    Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
        If txtNombre.Text.Trim.Length = 0 Then
            MsgBox("Falta la descripción", MsgBoxStyle.Information, "Atención")
            txtNombre.Focus()
            Exit Sub
        End If
        If MarcaElegida() = -1 Then
            MsgBox("Seleccione una marca", MsgBoxStyle.Information, "Atención")
            cbMarca.Focus()
            Exit Sub
        End If
        If codigo = -1 Then
            Dim siguiente As Object = Comando("SELECT MAX(codigo) FROM " & TABLA).ExecuteScalar
            codigo = If(IsDBNull(siguiente) OrElse siguiente Is Nothing, 0, CLng(siguiente)) + 1
            Comando("INSERT INTO " & TABLA & " (codigo, nombre, codigoMarca) VALUES (?, ?, ?)", codigo, txtNombre.Text, MarcaElegida()).ExecuteNonQuery()
        Else
            Comando("UPDATE " & TABLA & " SET nombre = ? WHERE codigo = ?", txtNombre.Text, codigo).ExecuteNonQuery()
        End If
        Dim guardado As Long = codigo
        Cargarlistadoitems()
        For Each fila As DataGridViewRow In gridSecciones.Rows
            If CLng(fila.Cells("codigo_secc").Value) = guardado Then gridSecciones.CurrentCell = fila.Cells("nombre")
        Next
        Obteneritemdelalista()
        OkCancelPanel(False)
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Obteneritemdelalista()
        OkCancelPanel(False)
    End Sub

    Private Sub cmdEliminar_Click(sender As Object, e As EventArgs) Handles cmdEliminar.Click
        If _ut.ObtenerTipoLic = Utilidades.Utilidades1.Licencias.modoCaducado Then
            Dim _frm As New Avisos.frmModCaducado
            _frm.ShowDialog()
            Exit Sub
        End If
        If codigo = -1 Then Exit Sub
        frEliminar.Location = New Point(0, 0)
        frEliminar.Size = Panel3.Size
        lblDescripcion.Text = txtNombre.Text
        frEliminar.Visible = True
    End Sub

    Private Sub cmdCancelarEliminar_Click(sender As Object, e As EventArgs) Handles cmdCancelarEliminar.Click
        frEliminar.Visible = False
    End Sub

    Private Sub cmdEliminarSi_Click(sender As Object, e As EventArgs) Handles cmdEliminarSi.Click
        frEliminar.Visible = False
        Comando("DELETE FROM " & TABLA & " WHERE codigo = ?", codigo).ExecuteNonQuery()
        Limpiar()
        Cargarlistadoitems()
        Obteneritemdelalista()
        OkCancelPanel(False)
    End Sub
End Class
