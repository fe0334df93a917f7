<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmComponentes
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblProducto As System.Windows.Forms.Label
    Friend WithEvents gridComponentes As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbComponente As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCantidad As System.Windows.Forms.TextBox
    Friend WithEvents cmdAñadir As System.Windows.Forms.Button
    Friend WithEvents cmdQuitar As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblProducto = New System.Windows.Forms.Label()
        Me.gridComponentes = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbComponente = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCantidad = New System.Windows.Forms.TextBox()
        Me.cmdAñadir = New System.Windows.Forms.Button()
        Me.cmdQuitar = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.Text = "Producto:"
        Me.Controls.Add(Me.Label1)
        Me.lblProducto.Location = New System.Drawing.Point(130, 10)
        Me.lblProducto.Name = "lblProducto"
        Me.lblProducto.Size = New System.Drawing.Size(500, 20)
        Me.Controls.Add(Me.lblProducto)
        Me.gridComponentes.Location = New System.Drawing.Point(10, 40)
        Me.gridComponentes.Name = "gridComponentes"
        Me.gridComponentes.Size = New System.Drawing.Size(620, 300)
        Me.gridComponentes.AllowUserToAddRows = False
        Me.gridComponentes.ReadOnly = True
        Me.gridComponentes.RowHeadersVisible = False
        Me.gridComponentes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Controls.Add(Me.gridComponentes)
        Me.Label2.Location = New System.Drawing.Point(10, 355)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 20)
        Me.Label2.Text = "Componente:"
        Me.Controls.Add(Me.Label2)
        Me.cbComponente.Location = New System.Drawing.Point(100, 352)
        Me.cbComponente.Name = "cbComponente"
        Me.cbComponente.Size = New System.Drawing.Size(300, 21)
        Me.cbComponente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Controls.Add(Me.cbComponente)
        Me.Label3.Location = New System.Drawing.Point(410, 355)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 20)
        Me.Label3.Text = "Cantidad:"
        Me.Controls.Add(Me.Label3)
        Me.txtCantidad.Location = New System.Drawing.Point(480, 352)
        Me.txtCantidad.Name = "txtCantidad"
        Me.txtCantidad.Size = New System.Drawing.Size(80, 20)
        Me.Controls.Add(Me.txtCantidad)
        Me.cmdAñadir.Location = New System.Drawing.Point(10, 400)
        Me.cmdAñadir.Name = "cmdAñadir"
        Me.cmdAñadir.Size = New System.Drawing.Size(150, 50)
        Me.cmdAñadir.Text = "Añadir"
        Me.Controls.Add(Me.cmdAñadir)
        Me.cmdQuitar.Location = New System.Drawing.Point(170, 400)
        Me.cmdQuitar.Name = "cmdQuitar"
        Me.cmdQuitar.Size = New System.Drawing.Size(150, 50)
        Me.cmdQuitar.Text = "Quitar"
        Me.Controls.Add(Me.cmdQuitar)
        Me.cmdSalir.Location = New System.Drawing.Point(480, 400)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(150, 50)
        Me.cmdSalir.Text = "Salir"
        Me.Controls.Add(Me.cmdSalir)
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Name = "frmComponentes"
        Me.Text = "Componentes"
        Me.ResumeLayout(False)
    End Sub
End Class
