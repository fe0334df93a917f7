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
        Me.lblIBAN = New System.Windows.Forms.Label()
        Me.txtIBAN = New System.Windows.Forms.TextBox()
        Me.lblSwift = New System.Windows.Forms.Label()
        Me.txtSwift = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.gridBancos = New System.Windows.Forms.DataGridView()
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
        Me.lblTitulo.Text = "Bancos"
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
        Me.Label23.Text = "¿Desea eliminar el banco?"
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
        'lblIBAN
        '
        Me.lblIBAN.Name = "lblIBAN"
        Me.lblIBAN.Location = New System.Drawing.Point(15, 70)
        Me.lblIBAN.Size = New System.Drawing.Size(100, 22)
        Me.lblIBAN.Text = "IBAN"
        Me.GroupBox1.Controls.Add(Me.lblIBAN)
        '
        'txtIBAN
        '
        Me.txtIBAN.Name = "txtIBAN"
        Me.txtIBAN.Location = New System.Drawing.Point(120, 68)
        Me.txtIBAN.Size = New System.Drawing.Size(400, 22)
        Me.GroupBox1.Controls.Add(Me.txtIBAN)
        '
        'lblSwift
        '
        Me.lblSwift.Name = "lblSwift"
        Me.lblSwift.Location = New System.Drawing.Point(15, 105)
        Me.lblSwift.Size = New System.Drawing.Size(100, 22)
        Me.lblSwift.Text = "SWIFT"
        Me.GroupBox1.Controls.Add(Me.lblSwift)
        '
        'txtSwift
        '
        Me.txtSwift.Name = "txtSwift"
        Me.txtSwift.Location = New System.Drawing.Point(120, 103)
        Me.txtSwift.Size = New System.Drawing.Size(400, 22)
        Me.GroupBox1.Controls.Add(Me.txtSwift)
        '
        'Label8
        '
        Me.Label8.Name = "Label8"
        Me.Label8.Location = New System.Drawing.Point(596, 5)
        Me.Label8.Size = New System.Drawing.Size(300, 25)
        Me.Label8.Text = "Bancos"
        Me.Panel3.Controls.Add(Me.Label8)
        '
        'gridBancos
        '
        Me.gridBancos.Name = "gridBancos"
        Me.gridBancos.Location = New System.Drawing.Point(596, 35)
        Me.gridBancos.Size = New System.Drawing.Size(413, 420)
        Me.gridBancos.AllowUserToAddRows = False
        Me.gridBancos.AllowUserToDeleteRows = False
        Me.gridBancos.ReadOnly = True
        Me.gridBancos.RowHeadersVisible = False
        Me.gridBancos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridBancos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCodigo, Me.colNombre})
        Me.gridBancos.AutoGenerateColumns = False
        Me.gridBancos.BackgroundColor = System.Drawing.Color.White
        Me.gridBancos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Panel3.Controls.Add(Me.gridBancos)
        '
        'colCodigo
        '
        Me.colCodigo.Name = "colCodigo"
        Me.colCodigo.HeaderText = "Código"
        Me.colCodigo.DataPropertyName = "codBanco"
        Me.colCodigo.Visible = False
        '
        'colNombre
        '
        Me.colNombre.Name = "colNombre"
        Me.colNombre.HeaderText = "Nombre"
        Me.colNombre.DataPropertyName = "Nombre"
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
        Me.Text = "Bancos"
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
    Friend WithEvents lblIBAN As System.Windows.Forms.Label
    Friend WithEvents txtIBAN As System.Windows.Forms.TextBox
    Friend WithEvents lblSwift As System.Windows.Forms.Label
    Friend WithEvents txtSwift As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents gridBancos As System.Windows.Forms.DataGridView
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
