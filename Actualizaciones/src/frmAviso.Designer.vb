<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAviso
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAviso))
        Me.frCabecera = New System.Windows.Forms.Panel()
        Me.cmdActualizar = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.picSolver = New System.Windows.Forms.PictureBox()
        Me.picTPV = New System.Windows.Forms.PictureBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblTipoPrograma = New System.Windows.Forms.Label()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.frAvisoRenovacion = New System.Windows.Forms.Panel()
        Me.lblInfoVersiones = New System.Windows.Forms.Label()
        Me.lblAviso = New System.Windows.Forms.Label()
        Me.tmrAbrir = New System.Windows.Forms.Timer(Me.components)
        Me.tmrCerrar = New System.Windows.Forms.Timer(Me.components)
        Me.tmrEspera = New System.Windows.Forms.Timer(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.frNoActualiza = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.frCabecera.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.picSolver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTPV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frAvisoRenovacion.SuspendLayout()
        Me.frNoActualiza.SuspendLayout()
        Me.SuspendLayout()
        '
        'frCabecera
        '
        Me.frCabecera.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(135, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.frCabecera.Controls.Add(Me.frNoActualiza)
        Me.frCabecera.Controls.Add(Me.Button1)
        Me.frCabecera.Controls.Add(Me.cmdActualizar)
        Me.frCabecera.Controls.Add(Me.Panel2)
        Me.frCabecera.Controls.Add(Me.Panel3)
        Me.frCabecera.Controls.Add(Me.cmdSalir)
        Me.frCabecera.Controls.Add(Me.frAvisoRenovacion)
        Me.frCabecera.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frCabecera.Location = New System.Drawing.Point(2, 2)
        Me.frCabecera.Name = "frCabecera"
        Me.frCabecera.Size = New System.Drawing.Size(435, 109)
        Me.frCabecera.TabIndex = 48
        '
        'cmdActualizar
        '
        Me.cmdActualizar.BackColor = System.Drawing.Color.White
        Me.cmdActualizar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdActualizar.Font = New System.Drawing.Font("Arial", 19.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdActualizar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdActualizar.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdActualizar.Location = New System.Drawing.Point(28, 215)
        Me.cmdActualizar.Name = "cmdActualizar"
        Me.cmdActualizar.Size = New System.Drawing.Size(264, 46)
        Me.cmdActualizar.TabIndex = 24
        Me.cmdActualizar.Text = "Actualizar"
        Me.cmdActualizar.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(159, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.Panel2.Controls.Add(Me.picSolver)
        Me.Panel2.Controls.Add(Me.picTPV)
        Me.Panel2.Location = New System.Drawing.Point(28, 16)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(372, 128)
        Me.Panel2.TabIndex = 13
        '
        'picSolver
        '
        Me.picSolver.Image = CType(resources.GetObject("picSolver.Image"), System.Drawing.Image)
        Me.picSolver.Location = New System.Drawing.Point(114, 10)
        Me.picSolver.Name = "picSolver"
        Me.picSolver.Size = New System.Drawing.Size(144, 148)
        Me.picSolver.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSolver.TabIndex = 5
        Me.picSolver.TabStop = False
        Me.picSolver.Visible = False
        '
        'picTPV
        '
        Me.picTPV.Image = CType(resources.GetObject("picTPV.Image"), System.Drawing.Image)
        Me.picTPV.Location = New System.Drawing.Point(80, 36)
        Me.picTPV.Name = "picTPV"
        Me.picTPV.Size = New System.Drawing.Size(176, 88)
        Me.picTPV.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picTPV.TabIndex = 4
        Me.picTPV.TabStop = False
        Me.picTPV.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.Panel3.Controls.Add(Me.PictureBox2)
        Me.Panel3.Controls.Add(Me.lblTipoPrograma)
        Me.Panel3.Location = New System.Drawing.Point(212, 152)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(220, 28)
        Me.Panel3.TabIndex = 27
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(4, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(25, 23)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 24
        Me.PictureBox2.TabStop = False
        '
        'lblTipoPrograma
        '
        Me.lblTipoPrograma.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoPrograma.Location = New System.Drawing.Point(35, 4)
        Me.lblTipoPrograma.Name = "lblTipoPrograma"
        Me.lblTipoPrograma.Size = New System.Drawing.Size(183, 20)
        Me.lblTipoPrograma.TabIndex = 4
        Me.lblTipoPrograma.Text = "GARLALIN Gestor"
        Me.lblTipoPrograma.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSalir.Font = New System.Drawing.Font("Arial", 19.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdSalir.Location = New System.Drawing.Point(117, 318)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(201, 40)
        Me.cmdSalir.TabIndex = 17
        Me.cmdSalir.Text = "Hacer clic aquí para salir"
        Me.cmdSalir.UseVisualStyleBackColor = True
        '
        'frAvisoRenovacion
        '
        Me.frAvisoRenovacion.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.frAvisoRenovacion.Controls.Add(Me.lblInfoVersiones)
        Me.frAvisoRenovacion.Controls.Add(Me.lblAviso)
        Me.frAvisoRenovacion.Location = New System.Drawing.Point(16, 173)
        Me.frAvisoRenovacion.Name = "frAvisoRenovacion"
        Me.frAvisoRenovacion.Size = New System.Drawing.Size(388, 23)
        Me.frAvisoRenovacion.TabIndex = 24
        '
        'lblInfoVersiones
        '
        Me.lblInfoVersiones.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoVersiones.Location = New System.Drawing.Point(4, 62)
        Me.lblInfoVersiones.Name = "lblInfoVersiones"
        Me.lblInfoVersiones.Size = New System.Drawing.Size(383, 35)
        Me.lblInfoVersiones.TabIndex = 22
        Me.lblInfoVersiones.Text = "Sentimos comunicarle que no hay información disponible"
        Me.lblInfoVersiones.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAviso
        '
        Me.lblAviso.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAviso.Location = New System.Drawing.Point(5, 17)
        Me.lblAviso.Name = "lblAviso"
        Me.lblAviso.Size = New System.Drawing.Size(364, 23)
        Me.lblAviso.TabIndex = 4
        Me.lblAviso.Text = "Se ha encontrado actualizaciones"
        Me.lblAviso.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrAbrir
        '
        Me.tmrAbrir.Enabled = True
        Me.tmrAbrir.Interval = 1
        '
        'tmrCerrar
        '
        Me.tmrCerrar.Interval = 1
        '
        'tmrEspera
        '
        Me.tmrEspera.Interval = 2000
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Font = New System.Drawing.Font("Arial", 19.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Button1.Location = New System.Drawing.Point(28, 215)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(264, 46)
        Me.Button1.TabIndex = 25
        Me.Button1.Text = "Actualizar"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'frNoActualiza
        '
        Me.frNoActualiza.BackColor = System.Drawing.Color.YellowGreen
        Me.frNoActualiza.Controls.Add(Me.Label1)
        Me.frNoActualiza.Controls.Add(Me.Label3)
        Me.frNoActualiza.Controls.Add(Me.Label2)
        Me.frNoActualiza.Location = New System.Drawing.Point(4, 1)
        Me.frNoActualiza.Name = "frNoActualiza"
        Me.frNoActualiza.Size = New System.Drawing.Size(432, 107)
        Me.frNoActualiza.TabIndex = 26
        Me.frNoActualiza.Visible = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(412, 35)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Solver"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(33, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(365, 23)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "SU PROGRAMA ESTA COMPLETAMENTE ACTUALIZADO"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(426, 103)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Tpv"
        '
        'frmAviso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(439, 113)
        Me.Controls.Add(Me.frCabecera)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmAviso"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmAviso"
        Me.TopMost = True
        Me.frCabecera.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.picSolver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTPV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frAvisoRenovacion.ResumeLayout(False)
        Me.frNoActualiza.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents frCabecera As System.Windows.Forms.Panel
    Friend WithEvents frAvisoRenovacion As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents lblAviso As System.Windows.Forms.Label
    Friend WithEvents tmrAbrir As System.Windows.Forms.Timer
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblTipoPrograma As System.Windows.Forms.Label
    Friend WithEvents tmrCerrar As System.Windows.Forms.Timer
    Friend WithEvents tmrEspera As System.Windows.Forms.Timer
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblInfoVersiones As System.Windows.Forms.Label
    Friend WithEvents cmdActualizar As System.Windows.Forms.Button
    Friend WithEvents picTPV As System.Windows.Forms.PictureBox
    Friend WithEvents picSolver As System.Windows.Forms.PictureBox
    Friend WithEvents frNoActualiza As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
