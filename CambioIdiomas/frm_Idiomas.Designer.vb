<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_Idiomas
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtBuscar = New System.Windows.Forms.TextBox()
        Me.gridTextos = New System.Windows.Forms.DataGridView()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEspañol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTraduccion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(800, 70)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(103, 115, 118)
        Me.Controls.Add(Me.Panel1)
        '
        'lblTitulo
        '
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Location = New System.Drawing.Point(20, 15)
        Me.lblTitulo.Size = New System.Drawing.Size(600, 40)
        Me.lblTitulo.Text = "Idiomas"
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!)
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.lblTitulo)
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(20, 80)
        Me.Label1.Size = New System.Drawing.Size(100, 22)
        Me.Label1.Text = "Buscar"
        Me.Controls.Add(Me.Label1)
        '
        'txtBuscar
        '
        Me.txtBuscar.Name = "txtBuscar"
        Me.txtBuscar.Location = New System.Drawing.Point(125, 78)
        Me.txtBuscar.Size = New System.Drawing.Size(300, 22)
        Me.Controls.Add(Me.txtBuscar)
        '
        'gridTextos
        '
        Me.gridTextos.Name = "gridTextos"
        Me.gridTextos.Location = New System.Drawing.Point(20, 110)
        Me.gridTextos.Size = New System.Drawing.Size(760, 420)
        Me.gridTextos.AllowUserToAddRows = False
        Me.gridTextos.AllowUserToDeleteRows = False
        Me.gridTextos.ReadOnly = False
        Me.gridTextos.RowHeadersVisible = False
        Me.gridTextos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridTextos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colID, Me.colEspañol, Me.colTraduccion})
        Me.gridTextos.AutoGenerateColumns = False
        Me.gridTextos.BackgroundColor = System.Drawing.Color.White
        Me.Controls.Add(Me.gridTextos)
        '
        'colID
        '
        Me.colID.Name = "colID"
        Me.colID.HeaderText = "Nº"
        Me.colID.DataPropertyName = "ID"
        Me.colID.Visible = False
        '
        'colEspañol
        '
        Me.colEspañol.Name = "colEspañol"
        Me.colEspañol.HeaderText = "Texto"
        Me.colEspañol.DataPropertyName = "ESPAÑOL"
        Me.colEspañol.ReadOnly = True
        Me.colEspañol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        '
        'colTraduccion
        '
        Me.colTraduccion.Name = "colTraduccion"
        Me.colTraduccion.HeaderText = "Traducción"
        Me.colTraduccion.DataPropertyName = "TRADUCCION1"
        Me.colTraduccion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        '
        'cmdGuardar
        '
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Location = New System.Drawing.Point(480, 545)
        Me.cmdGuardar.Size = New System.Drawing.Size(140, 45)
        Me.cmdGuardar.Text = "Guardar"
        Me.cmdGuardar.Visible = False
        Me.Controls.Add(Me.cmdGuardar)
        '
        'cmdSalir
        '
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Location = New System.Drawing.Point(640, 545)
        Me.cmdSalir.Size = New System.Drawing.Size(140, 45)
        Me.cmdSalir.Text = "Salir"
        Me.Controls.Add(Me.cmdSalir)
        '
        'frm_Idiomas
        '
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Name = "frm_Idiomas"
        Me.Text = "Idiomas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBuscar As System.Windows.Forms.TextBox
    Friend WithEvents gridTextos As System.Windows.Forms.DataGridView
    Friend WithEvents colID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEspañol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTraduccion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmdGuardar As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
End Class
