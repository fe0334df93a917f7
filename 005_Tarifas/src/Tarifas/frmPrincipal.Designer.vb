Namespace Tarifas
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtBuscaNombre As System.Windows.Forms.TextBox
    Friend WithEvents gridTarifas As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents frEliminar As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lblDescripcion As System.Windows.Forms.Label
    Friend WithEvents cmdEliminarTarifa As System.Windows.Forms.Button
    Friend WithEvents cmdCancelarEliminar As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdNuevo As System.Windows.Forms.Button
    Friend WithEvents cmdEliminar As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents frOkCancel As System.Windows.Forms.Panel
    Friend WithEvents cmdGuardar As System.Windows.Forms.Button
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents colCodigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDesde As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHasta As System.Windows.Forms.DataGridViewTextBoxColumn

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtBuscaNombre = New System.Windows.Forms.TextBox()
        Me.gridTarifas = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.frEliminar = New System.Windows.Forms.Panel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblDescripcion = New System.Windows.Forms.Label()
        Me.cmdEliminarTarifa = New System.Windows.Forms.Button()
        Me.cmdCancelarEliminar = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdNuevo = New System.Windows.Forms.Button()
        Me.cmdEliminar = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.frOkCancel = New System.Windows.Forms.Panel()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.colCodigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDesde = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHasta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SuspendLayout()
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(800, 60)
        Me.Controls.Add(Me.Panel1)
        Me.lblTitulo.Location = New System.Drawing.Point(10, 10)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(400, 40)
        Me.lblTitulo.Text = "Tarifas"
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel3.Location = New System.Drawing.Point(0, 61)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(800, 460)
        Me.Controls.Add(Me.Panel3)
        Me.Panel5.Location = New System.Drawing.Point(10, 5)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(380, 35)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Label10.Location = New System.Drawing.Point(5, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(150, 20)
        Me.Label10.Text = "Buscar por el nombre:"
        Me.Panel5.Controls.Add(Me.Label10)
        Me.txtBuscaNombre.Location = New System.Drawing.Point(160, 5)
        Me.txtBuscaNombre.Name = "txtBuscaNombre"
        Me.txtBuscaNombre.Size = New System.Drawing.Size(210, 20)
        Me.Panel5.Controls.Add(Me.txtBuscaNombre)
        Me.gridTarifas.Location = New System.Drawing.Point(10, 45)
        Me.gridTarifas.Name = "gridTarifas"
        Me.gridTarifas.Size = New System.Drawing.Size(380, 405)
        Me.gridTarifas.AllowUserToAddRows = False
        Me.gridTarifas.ReadOnly = True
        Me.gridTarifas.RowHeadersVisible = False
        Me.gridTarifas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridTarifas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCodigo, Me.colNombre, Me.colDesde, Me.colHasta})
        Me.Panel3.Controls.Add(Me.gridTarifas)
        Me.GroupBox1.Location = New System.Drawing.Point(400, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(390, 140)
        Me.GroupBox1.Text = "Tarifa"
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Label3.Location = New System.Drawing.Point(10, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 20)
        Me.Label3.Text = "Desde:"
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.dtpDesde.Location = New System.Drawing.Point(95, 60)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(150, 20)
        Me.GroupBox1.Controls.Add(Me.dtpDesde)
        Me.Label4.Location = New System.Drawing.Point(10, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 20)
        Me.Label4.Text = "Hasta:"
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.dtpHasta.Location = New System.Drawing.Point(95, 90)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(150, 20)
        Me.GroupBox1.Controls.Add(Me.dtpHasta)
        Me.Label2.Location = New System.Drawing.Point(10, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 20)
        Me.Label2.Text = "Nombre *:"
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.txtNombre.Location = New System.Drawing.Point(95, 30)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(280, 20)
        Me.GroupBox1.Controls.Add(Me.txtNombre)
        Me.frEliminar.Location = New System.Drawing.Point(0, 0)
        Me.frEliminar.Name = "frEliminar"
        Me.frEliminar.Size = New System.Drawing.Size(800, 460)
        Me.frEliminar.Visible = False
        Me.Panel3.Controls.Add(Me.frEliminar)
        Me.Label23.Location = New System.Drawing.Point(10, 10)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(600, 40)
        Me.Label23.Text = "Se va a eliminar definitivamente el registro..."
        Me.frEliminar.Controls.Add(Me.Label23)
        Me.lblDescripcion.Location = New System.Drawing.Point(10, 55)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Size = New System.Drawing.Size(600, 30)
        Me.frEliminar.Controls.Add(Me.lblDescripcion)
        Me.cmdEliminarTarifa.Location = New System.Drawing.Point(10, 100)
        Me.cmdEliminarTarifa.Name = "cmdEliminarTarifa"
        Me.cmdEliminarTarifa.Size = New System.Drawing.Size(180, 40)
        Me.cmdEliminarTarifa.Text = "Eliminar registro"
        Me.frEliminar.Controls.Add(Me.cmdEliminarTarifa)
        Me.cmdCancelarEliminar.Location = New System.Drawing.Point(200, 100)
        Me.cmdCancelarEliminar.Name = "cmdCancelarEliminar"
        Me.cmdCancelarEliminar.Size = New System.Drawing.Size(180, 40)
        Me.cmdCancelarEliminar.Text = "Cancelar"
        Me.frEliminar.Controls.Add(Me.cmdCancelarEliminar)
        Me.Panel2.Location = New System.Drawing.Point(0, 522)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(800, 70)
        Me.Controls.Add(Me.Panel2)
        Me.cmdNuevo.Location = New System.Drawing.Point(10, 10)
        Me.cmdNuevo.Name = "cmdNuevo"
        Me.cmdNuevo.Size = New System.Drawing.Size(160, 50)
        Me.cmdNuevo.Text = "Nuevo registro"
        Me.Panel2.Controls.Add(Me.cmdNuevo)
        Me.cmdEliminar.Location = New System.Drawing.Point(180, 10)
        Me.cmdEliminar.Name = "cmdEliminar"
        Me.cmdEliminar.Size = New System.Drawing.Size(160, 50)
        Me.cmdEliminar.Text = "Eliminar registro"
        Me.Panel2.Controls.Add(Me.cmdEliminar)
        Me.cmdSalir.Location = New System.Drawing.Point(630, 10)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(160, 50)
        Me.cmdSalir.Text = "Volver"
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.frOkCancel.Location = New System.Drawing.Point(350, 10)
        Me.frOkCancel.Name = "frOkCancel"
        Me.frOkCancel.Size = New System.Drawing.Size(340, 50)
        Me.frOkCancel.Visible = False
        Me.Panel2.Controls.Add(Me.frOkCancel)
        Me.cmdGuardar.Location = New System.Drawing.Point(0, 0)
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Size = New System.Drawing.Size(160, 50)
        Me.cmdGuardar.Text = "Aceptar"
        Me.frOkCancel.Controls.Add(Me.cmdGuardar)
        Me.cmdCancelar.Location = New System.Drawing.Point(170, 0)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(160, 50)
        Me.cmdCancelar.Text = "Cancelar"
        Me.frOkCancel.Controls.Add(Me.cmdCancelar)
        Me.colCodigo.DataPropertyName = "id"
        Me.colCodigo.HeaderText = "id"
        Me.colCodigo.Name = "id"
        Me.colCodigo.Visible = False
        Me.colNombre.DataPropertyName = "nombre"
        Me.colNombre.HeaderText = "Nombre"
        Me.colNombre.Name = "nombre"
        Me.colDesde.DataPropertyName = "desde"
        Me.colDesde.HeaderText = "Desde"
        Me.colDesde.Name = "desde"
        Me.colHasta.DataPropertyName = "hasta"
        Me.colHasta.HeaderText = "Hasta"
        Me.colHasta.Name = "hasta"
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmPrincipal"
        Me.Text = "Tarifas"
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
