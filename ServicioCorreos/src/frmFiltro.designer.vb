<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFiltro
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFiltro))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCP = New System.Windows.Forms.TextBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.optConsumoMenor = New System.Windows.Forms.RadioButton()
        Me.optConsumoMayor = New System.Windows.Forms.RadioButton()
        Me.txtConsumo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.botones = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdAceptarSeccion = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.optVisitasMenor = New System.Windows.Forms.RadioButton()
        Me.optVistasMayor = New System.Windows.Forms.RadioButton()
        Me.txtVisitas = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cabecera = New System.Windows.Forms.Panel()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.fr_Separacion1 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optTodos = New System.Windows.Forms.RadioButton()
        Me.optVisitas = New System.Windows.Forms.RadioButton()
        Me.optCumple = New System.Windows.Forms.RadioButton()
        Me.optConsumo = New System.Windows.Forms.RadioButton()
        Me.optCP = New System.Windows.Forms.RadioButton()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom2 = New System.Windows.Forms.Label()
        Me.lblInfo_bandera = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom1 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom4 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom3 = New System.Windows.Forms.Label()
        Me.tmrIdiomas = New System.Windows.Forms.Timer(Me.components)
        Me.Panel5.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.botones.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.cabecera.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frHijo.SuspendLayout()
        Me.fr_Separacion1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(121, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Consumo"
        '
        'txtCP
        '
        Me.txtCP.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCP.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.txtCP.Location = New System.Drawing.Point(194, 15)
        Me.txtCP.Name = "txtCP"
        Me.txtCP.Size = New System.Drawing.Size(89, 24)
        Me.txtCP.TabIndex = 1
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Silver
        Me.Panel5.Controls.Add(Me.optConsumoMenor)
        Me.Panel5.Controls.Add(Me.optConsumoMayor)
        Me.Panel5.Controls.Add(Me.txtConsumo)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Location = New System.Drawing.Point(194, 113)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(298, 54)
        Me.Panel5.TabIndex = 1
        '
        'optConsumoMenor
        '
        Me.optConsumoMenor.AutoSize = True
        Me.optConsumoMenor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.optConsumoMenor.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optConsumoMenor.Location = New System.Drawing.Point(17, 28)
        Me.optConsumoMenor.Name = "optConsumoMenor"
        Me.optConsumoMenor.Size = New System.Drawing.Size(95, 20)
        Me.optConsumoMenor.TabIndex = 3
        Me.optConsumoMenor.TabStop = True
        Me.optConsumoMenor.Text = "Menor que"
        Me.optConsumoMenor.UseVisualStyleBackColor = True
        '
        'optConsumoMayor
        '
        Me.optConsumoMayor.AutoSize = True
        Me.optConsumoMayor.Checked = True
        Me.optConsumoMayor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.optConsumoMayor.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optConsumoMayor.Location = New System.Drawing.Point(17, 4)
        Me.optConsumoMayor.Name = "optConsumoMayor"
        Me.optConsumoMayor.Size = New System.Drawing.Size(95, 20)
        Me.optConsumoMayor.TabIndex = 2
        Me.optConsumoMayor.TabStop = True
        Me.optConsumoMayor.Text = "Mayor que"
        Me.optConsumoMayor.UseVisualStyleBackColor = True
        '
        'txtConsumo
        '
        Me.txtConsumo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtConsumo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.txtConsumo.Location = New System.Drawing.Point(194, 15)
        Me.txtConsumo.Name = "txtConsumo"
        Me.txtConsumo.Size = New System.Drawing.Size(89, 24)
        Me.txtConsumo.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(15, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(171, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Código postal que empiece por"
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(100, 20)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(454, 29)
        Me.lblTitulo.TabIndex = 7
        Me.lblTitulo.Text = "Acción: Formulario de carta"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Silver
        Me.Panel7.Controls.Add(Me.dtpHasta)
        Me.Panel7.Controls.Add(Me.Label4)
        Me.Panel7.Controls.Add(Me.dtpDesde)
        Me.Panel7.Controls.Add(Me.Label3)
        Me.Panel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Panel7.Location = New System.Drawing.Point(194, 233)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(298, 54)
        Me.Panel7.TabIndex = 1
        Me.Panel7.Visible = False
        '
        'dtpHasta
        '
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHasta.Location = New System.Drawing.Point(187, 23)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(96, 21)
        Me.dtpHasta.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(186, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Hasta"
        '
        'dtpDesde
        '
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDesde.Location = New System.Drawing.Point(16, 23)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(96, 21)
        Me.dtpDesde.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(15, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Desde"
        '
        'botones
        '
        Me.botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.botones.Controls.Add(Me.Button1)
        Me.botones.Controls.Add(Me.cmdAceptarSeccion)
        Me.botones.Controls.Add(Me.cmd_Salir)
        Me.botones.Location = New System.Drawing.Point(1, 662)
        Me.botones.Name = "botones"
        Me.botones.Size = New System.Drawing.Size(1014, 70)
        Me.botones.TabIndex = 12
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(1, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(340, 50)
        Me.Button1.TabIndex = 24
        Me.Button1.Text = "Ver carta"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'cmdAceptarSeccion
        '
        Me.cmdAceptarSeccion.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdAceptarSeccion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarSeccion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.cmdAceptarSeccion.Image = CType(resources.GetObject("cmdAceptarSeccion.Image"), System.Drawing.Image)
        Me.cmdAceptarSeccion.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAceptarSeccion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptarSeccion.Location = New System.Drawing.Point(341, 5)
        Me.cmdAceptarSeccion.Name = "cmdAceptarSeccion"
        Me.cmdAceptarSeccion.Size = New System.Drawing.Size(340, 50)
        Me.cmdAceptarSeccion.TabIndex = 23
        Me.cmdAceptarSeccion.Text = "Aceptar"
        Me.cmdAceptarSeccion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptarSeccion.UseVisualStyleBackColor = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(681, 5)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(340, 50)
        Me.cmd_Salir.TabIndex = 0
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.Silver
        Me.Panel9.Controls.Add(Me.optVisitasMenor)
        Me.Panel9.Controls.Add(Me.optVistasMayor)
        Me.Panel9.Controls.Add(Me.txtVisitas)
        Me.Panel9.Controls.Add(Me.Label5)
        Me.Panel9.Location = New System.Drawing.Point(194, 173)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(298, 54)
        Me.Panel9.TabIndex = 1
        '
        'optVisitasMenor
        '
        Me.optVisitasMenor.AutoSize = True
        Me.optVisitasMenor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.optVisitasMenor.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optVisitasMenor.Location = New System.Drawing.Point(17, 28)
        Me.optVisitasMenor.Name = "optVisitasMenor"
        Me.optVisitasMenor.Size = New System.Drawing.Size(95, 20)
        Me.optVisitasMenor.TabIndex = 3
        Me.optVisitasMenor.Text = "Menor que"
        Me.optVisitasMenor.UseVisualStyleBackColor = True
        '
        'optVistasMayor
        '
        Me.optVistasMayor.AutoSize = True
        Me.optVistasMayor.Checked = True
        Me.optVistasMayor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.optVistasMayor.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optVistasMayor.Location = New System.Drawing.Point(17, 4)
        Me.optVistasMayor.Name = "optVistasMayor"
        Me.optVistasMayor.Size = New System.Drawing.Size(95, 20)
        Me.optVistasMayor.TabIndex = 2
        Me.optVistasMayor.TabStop = True
        Me.optVistasMayor.Text = "Mayor que"
        Me.optVistasMayor.UseVisualStyleBackColor = True
        '
        'txtVisitas
        '
        Me.txtVisitas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVisitas.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.txtVisitas.Location = New System.Drawing.Point(194, 15)
        Me.txtVisitas.Name = "txtVisitas"
        Me.txtVisitas.Size = New System.Drawing.Size(89, 24)
        Me.txtVisitas.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(121, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Visitas"
        '
        'cabecera
        '
        Me.cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.cabecera.Controls.Add(Me.ImagenTitulo)
        Me.cabecera.Controls.Add(Me.botones)
        Me.cabecera.Controls.Add(Me.Bandera)
        Me.cabecera.Controls.Add(Me.lblTitulo)
        Me.cabecera.Controls.Add(Me.frHijo)
        Me.cabecera.Controls.Add(Me.LblInfo_Zoom2)
        Me.cabecera.Controls.Add(Me.lblInfo_bandera)
        Me.cabecera.Controls.Add(Me.LblInfo_Zoom1)
        Me.cabecera.Controls.Add(Me.LblInfo_Zoom4)
        Me.cabecera.Controls.Add(Me.LblInfo_Zoom3)
        Me.cabecera.Location = New System.Drawing.Point(0, 0)
        Me.cabecera.Name = "cabecera"
        Me.cabecera.Size = New System.Drawing.Size(1024, 768)
        Me.cabecera.TabIndex = 1
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(7, 3)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(87, 61)
        Me.ImagenTitulo.TabIndex = 13
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(986, 3)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(23, 18)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 10
        Me.Bandera.TabStop = False
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.frHijo.Controls.Add(Me.fr_Separacion1)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH1)
        Me.frHijo.Controls.Add(Me.Label6)
        Me.frHijo.Location = New System.Drawing.Point(0, 68)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(1024, 594)
        Me.frHijo.TabIndex = 5
        '
        'fr_Separacion1
        '
        Me.fr_Separacion1.Controls.Add(Me.Panel1)
        Me.fr_Separacion1.Location = New System.Drawing.Point(242, 136)
        Me.fr_Separacion1.Name = "fr_Separacion1"
        Me.fr_Separacion1.Size = New System.Drawing.Size(532, 312)
        Me.fr_Separacion1.TabIndex = 265
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Panel9)
        Me.Panel1.Controls.Add(Me.Panel7)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.optTodos)
        Me.Panel1.Controls.Add(Me.optVisitas)
        Me.Panel1.Controls.Add(Me.optCumple)
        Me.Panel1.Controls.Add(Me.optConsumo)
        Me.Panel1.Controls.Add(Me.optCP)
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(530, 310)
        Me.Panel1.TabIndex = 2
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Silver
        Me.Panel3.Controls.Add(Me.txtCP)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Location = New System.Drawing.Point(194, 53)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(298, 54)
        Me.Panel3.TabIndex = 1
        '
        'optTodos
        '
        Me.optTodos.AutoSize = True
        Me.optTodos.Checked = True
        Me.optTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.optTodos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optTodos.Location = New System.Drawing.Point(35, 20)
        Me.optTodos.Name = "optTodos"
        Me.optTodos.Size = New System.Drawing.Size(173, 22)
        Me.optTodos.TabIndex = 0
        Me.optTodos.TabStop = True
        Me.optTodos.Text = "Todos los clientes"
        Me.optTodos.UseVisualStyleBackColor = True
        '
        'optVisitas
        '
        Me.optVisitas.AutoSize = True
        Me.optVisitas.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.optVisitas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optVisitas.Location = New System.Drawing.Point(35, 186)
        Me.optVisitas.Name = "optVisitas"
        Me.optVisitas.Size = New System.Drawing.Size(122, 22)
        Me.optVisitas.TabIndex = 0
        Me.optVisitas.Text = "Cantidad Visitas"
        Me.optVisitas.UseVisualStyleBackColor = True
        '
        'optCumple
        '
        Me.optCumple.AutoSize = True
        Me.optCumple.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.optCumple.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optCumple.Location = New System.Drawing.Point(35, 244)
        Me.optCumple.Name = "optCumple"
        Me.optCumple.Size = New System.Drawing.Size(126, 22)
        Me.optCumple.TabIndex = 0
        Me.optCumple.Text = "Cumpleaños"
        Me.optCumple.UseVisualStyleBackColor = True
        Me.optCumple.Visible = False
        '
        'optConsumo
        '
        Me.optConsumo.AutoSize = True
        Me.optConsumo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.optConsumo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optConsumo.Location = New System.Drawing.Point(35, 129)
        Me.optConsumo.Name = "optConsumo"
        Me.optConsumo.Size = New System.Drawing.Size(101, 22)
        Me.optConsumo.TabIndex = 0
        Me.optConsumo.Text = "Consumo"
        Me.optConsumo.UseVisualStyleBackColor = True
        '
        'optCP
        '
        Me.optCP.AutoSize = True
        Me.optCP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.optCP.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optCP.Location = New System.Drawing.Point(35, 70)
        Me.optCP.Name = "optCP"
        Me.optCP.Size = New System.Drawing.Size(139, 22)
        Me.optCP.TabIndex = 0
        Me.optCP.Text = "Código postal"
        Me.optCP.UseVisualStyleBackColor = True
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(0, 3)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(1015, 1)
        Me.fr_SeparacionH1.TabIndex = 264
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(243, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(530, 29)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Acción: Carta a clientes"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblInfo_Zoom2
        '
        Me.LblInfo_Zoom2.AutoSize = True
        Me.LblInfo_Zoom2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom2.Location = New System.Drawing.Point(785, 39)
        Me.LblInfo_Zoom2.Name = "LblInfo_Zoom2"
        Me.LblInfo_Zoom2.Size = New System.Drawing.Size(228, 13)
        Me.LblInfo_Zoom2.TabIndex = 15
        Me.LblInfo_Zoom2.Text = "ACCION > NUEVO CLIENTE (3 de 5)"
        Me.LblInfo_Zoom2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo_Zoom2.Visible = False
        '
        'lblInfo_bandera
        '
        Me.lblInfo_bandera.AutoSize = True
        Me.lblInfo_bandera.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfo_bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfo_bandera.Location = New System.Drawing.Point(748, 39)
        Me.lblInfo_bandera.Name = "lblInfo_bandera"
        Me.lblInfo_bandera.Size = New System.Drawing.Size(269, 13)
        Me.lblInfo_bandera.TabIndex = 18
        Me.lblInfo_bandera.Text = "> Español(España) - Juegos de datos SOLER"
        Me.lblInfo_bandera.Visible = False
        '
        'LblInfo_Zoom1
        '
        Me.LblInfo_Zoom1.AutoSize = True
        Me.LblInfo_Zoom1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom1.Location = New System.Drawing.Point(770, 39)
        Me.LblInfo_Zoom1.Name = "LblInfo_Zoom1"
        Me.LblInfo_Zoom1.Size = New System.Drawing.Size(245, 13)
        Me.LblInfo_Zoom1.TabIndex = 14
        Me.LblInfo_Zoom1.Text = "ACCION > NUEVO CLIENTE (2 de 5)"
        Me.LblInfo_Zoom1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo_Zoom1.Visible = False
        '
        'LblInfo_Zoom4
        '
        Me.LblInfo_Zoom4.AutoSize = True
        Me.LblInfo_Zoom4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom4.Location = New System.Drawing.Point(793, 39)
        Me.LblInfo_Zoom4.Name = "LblInfo_Zoom4"
        Me.LblInfo_Zoom4.Size = New System.Drawing.Size(224, 13)
        Me.LblInfo_Zoom4.TabIndex = 17
        Me.LblInfo_Zoom4.Text = "ACCION > NUEVO CLIENTE (5 de 5)"
        Me.LblInfo_Zoom4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo_Zoom4.Visible = False
        '
        'LblInfo_Zoom3
        '
        Me.LblInfo_Zoom3.AutoSize = True
        Me.LblInfo_Zoom3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom3.Location = New System.Drawing.Point(802, 39)
        Me.LblInfo_Zoom3.Name = "LblInfo_Zoom3"
        Me.LblInfo_Zoom3.Size = New System.Drawing.Size(211, 13)
        Me.LblInfo_Zoom3.TabIndex = 16
        Me.LblInfo_Zoom3.Text = "ACCION > NUEVO CLIENTE (4 de 5)"
        Me.LblInfo_Zoom3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo_Zoom3.Visible = False
        '
        'tmrIdiomas
        '
        Me.tmrIdiomas.Interval = 5000
        '
        'frmFiltro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.cabecera)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFiltro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Carta a clientes"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.botones.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.cabecera.ResumeLayout(False)
        Me.cabecera.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frHijo.ResumeLayout(False)
        Me.fr_Separacion1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As Label
    Friend WithEvents txtCP As TextBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents optConsumoMenor As RadioButton
    Friend WithEvents optConsumoMayor As RadioButton
    Friend WithEvents txtConsumo As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents lblTitulo As Label
    Friend WithEvents Panel7 As Panel
    Friend WithEvents dtpHasta As DateTimePicker
    Friend WithEvents Label4 As Label
    Friend WithEvents dtpDesde As DateTimePicker
    Friend WithEvents Label3 As Label
    Friend WithEvents botones As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents cmdAceptarSeccion As Button
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents Panel9 As Panel
    Friend WithEvents optVisitasMenor As RadioButton
    Friend WithEvents optVistasMayor As RadioButton
    Friend WithEvents txtVisitas As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents ImagenTitulo As Button
    Friend WithEvents cabecera As Panel
    Friend WithEvents frHijo As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents optTodos As RadioButton
    Friend WithEvents optVisitas As RadioButton
    Friend WithEvents optCumple As RadioButton
    Friend WithEvents optConsumo As RadioButton
    Friend WithEvents optCP As RadioButton
    Friend WithEvents LblInfo_Zoom2 As Label
    Friend WithEvents lblInfo_bandera As Label
    Friend WithEvents LblInfo_Zoom1 As Label
    Friend WithEvents LblInfo_Zoom4 As Label
    Friend WithEvents LblInfo_Zoom3 As Label
    Friend WithEvents tmrIdiomas As Timer
    Friend WithEvents fr_SeparacionH1 As Panel
    Friend WithEvents fr_Separacion1 As Panel
End Class
