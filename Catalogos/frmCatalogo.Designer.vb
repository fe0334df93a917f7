<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCatalogo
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
        Me.Label8 = New System.Windows.Forms.Label()
        Me.gridCatalogo = New System.Windows.Forms.DataGridView()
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
        Me.Panel1.SetBounds(0, 0, 1032, 83)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(103, 115, 118)
        Me.Controls.Add(Me.Panel1)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.SetBounds(20, 18, 600, 45)
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!)
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.lblTitulo)
        '
        'Panel3: the entry's data, the list and the search; frEliminar covers it while a delete is confirmed.
        '
        Me.Panel3.Name = "Panel3"
        Me.Panel3.SetBounds(0, 84, 1032, 560)
        Me.Controls.Add(Me.Panel3)
        Me.frEliminar.Name = "frEliminar"
        Me.frEliminar.SetBounds(0, 0, 1032, 560)
        Me.frEliminar.Visible = False
        Me.Panel3.Controls.Add(Me.frEliminar)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.SetBounds(316, 160, 400, 230)
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frEliminar.Controls.Add(Me.Panel4)
        Me.Label23.Name = "Label23"
        Me.Label23.SetBounds(10, 10, 380, 30)
        Me.Label23.Text = "¿Desea eliminar este elemento?"
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Panel4.Controls.Add(Me.Label23)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.SetBounds(10, 50, 380, 60)
        Me.lblDescripcion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Panel4.Controls.Add(Me.lblDescripcion)
        Me.cmdEliminarConfirmar.Name = "cmdEliminarConfirmar"
        Me.cmdEliminarConfirmar.SetBounds(40, 150, 140, 50)
        Me.cmdEliminarConfirmar.Text = "Eliminar"
        Me.Panel4.Controls.Add(Me.cmdEliminarConfirmar)
        Me.cmdCancelarEliminar.Name = "cmdCancelarEliminar"
        Me.cmdCancelarEliminar.SetBounds(220, 150, 140, 50)
        Me.cmdCancelarEliminar.Text = "Cancelar"
        Me.Panel4.Controls.Add(Me.cmdCancelarEliminar)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.SetBounds(20, 35, 540, 420)
        Me.GroupBox1.Text = "Datos"
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Label2.Name = "Label2"
        Me.Label2.SetBounds(15, 35, 100, 22)
        Me.Label2.Text = "Nombre"
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.SetBounds(120, 33, 400, 22)
        Me.GroupBox1.Controls.Add(Me.txtNombre)
        Me.Label8.Name = "Label8"
        Me.Label8.SetBounds(596, 5, 300, 25)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.gridCatalogo.Name = "gridCatalogo"
        Me.gridCatalogo.SetBounds(596, 35, 413, 380)
        Me.gridCatalogo.AllowUserToAddRows = False
        Me.gridCatalogo.AllowUserToDeleteRows = False
        Me.gridCatalogo.ReadOnly = True
        Me.gridCatalogo.RowHeadersVisible = False
        Me.gridCatalogo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridCatalogo.AutoGenerateColumns = False
        Me.gridCatalogo.BackgroundColor = System.Drawing.Color.White
        Me.gridCatalogo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.colCodigo.Name = "colCodigo"
        Me.colCodigo.HeaderText = "Código"
        Me.colCodigo.Visible = False
        Me.colNombre.Name = "colNombre"
        Me.colNombre.HeaderText = "Nombre"
        Me.colNombre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.gridCatalogo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCodigo, Me.colNombre})
        Me.Panel3.Controls.Add(Me.gridCatalogo)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.SetBounds(596, 425, 413, 80)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Label10.Name = "Label10"
        Me.Label10.SetBounds(5, 10, 100, 22)
        Me.Label10.Text = "Buscar"
        Me.Panel5.Controls.Add(Me.Label10)
        Me.txtBuscaNombre.Name = "txtBuscaNombre"
        Me.txtBuscaNombre.SetBounds(110, 8, 295, 22)
        Me.Panel5.Controls.Add(Me.txtBuscaNombre)
        '
        'Panel2: new, delete, help and exit; frOkCancel covers it while an entry is written.
        '
        Me.Panel2.Name = "Panel2"
        Me.Panel2.SetBounds(0, 645, 1032, 75)
        Me.Controls.Add(Me.Panel2)
        Me.frOkCancel.Name = "frOkCancel"
        Me.frOkCancel.SetBounds(0, 0, 1032, 75)
        Me.frOkCancel.Visible = False
        Me.Panel2.Controls.Add(Me.frOkCancel)
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.SetBounds(700, 12, 150, 50)
        Me.cmdGuardar.Text = "Guardar"
        Me.frOkCancel.Controls.Add(Me.cmdGuardar)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.SetBounds(860, 12, 150, 50)
        Me.cmdCancelar.Text = "Cancelar"
        Me.frOkCancel.Controls.Add(Me.cmdCancelar)
        Me.cmdNuevo.Name = "cmdNuevo"
        Me.cmdNuevo.SetBounds(20, 12, 150, 50)
        Me.cmdNuevo.Text = "Nuevo"
        Me.Panel2.Controls.Add(Me.cmdNuevo)
        Me.cmdEliminar.Name = "cmdEliminar"
        Me.cmdEliminar.SetBounds(180, 12, 150, 50)
        Me.cmdEliminar.Text = "Eliminar"
        Me.Panel2.Controls.Add(Me.cmdEliminar)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.SetBounds(700, 12, 150, 50)
        Me.cmdAyuda.Text = "Ayuda"
        Me.Panel2.Controls.Add(Me.cmdAyuda)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.SetBounds(860, 12, 150, 50)
        Me.cmdSalir.Text = "Salir"
        Me.Panel2.Controls.Add(Me.cmdSalir)
        '
        'frmCatalogo
        '
        Me.ClientSize = New System.Drawing.Size(1032, 720)
        Me.Name = "frmPrincipal"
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
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Protected Friend WithEvents gridCatalogo As System.Windows.Forms.DataGridView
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
