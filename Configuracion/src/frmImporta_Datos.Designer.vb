<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmImporta_Datos
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optClientes = New System.Windows.Forms.RadioButton()
        Me.optProductos = New System.Windows.Forms.RadioButton()
        Me.optServicios = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFichero = New System.Windows.Forms.TextBox()
        Me.cmdExaminar = New System.Windows.Forms.Button()
        Me.cmdImportar = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(600, 60)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(103, 115, 118)
        Me.Controls.Add(Me.Panel1)
        '
        'lblTitulo
        '
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Location = New System.Drawing.Point(20, 12)
        Me.lblTitulo.Size = New System.Drawing.Size(560, 36)
        Me.lblTitulo.Text = "Importar datos"
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!)
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.lblTitulo)
        '
        'GroupBox1
        '
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Location = New System.Drawing.Point(20, 75)
        Me.GroupBox1.Size = New System.Drawing.Size(560, 110)
        Me.GroupBox1.Text = "Datos que se importan"
        Me.Controls.Add(Me.GroupBox1)
        '
        'optClientes
        '
        Me.optClientes.Name = "optClientes"
        Me.optClientes.Location = New System.Drawing.Point(15, 25)
        Me.optClientes.Size = New System.Drawing.Size(200, 22)
        Me.optClientes.Text = "Clientes"
        Me.GroupBox1.Controls.Add(Me.optClientes)
        '
        'optProductos
        '
        Me.optProductos.Name = "optProductos"
        Me.optProductos.Location = New System.Drawing.Point(15, 50)
        Me.optProductos.Size = New System.Drawing.Size(200, 22)
        Me.optProductos.Text = "Productos"
        Me.optProductos.Checked = True
        Me.GroupBox1.Controls.Add(Me.optProductos)
        '
        'optServicios
        '
        Me.optServicios.Name = "optServicios"
        Me.optServicios.Location = New System.Drawing.Point(15, 75)
        Me.optServicios.Size = New System.Drawing.Size(200, 22)
        Me.optServicios.Text = "Servicios"
        Me.GroupBox1.Controls.Add(Me.optServicios)
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(20, 200)
        Me.Label1.Size = New System.Drawing.Size(80, 22)
        Me.Label1.Text = "Fichero"
        Me.Controls.Add(Me.Label1)
        '
        'txtFichero
        '
        Me.txtFichero.Name = "txtFichero"
        Me.txtFichero.Location = New System.Drawing.Point(105, 198)
        Me.txtFichero.Size = New System.Drawing.Size(370, 22)
        Me.Controls.Add(Me.txtFichero)
        '
        'cmdExaminar
        '
        Me.cmdExaminar.Name = "cmdExaminar"
        Me.cmdExaminar.Location = New System.Drawing.Point(480, 194)
        Me.cmdExaminar.Size = New System.Drawing.Size(100, 30)
        Me.cmdExaminar.Text = "Examinar"
        Me.Controls.Add(Me.cmdExaminar)
        '
        'cmdImportar
        '
        Me.cmdImportar.Name = "cmdImportar"
        Me.cmdImportar.Location = New System.Drawing.Point(270, 250)
        Me.cmdImportar.Size = New System.Drawing.Size(150, 50)
        Me.cmdImportar.Text = "Importar"
        Me.Controls.Add(Me.cmdImportar)
        '
        'cmdSalir
        '
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Location = New System.Drawing.Point(430, 250)
        Me.cmdSalir.Size = New System.Drawing.Size(150, 50)
        Me.cmdSalir.Text = "Salir"
        Me.Controls.Add(Me.cmdSalir)
        '
        'frmImporta_Datos
        '
        Me.ClientSize = New System.Drawing.Size(600, 320)
        Me.Name = "frmImporta_Datos"
        Me.Text = "Importar datos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optClientes As System.Windows.Forms.RadioButton
    Friend WithEvents optProductos As System.Windows.Forms.RadioButton
    Friend WithEvents optServicios As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFichero As System.Windows.Forms.TextBox
    Friend WithEvents cmdExaminar As System.Windows.Forms.Button
    Friend WithEvents cmdImportar As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
End Class
