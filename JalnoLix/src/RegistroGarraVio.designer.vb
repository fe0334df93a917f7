Partial Class RegistroGarraVio
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RegistroGarraVio))
        Me.lblPrograma = New System.Windows.Forms.Label()
        Me.cmdCambiarPrograma = New System.Windows.Forms.Button()
        Me.fr123 = New System.Windows.Forms.Panel()
        Me.cmdCompleta = New System.Windows.Forms.Button()
        Me.cmdBasica = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.lblProgramaRegistrar = New System.Windows.Forms.Label()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtReg1 = New System.Windows.Forms.TextBox()
        Me.lblRecargo = New System.Windows.Forms.Label()
        Me.txtReg2 = New System.Windows.Forms.TextBox()
        Me.txtReg3 = New System.Windows.Forms.TextBox()
        Me.txtReg5 = New System.Windows.Forms.TextBox()
        Me.txtReg4 = New System.Windows.Forms.TextBox()
        Me.lblDisco = New System.Windows.Forms.Label()
        Me.lblProcesador = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.frSolver = New System.Windows.Forms.Panel()
        Me.cmdDefinitivo = New System.Windows.Forms.Button()
        Me.cmdMantenimiento = New System.Windows.Forms.Button()
        Me.cmdAnual = New System.Windows.Forms.Button()
        Me.frDatosRegistro = New System.Windows.Forms.Panel()
        Me.lblVersionAnterior = New System.Windows.Forms.Label()
        Me.frRegistro2015 = New System.Windows.Forms.Panel()
        Me.txtR15_1 = New System.Windows.Forms.TextBox()
        Me.picCopiar15 = New System.Windows.Forms.PictureBox()
        Me.picEnviarCorreo15 = New System.Windows.Forms.PictureBox()
        Me.txtR15_5 = New System.Windows.Forms.TextBox()
        Me.txtR15_4 = New System.Windows.Forms.TextBox()
        Me.txtR15_3 = New System.Windows.Forms.TextBox()
        Me.txtR15_2 = New System.Windows.Forms.TextBox()
        Me.picCopiar = New System.Windows.Forms.PictureBox()
        Me.txtVersion = New System.Windows.Forms.TextBox()
        Me.txtLocal = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.picEnviarCorreo1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblAvisoCrack = New System.Windows.Forms.Label()
        Me.frProgramas = New System.Windows.Forms.Panel()
        Me.cmdAceptarProg = New System.Windows.Forms.Button()
        Me.cmdCancelarProg = New System.Windows.Forms.Button()
        Me.panelProgramas = New PanelTactil.PanelTactil()
        Me.txtID = New System.Windows.Forms.MaskedTextBox()
        Me.lblProgramaAux = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblCaducidad = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.fr123.SuspendLayout()
        Me.frSolver.SuspendLayout()
        Me.frDatosRegistro.SuspendLayout()
        Me.frRegistro2015.SuspendLayout()
        CType(Me.picCopiar15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEnviarCorreo15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCopiar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEnviarCorreo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frProgramas.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPrograma
        '
        Me.lblPrograma.Font = New System.Drawing.Font("Calibri", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrograma.Location = New System.Drawing.Point(62, 1)
        Me.lblPrograma.Name = "lblPrograma"
        Me.lblPrograma.Size = New System.Drawing.Size(334, 33)
        Me.lblPrograma.TabIndex = 0
        Me.lblPrograma.Text = "Texto Programa"
        Me.lblPrograma.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdCambiarPrograma
        '
        Me.cmdCambiarPrograma.BackColor = System.Drawing.Color.White
        Me.cmdCambiarPrograma.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCambiarPrograma.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCambiarPrograma.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCambiarPrograma.ForeColor = System.Drawing.Color.Black
        Me.cmdCambiarPrograma.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCambiarPrograma.Location = New System.Drawing.Point(3, 3)
        Me.cmdCambiarPrograma.Name = "cmdCambiarPrograma"
        Me.cmdCambiarPrograma.Size = New System.Drawing.Size(59, 40)
        Me.cmdCambiarPrograma.TabIndex = 113
        Me.cmdCambiarPrograma.Text = "CAMBI" & Global.Microsoft.VisualBasic.ChrW(65) & Global.Microsoft.VisualBasic.ChrW(82) & Global.Microsoft.VisualBasic.ChrW(9)
        Me.cmdCambiarPrograma.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCambiarPrograma.UseVisualStyleBackColor = False
        '
        'fr123
        '
        Me.fr123.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fr123.Controls.Add(Me.cmdCompleta)
        Me.fr123.Controls.Add(Me.cmdBasica)
        Me.fr123.Location = New System.Drawing.Point(26, 71)
        Me.fr123.Name = "fr123"
        Me.fr123.Size = New System.Drawing.Size(400, 34)
        Me.fr123.TabIndex = 116
        '
        'cmdCompleta
        '
        Me.cmdCompleta.BackColor = System.Drawing.Color.White
        Me.cmdCompleta.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCompleta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCompleta.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCompleta.ForeColor = System.Drawing.Color.Black
        Me.cmdCompleta.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCompleta.Location = New System.Drawing.Point(202, 5)
        Me.cmdCompleta.Name = "cmdCompleta"
        Me.cmdCompleta.Size = New System.Drawing.Size(194, 24)
        Me.cmdCompleta.TabIndex = 114
        Me.cmdCompleta.Text = "Solver 3"
        Me.cmdCompleta.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCompleta.UseVisualStyleBackColor = False
        '
        'cmdBasica
        '
        Me.cmdBasica.BackColor = System.Drawing.Color.White
        Me.cmdBasica.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdBasica.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBasica.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBasica.ForeColor = System.Drawing.Color.Black
        Me.cmdBasica.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBasica.Location = New System.Drawing.Point(5, 5)
        Me.cmdBasica.Name = "cmdBasica"
        Me.cmdBasica.Size = New System.Drawing.Size(194, 24)
        Me.cmdBasica.TabIndex = 113
        Me.cmdBasica.Text = "Solver 1 " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "+ 2"
        Me.cmdBasica.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdBasica.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.Location = New System.Drawing.Point(9, 327)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(440, 24)
        Me.Button3.TabIndex = 117
        Me.Button3.Text = "Registrar Clave >>"
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = False
        '
        'lblProgramaRegistrar
        '
        Me.lblProgramaRegistrar.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgramaRegistrar.ForeColor = System.Drawing.Color.Black
        Me.lblProgramaRegistrar.Location = New System.Drawing.Point(22, 25)
        Me.lblProgramaRegistrar.Name = "lblProgramaRegistrar"
        Me.lblProgramaRegistrar.Size = New System.Drawing.Size(400, 20)
        Me.lblProgramaRegistrar.TabIndex = 118
        Me.lblProgramaRegistrar.Text = "SOLVER 2"
        Me.lblProgramaRegistrar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'dtpHasta
        '
        Me.dtpHasta.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHasta.Location = New System.Drawing.Point(126, 2)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(117, 23)
        Me.dtpHasta.TabIndex = 120
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Location = New System.Drawing.Point(2, 5)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(123, 16)
        Me.Label39.TabIndex = 119
        Me.Label39.Text = "Actualizado hasta"
        '
        'txtReg1
        '
        Me.txtReg1.BackColor = System.Drawing.Color.White
        Me.txtReg1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReg1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReg1.ForeColor = System.Drawing.Color.Black
        Me.txtReg1.Location = New System.Drawing.Point(88, 47)
        Me.txtReg1.MaxLength = 20
        Me.txtReg1.Name = "txtReg1"
        Me.txtReg1.Size = New System.Drawing.Size(50, 20)
        Me.txtReg1.TabIndex = 122
        Me.txtReg1.Text = "----"
        '
        'lblRecargo
        '
        Me.lblRecargo.AutoSize = True
        Me.lblRecargo.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecargo.ForeColor = System.Drawing.Color.Black
        Me.lblRecargo.Location = New System.Drawing.Point(9, 51)
        Me.lblRecargo.Name = "lblRecargo"
        Me.lblRecargo.Size = New System.Drawing.Size(78, 13)
        Me.lblRecargo.TabIndex = 121
        Me.lblRecargo.Text = "Clave del DVD"
        Me.lblRecargo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtReg2
        '
        Me.txtReg2.BackColor = System.Drawing.Color.White
        Me.txtReg2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReg2.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReg2.ForeColor = System.Drawing.Color.Black
        Me.txtReg2.Location = New System.Drawing.Point(142, 47)
        Me.txtReg2.MaxLength = 20
        Me.txtReg2.Name = "txtReg2"
        Me.txtReg2.Size = New System.Drawing.Size(50, 20)
        Me.txtReg2.TabIndex = 123
        Me.txtReg2.Text = "----"
        '
        'txtReg3
        '
        Me.txtReg3.BackColor = System.Drawing.Color.White
        Me.txtReg3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReg3.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReg3.ForeColor = System.Drawing.Color.Black
        Me.txtReg3.Location = New System.Drawing.Point(196, 47)
        Me.txtReg3.MaxLength = 20
        Me.txtReg3.Name = "txtReg3"
        Me.txtReg3.Size = New System.Drawing.Size(50, 20)
        Me.txtReg3.TabIndex = 124
        Me.txtReg3.Text = "----"
        '
        'txtReg5
        '
        Me.txtReg5.BackColor = System.Drawing.Color.White
        Me.txtReg5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReg5.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReg5.ForeColor = System.Drawing.Color.Black
        Me.txtReg5.Location = New System.Drawing.Point(304, 47)
        Me.txtReg5.MaxLength = 20
        Me.txtReg5.Name = "txtReg5"
        Me.txtReg5.Size = New System.Drawing.Size(75, 20)
        Me.txtReg5.TabIndex = 126
        Me.txtReg5.Text = "--PAK--"
        '
        'txtReg4
        '
        Me.txtReg4.BackColor = System.Drawing.Color.White
        Me.txtReg4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReg4.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReg4.ForeColor = System.Drawing.Color.Black
        Me.txtReg4.Location = New System.Drawing.Point(250, 47)
        Me.txtReg4.MaxLength = 20
        Me.txtReg4.Name = "txtReg4"
        Me.txtReg4.Size = New System.Drawing.Size(50, 20)
        Me.txtReg4.TabIndex = 125
        Me.txtReg4.Text = "----"
        '
        'lblDisco
        '
        Me.lblDisco.AutoSize = True
        Me.lblDisco.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisco.ForeColor = System.Drawing.Color.DarkRed
        Me.lblDisco.Location = New System.Drawing.Point(8, 295)
        Me.lblDisco.Name = "lblDisco"
        Me.lblDisco.Size = New System.Drawing.Size(175, 18)
        Me.lblDisco.TabIndex = 127
        Me.lblDisco.Text = "Número de Disco ----"
        Me.lblDisco.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProcesador
        '
        Me.lblProcesador.AutoSize = True
        Me.lblProcesador.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcesador.ForeColor = System.Drawing.Color.DarkRed
        Me.lblProcesador.Location = New System.Drawing.Point(245, 295)
        Me.lblProcesador.Name = "lblProcesador"
        Me.lblProcesador.Size = New System.Drawing.Size(169, 18)
        Me.lblProcesador.TabIndex = 128
        Me.lblProcesador.Text = "Número de Proceso ----"
        Me.lblProcesador.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button5.Location = New System.Drawing.Point(402, 3)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(46, 40)
        Me.Button5.TabIndex = 130
        Me.Button5.Text = "CANCE" & Global.Microsoft.VisualBasic.ChrW(76) & Global.Microsoft.VisualBasic.ChrW(9)
        Me.Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button5.UseVisualStyleBackColor = False
        '
        'frSolver
        '
        Me.frSolver.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.frSolver.Controls.Add(Me.cmdDefinitivo)
        Me.frSolver.Controls.Add(Me.cmdMantenimiento)
        Me.frSolver.Controls.Add(Me.cmdAnual)
        Me.frSolver.Location = New System.Drawing.Point(50, 69)
        Me.frSolver.Name = "frSolver"
        Me.frSolver.Size = New System.Drawing.Size(324, 34)
        Me.frSolver.TabIndex = 131
        '
        'cmdDefinitivo
        '
        Me.cmdDefinitivo.BackColor = System.Drawing.Color.White
        Me.cmdDefinitivo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDefinitivo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDefinitivo.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDefinitivo.ForeColor = System.Drawing.Color.Black
        Me.cmdDefinitivo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDefinitivo.Location = New System.Drawing.Point(267, 5)
        Me.cmdDefinitivo.Name = "cmdDefinitivo"
        Me.cmdDefinitivo.Size = New System.Drawing.Size(128, 24)
        Me.cmdDefinitivo.TabIndex = 115
        Me.cmdDefinitivo.Text = "Definitiva"
        Me.cmdDefinitivo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDefinitivo.UseVisualStyleBackColor = False
        '
        'cmdMantenimiento
        '
        Me.cmdMantenimiento.BackColor = System.Drawing.Color.White
        Me.cmdMantenimiento.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdMantenimiento.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMantenimiento.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMantenimiento.ForeColor = System.Drawing.Color.Black
        Me.cmdMantenimiento.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMantenimiento.Location = New System.Drawing.Point(136, 5)
        Me.cmdMantenimiento.Name = "cmdMantenimiento"
        Me.cmdMantenimiento.Size = New System.Drawing.Size(128, 24)
        Me.cmdMantenimiento.TabIndex = 114
        Me.cmdMantenimiento.Text = "Mantenimiento"
        Me.cmdMantenimiento.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdMantenimiento.UseVisualStyleBackColor = False
        '
        'cmdAnual
        '
        Me.cmdAnual.BackColor = System.Drawing.Color.White
        Me.cmdAnual.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAnual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAnual.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAnual.ForeColor = System.Drawing.Color.Black
        Me.cmdAnual.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAnual.Location = New System.Drawing.Point(5, 5)
        Me.cmdAnual.Name = "cmdAnual"
        Me.cmdAnual.Size = New System.Drawing.Size(128, 24)
        Me.cmdAnual.TabIndex = 113
        Me.cmdAnual.Text = "Anual"
        Me.cmdAnual.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAnual.UseVisualStyleBackColor = False
        '
        'frDatosRegistro
        '
        Me.frDatosRegistro.Controls.Add(Me.lblVersionAnterior)
        Me.frDatosRegistro.Controls.Add(Me.frRegistro2015)
        Me.frDatosRegistro.Controls.Add(Me.picCopiar)
        Me.frDatosRegistro.Controls.Add(Me.txtVersion)
        Me.frDatosRegistro.Controls.Add(Me.txtLocal)
        Me.frDatosRegistro.Controls.Add(Me.Label3)
        Me.frDatosRegistro.Controls.Add(Me.picEnviarCorreo1)
        Me.frDatosRegistro.Controls.Add(Me.Label1)
        Me.frDatosRegistro.Controls.Add(Me.lblAvisoCrack)
        Me.frDatosRegistro.Controls.Add(Me.txtReg5)
        Me.frDatosRegistro.Controls.Add(Me.txtReg4)
        Me.frDatosRegistro.Controls.Add(Me.txtReg3)
        Me.frDatosRegistro.Controls.Add(Me.txtReg2)
        Me.frDatosRegistro.Controls.Add(Me.txtReg1)
        Me.frDatosRegistro.Controls.Add(Me.lblRecargo)
        Me.frDatosRegistro.Controls.Add(Me.dtpHasta)
        Me.frDatosRegistro.Controls.Add(Me.Label39)
        Me.frDatosRegistro.Controls.Add(Me.lblProgramaRegistrar)
        Me.frDatosRegistro.Location = New System.Drawing.Point(8, 107)
        Me.frDatosRegistro.Name = "frDatosRegistro"
        Me.frDatosRegistro.Size = New System.Drawing.Size(440, 103)
        Me.frDatosRegistro.TabIndex = 132
        Me.frDatosRegistro.Visible = False
        '
        'lblVersionAnterior
        '
        Me.lblVersionAnterior.AutoSize = True
        Me.lblVersionAnterior.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersionAnterior.ForeColor = System.Drawing.Color.Red
        Me.lblVersionAnterior.Location = New System.Drawing.Point(15, 78)
        Me.lblVersionAnterior.Name = "lblVersionAnterior"
        Me.lblVersionAnterior.Size = New System.Drawing.Size(135, 18)
        Me.lblVersionAnterior.TabIndex = 148
        Me.lblVersionAnterior.Text = "PROGRAMA 2013"
        Me.lblVersionAnterior.Visible = False
        '
        'frRegistro2015
        '
        Me.frRegistro2015.BackColor = System.Drawing.Color.Honeydew
        Me.frRegistro2015.Controls.Add(Me.txtR15_1)
        Me.frRegistro2015.Controls.Add(Me.picCopiar15)
        Me.frRegistro2015.Controls.Add(Me.picEnviarCorreo15)
        Me.frRegistro2015.Controls.Add(Me.txtR15_5)
        Me.frRegistro2015.Controls.Add(Me.txtR15_4)
        Me.frRegistro2015.Controls.Add(Me.txtR15_3)
        Me.frRegistro2015.Controls.Add(Me.txtR15_2)
        Me.frRegistro2015.Location = New System.Drawing.Point(240, 73)
        Me.frRegistro2015.Name = "frRegistro2015"
        Me.frRegistro2015.Size = New System.Drawing.Size(441, 26)
        Me.frRegistro2015.TabIndex = 147
        Me.frRegistro2015.Visible = False
        '
        'txtR15_1
        '
        Me.txtR15_1.BackColor = System.Drawing.Color.White
        Me.txtR15_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtR15_1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR15_1.ForeColor = System.Drawing.Color.Black
        Me.txtR15_1.Location = New System.Drawing.Point(20, 4)
        Me.txtR15_1.MaxLength = 20
        Me.txtR15_1.Name = "txtR15_1"
        Me.txtR15_1.Size = New System.Drawing.Size(63, 20)
        Me.txtR15_1.TabIndex = 154
        Me.txtR15_1.Text = "----"
        '
        'picCopiar15
        '
        Me.picCopiar15.Image = CType(resources.GetObject("picCopiar15.Image"), System.Drawing.Image)
        Me.picCopiar15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picCopiar15.Location = New System.Drawing.Point(413, 3)
        Me.picCopiar15.Name = "picCopiar15"
        Me.picCopiar15.Size = New System.Drawing.Size(22, 22)
        Me.picCopiar15.TabIndex = 153
        Me.picCopiar15.TabStop = False
        '
        'picEnviarCorreo15
        '
        Me.picEnviarCorreo15.Image = CType(resources.GetObject("picEnviarCorreo15.Image"), System.Drawing.Image)
        Me.picEnviarCorreo15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picEnviarCorreo15.Location = New System.Drawing.Point(385, 3)
        Me.picEnviarCorreo15.Name = "picEnviarCorreo15"
        Me.picEnviarCorreo15.Size = New System.Drawing.Size(22, 22)
        Me.picEnviarCorreo15.TabIndex = 152
        Me.picEnviarCorreo15.TabStop = False
        '
        'txtR15_5
        '
        Me.txtR15_5.BackColor = System.Drawing.Color.White
        Me.txtR15_5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtR15_5.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR15_5.ForeColor = System.Drawing.Color.Black
        Me.txtR15_5.Location = New System.Drawing.Point(277, 4)
        Me.txtR15_5.MaxLength = 20
        Me.txtR15_5.Name = "txtR15_5"
        Me.txtR15_5.Size = New System.Drawing.Size(50, 20)
        Me.txtR15_5.TabIndex = 150
        Me.txtR15_5.Text = "----"
        '
        'txtR15_4
        '
        Me.txtR15_4.BackColor = System.Drawing.Color.White
        Me.txtR15_4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtR15_4.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR15_4.ForeColor = System.Drawing.Color.Black
        Me.txtR15_4.Location = New System.Drawing.Point(214, 4)
        Me.txtR15_4.MaxLength = 20
        Me.txtR15_4.Name = "txtR15_4"
        Me.txtR15_4.Size = New System.Drawing.Size(57, 20)
        Me.txtR15_4.TabIndex = 149
        Me.txtR15_4.Text = "----"
        '
        'txtR15_3
        '
        Me.txtR15_3.BackColor = System.Drawing.Color.White
        Me.txtR15_3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtR15_3.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR15_3.ForeColor = System.Drawing.Color.Black
        Me.txtR15_3.Location = New System.Drawing.Point(151, 4)
        Me.txtR15_3.MaxLength = 20
        Me.txtR15_3.Name = "txtR15_3"
        Me.txtR15_3.Size = New System.Drawing.Size(57, 20)
        Me.txtR15_3.TabIndex = 148
        Me.txtR15_3.Text = "----"
        '
        'txtR15_2
        '
        Me.txtR15_2.BackColor = System.Drawing.Color.White
        Me.txtR15_2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtR15_2.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR15_2.ForeColor = System.Drawing.Color.Black
        Me.txtR15_2.Location = New System.Drawing.Point(89, 4)
        Me.txtR15_2.MaxLength = 20
        Me.txtR15_2.Name = "txtR15_2"
        Me.txtR15_2.Size = New System.Drawing.Size(57, 20)
        Me.txtR15_2.TabIndex = 147
        Me.txtR15_2.Text = "----"
        '
        'picCopiar
        '
        Me.picCopiar.Image = CType(resources.GetObject("picCopiar.Image"), System.Drawing.Image)
        Me.picCopiar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picCopiar.Location = New System.Drawing.Point(412, 46)
        Me.picCopiar.Name = "picCopiar"
        Me.picCopiar.Size = New System.Drawing.Size(22, 22)
        Me.picCopiar.TabIndex = 146
        Me.picCopiar.TabStop = False
        '
        'txtVersion
        '
        Me.txtVersion.BackColor = System.Drawing.Color.White
        Me.txtVersion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVersion.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVersion.ForeColor = System.Drawing.Color.Black
        Me.txtVersion.Location = New System.Drawing.Point(385, 83)
        Me.txtVersion.MaxLength = 20
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.Size = New System.Drawing.Size(50, 16)
        Me.txtVersion.TabIndex = 132
        '
        'txtLocal
        '
        Me.txtLocal.BackColor = System.Drawing.Color.White
        Me.txtLocal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLocal.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocal.ForeColor = System.Drawing.Color.Black
        Me.txtLocal.Location = New System.Drawing.Point(309, 83)
        Me.txtLocal.MaxLength = 20
        Me.txtLocal.Name = "txtLocal"
        Me.txtLocal.Size = New System.Drawing.Size(71, 16)
        Me.txtLocal.TabIndex = 145
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(309, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 144
        Me.Label3.Text = "Versión"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'picEnviarCorreo1
        '
        Me.picEnviarCorreo1.Image = CType(resources.GetObject("picEnviarCorreo1.Image"), System.Drawing.Image)
        Me.picEnviarCorreo1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picEnviarCorreo1.Location = New System.Drawing.Point(384, 46)
        Me.picEnviarCorreo1.Name = "picEnviarCorreo1"
        Me.picEnviarCorreo1.Size = New System.Drawing.Size(22, 22)
        Me.picEnviarCorreo1.TabIndex = 143
        Me.picEnviarCorreo1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(388, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 131
        Me.Label1.Text = "Enviar"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblAvisoCrack
        '
        Me.lblAvisoCrack.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvisoCrack.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblAvisoCrack.Location = New System.Drawing.Point(292, 5)
        Me.lblAvisoCrack.Name = "lblAvisoCrack"
        Me.lblAvisoCrack.Size = New System.Drawing.Size(146, 17)
        Me.lblAvisoCrack.TabIndex = 130
        Me.lblAvisoCrack.Text = "¡CRACK! ------- ----"
        Me.lblAvisoCrack.Visible = False
        '
        'frProgramas
        '
        Me.frProgramas.Controls.Add(Me.cmdAceptarProg)
        Me.frProgramas.Controls.Add(Me.cmdCancelarProg)
        Me.frProgramas.Controls.Add(Me.panelProgramas)
        Me.frProgramas.Location = New System.Drawing.Point(0, 71)
        Me.frProgramas.Name = "frProgramas"
        Me.frProgramas.Size = New System.Drawing.Size(426, 160)
        Me.frProgramas.TabIndex = 133
        Me.frProgramas.Visible = False
        '
        'cmdAceptarProg
        '
        Me.cmdAceptarProg.BackColor = System.Drawing.Color.White
        Me.cmdAceptarProg.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAceptarProg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarProg.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptarProg.ForeColor = System.Drawing.Color.Black
        Me.cmdAceptarProg.Location = New System.Drawing.Point(227, 157)
        Me.cmdAceptarProg.Name = "cmdAceptarProg"
        Me.cmdAceptarProg.Size = New System.Drawing.Size(219, 34)
        Me.cmdAceptarProg.TabIndex = 739
        Me.cmdAceptarProg.Text = "ACEPTAR"
        Me.cmdAceptarProg.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptarProg.UseVisualStyleBackColor = False
        '
        'cmdCancelarProg
        '
        Me.cmdCancelarProg.BackColor = System.Drawing.Color.White
        Me.cmdCancelarProg.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelarProg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelarProg.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarProg.ForeColor = System.Drawing.Color.Black
        Me.cmdCancelarProg.Location = New System.Drawing.Point(7, 157)
        Me.cmdCancelarProg.Name = "cmdCancelarProg"
        Me.cmdCancelarProg.Size = New System.Drawing.Size(219, 34)
        Me.cmdCancelarProg.TabIndex = 738
        Me.cmdCancelarProg.Text = "CANCELAR"
        Me.cmdCancelarProg.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelarProg.UseVisualStyleBackColor = False
        '
        'panelProgramas
        '
        Me.panelProgramas.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.panelProgramas.ColorActivado = True
        Me.panelProgramas.ColorPanel_1 = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.panelProgramas.ColorPanel_2 = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.panelProgramas.ColorPanel_3 = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.panelProgramas.ColorVisible = False
        Me.panelProgramas.FlechaDerVisible = True
        Me.panelProgramas.FlechaIzqVisible = True
        Me.panelProgramas.Location = New System.Drawing.Point(2, 2)
        Me.panelProgramas.MovimientoActivado = True
        Me.panelProgramas.MovimientoVisible = True
        Me.panelProgramas.Name = "panelProgramas"
        Me.panelProgramas.NumColumnasPanelInterno = 2
        Me.panelProgramas.NumFilasPanelInterno = 5
        Me.panelProgramas.Size = New System.Drawing.Size(448, 152)
        Me.panelProgramas.TabIndex = 737
        '
        'txtID
        '
        Me.txtID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtID.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID.Location = New System.Drawing.Point(7, 47)
        Me.txtID.Mask = "000000-000000"
        Me.txtID.Name = "txtID"
        Me.txtID.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtID.Size = New System.Drawing.Size(441, 20)
        Me.txtID.TabIndex = 134
        Me.txtID.Tag = ""
        Me.txtID.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'lblProgramaAux
        '
        Me.lblProgramaAux.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgramaAux.ForeColor = System.Drawing.Color.DarkRed
        Me.lblProgramaAux.Location = New System.Drawing.Point(131, 216)
        Me.lblProgramaAux.Name = "lblProgramaAux"
        Me.lblProgramaAux.Size = New System.Drawing.Size(319, 18)
        Me.lblProgramaAux.TabIndex = 135
        Me.lblProgramaAux.Text = "Texto Programa"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 216)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(122, 18)
        Me.Label4.TabIndex = 136
        Me.Label4.Text = "Programa"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 234)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(118, 32)
        Me.Label5.TabIndex = 138
        Me.Label5.Text = "Fecha de Caducidad"
        '
        'lblCaducidad
        '
        Me.lblCaducidad.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaducidad.ForeColor = System.Drawing.Color.DarkRed
        Me.lblCaducidad.Location = New System.Drawing.Point(131, 240)
        Me.lblCaducidad.Name = "lblCaducidad"
        Me.lblCaducidad.Size = New System.Drawing.Size(318, 20)
        Me.lblCaducidad.TabIndex = 137
        Me.lblCaducidad.Text = "Texto Programa"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 268)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(123, 17)
        Me.Label7.TabIndex = 140
        Me.Label7.Text = "Versión"
        '
        'lblVersion
        '
        Me.lblVersion.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.DarkRed
        Me.lblVersion.Location = New System.Drawing.Point(131, 266)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(318, 21)
        Me.lblVersion.TabIndex = 139
        Me.lblVersion.Text = "Texto Programa"
        '
        'RegistroGarraVio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Controls.Add(Me.frProgramas)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblCaducidad)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblProgramaAux)
        Me.Controls.Add(Me.frDatosRegistro)
        Me.Controls.Add(Me.lblProcesador)
        Me.Controls.Add(Me.lblDisco)
        Me.Controls.Add(Me.frSolver)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.fr123)
        Me.Controls.Add(Me.cmdCambiarPrograma)
        Me.Controls.Add(Me.lblPrograma)
        Me.Controls.Add(Me.txtID)
        Me.Name = "RegistroGarraVio"
        Me.Size = New System.Drawing.Size(457, 359)
        Me.fr123.ResumeLayout(False)
        Me.frSolver.ResumeLayout(False)
        Me.frDatosRegistro.ResumeLayout(False)
        Me.frDatosRegistro.PerformLayout()
        Me.frRegistro2015.ResumeLayout(False)
        Me.frRegistro2015.PerformLayout()
        CType(Me.picCopiar15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEnviarCorreo15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCopiar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEnviarCorreo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frProgramas.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
