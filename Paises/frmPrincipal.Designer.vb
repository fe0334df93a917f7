<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.frEliminar = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblDescripcion = New System.Windows.Forms.Label()
        Me.cmdEliminarConfirmar = New System.Windows.Forms.Button()
        Me.cmdCancelarEliminar = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.chkActivado = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.gridPaises = New System.Windows.Forms.DataGridView()
        Me.colCodigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtBuscaNombre = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.frOkCancel = New System.Windows.Forms.Panel()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdNuevo = New System.Windows.Forms.Button()
        Me.cmdEliminar = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(1032, 83)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(103, 115, 118)
        Me.Controls.Add(Me.Panel1)
        '
        'lblTitulo
        '
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Location = New System.Drawing.Point(20, 18)
        Me.lblTitulo.Size = New System.Drawing.Size(600, 45)
        Me.lblTitulo.Text = "Países"
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!)
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.lblTitulo)
        '
        'Panel3
        '
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Location = New System.Drawing.Point(0, 84)
        Me.Panel3.Size = New System.Drawing.Size(1032, 560)
        Me.Controls.Add(Me.Panel3)
        '
        'frEliminar
        '
        Me.frEliminar.Name = "frEliminar"
        Me.frEliminar.Location = New System.Drawing.Point(0, 0)
        Me.frEliminar.Size = New System.Drawing.Size(1032, 560)
        Me.frEliminar.Visible = False
        Me.Panel3.Controls.Add(Me.frEliminar)
        '
        'Panel4
        '
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Location = New System.Drawing.Point(316, 160)
        Me.Panel4.Size = New System.Drawing.Size(400, 230)
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frEliminar.Controls.Add(Me.Panel4)
        '
        'Label23
        '
        Me.Label23.Name = "Label23"
        Me.Label23.Location = New System.Drawing.Point(10, 10)
        Me.Label23.Size = New System.Drawing.Size(380, 30)
        Me.Label23.Text = "¿Desea eliminar el país?"
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Panel4.Controls.Add(Me.Label23)
        '
        'lblDescripcion
        '
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Location = New System.Drawing.Point(10, 50)
        Me.lblDescripcion.Size = New System.Drawing.Size(380, 60)
        Me.lblDescripcion.Text = ""
        Me.lblDescripcion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Panel4.Controls.Add(Me.lblDescripcion)
        '
        'cmdEliminarConfirmar
        '
        Me.cmdEliminarConfirmar.Name = "cmdEliminarConfirmar"
        Me.cmdEliminarConfirmar.Location = New System.Drawing.Point(40, 150)
        Me.cmdEliminarConfirmar.Size = New System.Drawing.Size(140, 50)
        Me.cmdEliminarConfirmar.Text = "Eliminar"
        Me.Panel4.Controls.Add(Me.cmdEliminarConfirmar)
        '
        'cmdCancelarEliminar
        '
        Me.cmdCancelarEliminar.Name = "cmdCancelarEliminar"
        Me.cmdCancelarEliminar.Location = New System.Drawing.Point(220, 150)
        Me.cmdCancelarEliminar.Size = New System.Drawing.Size(140, 50)
        Me.cmdCancelarEliminar.Text = "Cancelar"
        Me.Panel4.Controls.Add(Me.cmdCancelarEliminar)
        '
        'GroupBox1
        '
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Location = New System.Drawing.Point(20, 35)
        Me.GroupBox1.Size = New System.Drawing.Size(540, 420)
        Me.GroupBox1.Text = "Datos"
        Me.Panel3.Controls.Add(Me.GroupBox1)
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(15, 35)
        Me.Label2.Size = New System.Drawing.Size(100, 22)
        Me.Label2.Text = "Nombre"
        Me.GroupBox1.Controls.Add(Me.Label2)
        '
        'txtNombre
        '
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Location = New System.Drawing.Point(120, 33)
        Me.txtNombre.Size = New System.Drawing.Size(400, 22)
        Me.GroupBox1.Controls.Add(Me.txtNombre)
        '
        'chkActivado
        '
        Me.chkActivado.Name = "chkActivado"
        Me.chkActivado.Location = New System.Drawing.Point(120, 70)
        Me.chkActivado.Size = New System.Drawing.Size(300, 22)
        Me.chkActivado.Text = "Activado"
        Me.GroupBox1.Controls.Add(Me.chkActivado)
        '
        'Label8
        '
        Me.Label8.Name = "Label8"
        Me.Label8.Location = New System.Drawing.Point(596, 5)
        Me.Label8.Size = New System.Drawing.Size(300, 25)
        Me.Label8.Text = "Países"
        Me.Panel3.Controls.Add(Me.Label8)
        '
        'gridPaises
        '
        Me.gridPaises.Name = "gridPaises"
        Me.gridPaises.Location = New System.Drawing.Point(596, 35)
        Me.gridPaises.Size = New System.Drawing.Size(413, 420)
        Me.gridPaises.AllowUserToAddRows = False
        Me.gridPaises.AllowUserToDeleteRows = False
        Me.gridPaises.ReadOnly = True
        Me.gridPaises.RowHeadersVisible = False
        Me.gridPaises.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridPaises.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCodigo, Me.colNombre})
        Me.gridPaises.AutoGenerateColumns = False
        Me.gridPaises.BackgroundColor = System.Drawing.Color.White
        Me.gridPaises.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Panel3.Controls.Add(Me.gridPaises)
        '
        'colCodigo
        '
        Me.colCodigo.Name = "colCodigo"
        Me.colCodigo.HeaderText = "Código"
        Me.colCodigo.DataPropertyName = "IDPAIS"
        Me.colCodigo.Visible = False
        '
        'colNombre
        '
        Me.colNombre.Name = "colNombre"
        Me.colNombre.HeaderText = "Nombre"
        Me.colNombre.DataPropertyName = "NOMBRE"
        Me.colNombre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        '
        'Panel5
        '
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Location = New System.Drawing.Point(596, 465)
        Me.Panel5.Size = New System.Drawing.Size(413, 40)
        Me.Panel3.Controls.Add(Me.Panel5)
        '
        'Label10
        '
        Me.Label10.Name = "Label10"
        Me.Label10.Location = New System.Drawing.Point(5, 10)
        Me.Label10.Size = New System.Drawing.Size(100, 22)
        Me.Label10.Text = "Buscar"
        Me.Panel5.Controls.Add(Me.Label10)
        '
        'txtBuscaNombre
        '
        Me.txtBuscaNombre.Name = "txtBuscaNombre"
        Me.txtBuscaNombre.Location = New System.Drawing.Point(110, 8)
        Me.txtBuscaNombre.Size = New System.Drawing.Size(295, 22)
        Me.Panel5.Controls.Add(Me.txtBuscaNombre)
        '
        'Panel2
        '
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Location = New System.Drawing.Point(0, 645)
        Me.Panel2.Size = New System.Drawing.Size(1032, 75)
        Me.Controls.Add(Me.Panel2)
        '
        'frOkCancel
        '
        Me.frOkCancel.Name = "frOkCancel"
        Me.frOkCancel.Location = New System.Drawing.Point(0, 0)
        Me.frOkCancel.Size = New System.Drawing.Size(1032, 75)
        Me.frOkCancel.Visible = False
        Me.Panel2.Controls.Add(Me.frOkCancel)
        '
        'cmdGuardar
        '
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Location = New System.Drawing.Point(700, 12)
        Me.cmdGuardar.Size = New System.Drawing.Size(150, 50)
        Me.cmdGuardar.Text = "Guardar"
        Me.frOkCancel.Controls.Add(Me.cmdGuardar)
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Location = New System.Drawing.Point(860, 12)
        Me.cmdCancelar.Size = New System.Drawing.Size(150, 50)
        Me.cmdCancelar.Text = "Cancelar"
        Me.frOkCancel.Controls.Add(Me.cmdCancelar)
        '
        'cmdNuevo
        '
        Me.cmdNuevo.Name = "cmdNuevo"
        Me.cmdNuevo.Location = New System.Drawing.Point(20, 12)
        Me.cmdNuevo.Size = New System.Drawing.Size(150, 50)
        Me.cmdNuevo.Text = "Nuevo"
        Me.Panel2.Controls.Add(Me.cmdNuevo)
        '
        'cmdEliminar
        '
        Me.cmdEliminar.Name = "cmdEliminar"
        Me.cmdEliminar.Location = New System.Drawing.Point(180, 12)
        Me.cmdEliminar.Size = New System.Drawing.Size(150, 50)
        Me.cmdEliminar.Text = "Eliminar"
        Me.Panel2.Controls.Add(Me.cmdEliminar)
        '
        'cmdAyuda
        '
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Location = New System.Drawing.Point(700, 12)
        Me.cmdAyuda.Size = New System.Drawing.Size(150, 50)
        Me.cmdAyuda.Text = "Ayuda"
        Me.Panel2.Controls.Add(Me.cmdAyuda)
        '
        'cmdSalir
        '
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Location = New System.Drawing.Point(860, 12)
        Me.cmdSalir.Size = New System.Drawing.Size(150, 50)
        Me.cmdSalir.Text = "Salir"
        Me.Panel2.Controls.Add(Me.cmdSalir)
        '
        'frmPrincipal
        '
        Me.ClientSize = New System.Drawing.Size(1032, 720)
        Me.Name = "frmPrincipal"
        Me.Text = "Países"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents frEliminar As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lblDescripcion As System.Windows.Forms.Label
    Friend WithEvents cmdEliminarConfirmar As System.Windows.Forms.Button
    Friend WithEvents cmdCancelarEliminar As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents chkActivado As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents gridPaises As System.Windows.Forms.DataGridView
    Friend WithEvents colCodigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtBuscaNombre As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents frOkCancel As System.Windows.Forms.Panel
    Friend WithEvents cmdGuardar As System.Windows.Forms.Button
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdNuevo As System.Windows.Forms.Button
    Friend WithEvents cmdEliminar As System.Windows.Forms.Button
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
End Class
