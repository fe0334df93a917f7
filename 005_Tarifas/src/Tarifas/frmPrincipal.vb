Namespace Tarifas
    ''' <summary>
    ''' Price lists (table tarifa: a name and the dates it applies between): list, search by name,
    ''' new, save and delete, in the form of the other catalogue screens (Marcas). Opened from
    ''' 045_Ventas and 053_Mantenimiento.
    ''' </summary>
    Public Class frmPrincipal
        Dim _BaseDatos As ConexionBD.ConexionBD
        Dim _ut As Utilidades.Utilidades1
        Dim _empleado As PermisosEmpleado.PermisosEmpleado
        Dim _bs As New BindingSource
        ''' <summary>True once a row has been shown, so editing opens the Save/Cancel panel.</summary>
        Dim _Cargando As Boolean = False
        ''' <summary>-1: no price list shown; saving then inserts a new one.</summary>
        Public codigo As Long = -1

        Private Shared _Instancia As frmPrincipal

        Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _empleado As PermisosEmpleado.PermisosEmpleado) As frmPrincipal
            Get
                If _Instancia Is Nothing Then
                    _Instancia = New frmPrincipal(_bd, _ut, _empleado)
                Else
                    _Instancia.Activate()
                End If
                Return _Instancia
            End Get
        End Property

        Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _empleado As PermisosEmpleado.PermisosEmpleado)
            _BaseDatos = _bd
            Me._ut = _ut
            Me._empleado = _empleado
            Reports.GridLoader._database = _bd
            InitializeComponent()
            Dim _Redimensionar As New Redimensionar.Redimensionar
            _Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
            Dim _colorear As New Redimensionar.Colorear(_BaseDatos.conexion, _ut.disco_num, _ut.proc)
            _colorear.ColorearFormulario(Me)
        End Sub

        Private Sub frmPrincipal_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
            _Instancia = Nothing
        End Sub

        Private Sub frmPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            Limpiar()
            CargarLista()
            MostrarFila()
        End Sub

        Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
            codigo = -1
            DialogResult = DialogResult.Cancel
            Close()
        End Sub

        Private Sub Limpiar()
            _Cargando = False
            txtNombre.Text = ""
            dtpDesde.Value = Date.Today
            dtpHasta.Value = Date.Today
            txtBuscaNombre.Text = ""
            codigo = -1
        End Sub

        Private Function Comando(sql As String, ParamArray valores() As Object) As OleDb.OleDbCommand
            Dim cmd As New OleDb.OleDbCommand(sql, _BaseDatos.conexion)
            For i As Integer = 0 To valores.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, valores(i))
            Next
            Return cmd
        End Function

        Private Sub CargarLista()
            Dim dt As New DataTable
            Dim adaptador As New OleDb.OleDbDataAdapter(Comando("SELECT id, nombre, desde, hasta FROM tarifa ORDER BY nombre"))
            adaptador.Fill(dt)
            gridTarifas.DataSource = dt
            _bs.DataSource = dt
        End Sub

        Private Sub MostrarFila()
            _Cargando = False
            If gridTarifas.Rows.Count > 0 Then
                Dim fila As DataGridViewRow = If(gridTarifas.CurrentRow, gridTarifas.Rows(0))
                codigo = fila.Cells("id").Value
                txtNombre.Text = IIf(IsDBNull(fila.Cells("nombre").Value), "", fila.Cells("nombre").Value)
                If Not IsDBNull(fila.Cells("desde").Value) Then dtpDesde.Value = fila.Cells("desde").Value
                If Not IsDBNull(fila.Cells("hasta").Value) Then dtpHasta.Value = fila.Cells("hasta").Value
            Else
                Limpiar()
            End If
            _Cargando = True
        End Sub

        Private Sub gridTarifas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridTarifas.CellClick
            If e.RowIndex > -1 And e.RowIndex < gridTarifas.Rows.Count Then
                gridTarifas.CurrentCell = gridTarifas.Rows(e.RowIndex).Cells("nombre")
                MostrarFila()
                OkCancelPanel(False)
            End If
        End Sub

        Private Sub txtBuscaNombre_TextChanged(sender As Object, e As EventArgs) Handles txtBuscaNombre.TextChanged
            If _bs.DataSource Is Nothing Then Exit Sub
            _bs.Filter = If(txtBuscaNombre.Text.Length > 0, "nombre LIKE '%" & txtBuscaNombre.Text.Replace("'", "''") & "%'", "")
        End Sub

        Private Sub Datos_Changed(sender As Object, e As EventArgs) Handles txtNombre.TextChanged, dtpDesde.ValueChanged, dtpHasta.ValueChanged
            If _Cargando Then OkCancelPanel(True)
        End Sub

        Private Sub OkCancelPanel(visibilidad As Boolean)
            frOkCancel.Visible = visibilidad
        End Sub

        Private Sub cmdNuevo_Click(sender As Object, e As EventArgs) Handles cmdNuevo.Click
            Limpiar()
            _Cargando = True
            txtNombre.Focus()
            OkCancelPanel(True)
        End Sub

        Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
            If txtNombre.Text.Trim.Length = 0 Then
                MsgBox("Falta el nombre de la tarifa", MsgBoxStyle.Information, "Atención")
                txtNombre.Focus()
                Exit Sub
            End If
            If codigo = -1 Then
                Dim maximo As Object = Comando("SELECT MAX(id) FROM tarifa").ExecuteScalar()
                codigo = If(IsDBNull(maximo) OrElse maximo Is Nothing, 0, CLng(maximo)) + 1
                Comando("INSERT INTO tarifa (id, nombre, desde, hasta) VALUES (?, ?, ?, ?)", codigo, txtNombre.Text, dtpDesde.Value.Date, dtpHasta.Value.Date).ExecuteNonQuery()
            Else
                Comando("UPDATE tarifa SET nombre = ?, desde = ?, hasta = ? WHERE id = ?", txtNombre.Text, dtpDesde.Value.Date, dtpHasta.Value.Date, codigo).ExecuteNonQuery()
            End If
            CargarLista()
            OkCancelPanel(False)
        End Sub

        Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
            Limpiar()
            MostrarFila()
            OkCancelPanel(False)
        End Sub

        Private Sub cmdEliminar_Click(sender As Object, e As EventArgs) Handles cmdEliminar.Click
            If codigo > -1 Then
                frEliminar.Location = New Point(0, 0)
                frEliminar.Size = Panel3.Size
                frEliminar.Visible = True
                lblDescripcion.Text = txtNombre.Text
            End If
        End Sub

        Private Sub cmdCancelarEliminar_Click(sender As Object, e As EventArgs) Handles cmdCancelarEliminar.Click
            frEliminar.Visible = False
        End Sub

        Private Sub cmdEliminarTarifa_Click(sender As Object, e As EventArgs) Handles cmdEliminarTarifa.Click
            frEliminar.Visible = False
            Comando("DELETE FROM tarifa WHERE id = ?", codigo).ExecuteNonQuery()
            Limpiar()
            CargarLista()
            MostrarFila()
            OkCancelPanel(False)
        End Sub
    End Class
End Namespace
