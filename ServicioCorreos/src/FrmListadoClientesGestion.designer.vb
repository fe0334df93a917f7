Partial Class frmListadoClientesGestion
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListadoClientesGestion))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.frEspera = New System.Windows.Forms.Panel()
        Me.lblCuentaEnvios = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.progreso = New System.Windows.Forms.ProgressBar()
        Me.chkMarcarTodos = New System.Windows.Forms.CheckBox()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.frCargando = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.txtEmailPrueba = New System.Windows.Forms.TextBox()
        Me.txtEnviados = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdMostrarTodos = New System.Windows.Forms.Button()
        Me.txtEmailsSeleccionados = New System.Windows.Forms.TextBox()
        Me.cmdMostrarSeleccionados = New System.Windows.Forms.Button()
        Me.cmdCopiarEmails = New System.Windows.Forms.Button()
        Me.cmdSoloValidos = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCantidad = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grid_Clientes = New System.Windows.Forms.DataGridView()
        Me.Eliminar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Email = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Programa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.envios = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Enviar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cabecera = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.rbMelsarex = New System.Windows.Forms.RadioButton()
        Me.rbTPV = New System.Windows.Forms.RadioButton()
        Me.rbSolver = New System.Windows.Forms.RadioButton()
        Me.lblRegistrosBD = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtContarEnvios = New System.Windows.Forms.TextBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtNomCorreo = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtNroRegistros = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNroEnvios = New System.Windows.Forms.TextBox()
        Me.cbTipoPrograma = New System.Windows.Forms.ComboBox()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblEnviados = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblDisponibles = New System.Windows.Forms.Label()
        Me.frListaCorreos = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSeleccionados = New System.Windows.Forms.TextBox()
        Me.botones = New System.Windows.Forms.Panel()
        Me.cmdEnviarEmail = New System.Windows.Forms.Button()
        Me.cmd_Ayuda = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.cmdAyudaHtml = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.tmrEnvios = New System.Windows.Forms.Timer(Me._components)
        Me.tmrEspera = New System.Windows.Forms.Timer(Me._components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me._components)
        Me.lblPendiente = New System.Windows.Forms.Label()
        Me.frEspera.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.frCargando.SuspendLayout()
        CType(Me.grid_Clientes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cabecera.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.frListaCorreos.SuspendLayout()
        Me.botones.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frEspera
        '
        Me.frEspera.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.frEspera.Controls.Add(Me.lblCuentaEnvios)
        Me.frEspera.Controls.Add(Me.Label9)
        Me.frEspera.Controls.Add(Me.progreso)
        Me.frEspera.Location = New System.Drawing.Point(545, 256)
        Me.frEspera.Name = "frEspera"
        Me.frEspera.Size = New System.Drawing.Size(994, 106)
        Me.frEspera.TabIndex = 18
        Me.frEspera.Visible = False
        '
        'lblCuentaEnvios
        '
        Me.lblCuentaEnvios.AutoSize = True
        Me.lblCuentaEnvios.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblCuentaEnvios.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblCuentaEnvios.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCuentaEnvios.Location = New System.Drawing.Point(750, 19)
        Me.lblCuentaEnvios.Name = "lblCuentaEnvios"
        Me.lblCuentaEnvios.Size = New System.Drawing.Size(0, 29)
        Me.lblCuentaEnvios.TabIndex = 11
        Me.lblCuentaEnvios.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(202, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(590, 30)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "CARGANDO CORREOS"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'progreso
        '
        Me.progreso.Location = New System.Drawing.Point(12, 60)
        Me.progreso.Name = "progreso"
        Me.progreso.Size = New System.Drawing.Size(969, 28)
        Me.progreso.TabIndex = 9
        '
        'chkMarcarTodos
        '
        Me.chkMarcarTodos.AutoSize = True
        Me.chkMarcarTodos.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMarcarTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMarcarTodos.Location = New System.Drawing.Point(20, 558)
        Me.chkMarcarTodos.Name = "chkMarcarTodos"
        Me.chkMarcarTodos.Size = New System.Drawing.Size(109, 18)
        Me.chkMarcarTodos.TabIndex = 8
        Me.chkMarcarTodos.Text = "MARCAR TODOS"
        Me.chkMarcarTodos.UseVisualStyleBackColor = True
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.frHijo.Controls.Add(Me.frCargando)
        Me.frHijo.Controls.Add(Me.Button3)
        Me.frHijo.Controls.Add(Me.txtEmailPrueba)
        Me.frHijo.Controls.Add(Me.txtEnviados)
        Me.frHijo.Controls.Add(Me.Label8)
        Me.frHijo.Controls.Add(Me.cmdMostrarTodos)
        Me.frHijo.Controls.Add(Me.txtEmailsSeleccionados)
        Me.frHijo.Controls.Add(Me.cmdMostrarSeleccionados)
        Me.frHijo.Controls.Add(Me.chkMarcarTodos)
        Me.frHijo.Controls.Add(Me.cmdCopiarEmails)
        Me.frHijo.Controls.Add(Me.cmdSoloValidos)
        Me.frHijo.Controls.Add(Me.Label2)
        Me.frHijo.Controls.Add(Me.txtCantidad)
        Me.frHijo.Controls.Add(Me.Label1)
        Me.frHijo.Controls.Add(Me.grid_Clientes)
        Me.frHijo.Location = New System.Drawing.Point(0, 68)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(1017, 586)
        Me.frHijo.TabIndex = 5
        '
        'frCargando
        '
        Me.frCargando.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.frCargando.Controls.Add(Me.Label10)
        Me.frCargando.Controls.Add(Me.Label11)
        Me.frCargando.Controls.Add(Me.ProgressBar1)
        Me.frCargando.Location = New System.Drawing.Point(11, 240)
        Me.frCargando.Name = "frCargando"
        Me.frCargando.Size = New System.Drawing.Size(994, 106)
        Me.frCargando.TabIndex = 261
        Me.frCargando.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(750, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(0, 29)
        Me.Label10.TabIndex = 11
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label11.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(202, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(590, 30)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "CARGANDO CORREOS"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 60)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(969, 28)
        Me.ProgressBar1.TabIndex = 9
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button3.Location = New System.Drawing.Point(662, 500)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(148, 26)
        Me.Button3.TabIndex = 12
        Me.Button3.Text = "LIMPIAR"
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = False
        '
        'txtEmailPrueba
        '
        Me.txtEmailPrueba.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEmailPrueba.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailPrueba.Location = New System.Drawing.Point(483, 506)
        Me.txtEmailPrueba.Name = "txtEmailPrueba"
        Me.txtEmailPrueba.Size = New System.Drawing.Size(179, 14)
        Me.txtEmailPrueba.TabIndex = 11
        '
        'txtEnviados
        '
        Me.txtEnviados.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEnviados.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEnviados.Location = New System.Drawing.Point(352, 559)
        Me.txtEnviados.Name = "txtEnviados"
        Me.txtEnviados.ReadOnly = True
        Me.txtEnviados.Size = New System.Drawing.Size(69, 23)
        Me.txtEnviados.TabIndex = 10
        Me.txtEnviados.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(252, 562)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(94, 14)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "CORREOS CON LIMITE"
        '
        'cmdMostrarTodos
        '
        Me.cmdMostrarTodos.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdMostrarTodos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMostrarTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMostrarTodos.Image = CType(resources.GetObject("cmdMostrarTodos.Image"), System.Drawing.Image)
        Me.cmdMostrarTodos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMostrarTodos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdMostrarTodos.Location = New System.Drawing.Point(672, 528)
        Me.cmdMostrarTodos.Name = "cmdMostrarTodos"
        Me.cmdMostrarTodos.Size = New System.Drawing.Size(148, 53)
        Me.cmdMostrarTodos.TabIndex = 5
        Me.cmdMostrarTodos.Text = "MOSTRAR TODOS"
        Me.cmdMostrarTodos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdMostrarTodos.UseVisualStyleBackColor = False
        Me.cmdMostrarTodos.Visible = False
        '
        'txtEmailsSeleccionados
        '
        Me.txtEmailsSeleccionados.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmailsSeleccionados.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailsSeleccionados.Location = New System.Drawing.Point(352, 533)
        Me.txtEmailsSeleccionados.Name = "txtEmailsSeleccionados"
        Me.txtEmailsSeleccionados.ReadOnly = True
        Me.txtEmailsSeleccionados.Size = New System.Drawing.Size(69, 23)
        Me.txtEmailsSeleccionados.TabIndex = 5
        Me.txtEmailsSeleccionados.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdMostrarSeleccionados
        '
        Me.cmdMostrarSeleccionados.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdMostrarSeleccionados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMostrarSeleccionados.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMostrarSeleccionados.Image = CType(resources.GetObject("cmdMostrarSeleccionados.Image"), System.Drawing.Image)
        Me.cmdMostrarSeleccionados.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMostrarSeleccionados.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdMostrarSeleccionados.Location = New System.Drawing.Point(662, 532)
        Me.cmdMostrarSeleccionados.Name = "cmdMostrarSeleccionados"
        Me.cmdMostrarSeleccionados.Size = New System.Drawing.Size(148, 53)
        Me.cmdMostrarSeleccionados.TabIndex = 3
        Me.cmdMostrarSeleccionados.Text = "MOSTRAR SELECCIONADOS"
        Me.cmdMostrarSeleccionados.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdMostrarSeleccionados.UseVisualStyleBackColor = False
        Me.cmdMostrarSeleccionados.Visible = False
        '
        'cmdCopiarEmails
        '
        Me.cmdCopiarEmails.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdCopiarEmails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCopiarEmails.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCopiarEmails.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdCopiarEmails.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCopiarEmails.Location = New System.Drawing.Point(810, 532)
        Me.cmdCopiarEmails.Name = "cmdCopiarEmails"
        Me.cmdCopiarEmails.Size = New System.Drawing.Size(158, 53)
        Me.cmdCopiarEmails.TabIndex = 7
        Me.cmdCopiarEmails.Text = "ENVIAR EMAIL"
        Me.cmdCopiarEmails.UseVisualStyleBackColor = False
        '
        'cmdSoloValidos
        '
        Me.cmdSoloValidos.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdSoloValidos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSoloValidos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSoloValidos.Image = CType(resources.GetObject("cmdSoloValidos.Image"), System.Drawing.Image)
        Me.cmdSoloValidos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSoloValidos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSoloValidos.Location = New System.Drawing.Point(483, 532)
        Me.cmdSoloValidos.Name = "cmdSoloValidos"
        Me.cmdSoloValidos.Size = New System.Drawing.Size(179, 53)
        Me.cmdSoloValidos.TabIndex = 2
        Me.cmdSoloValidos.Text = "ACEPTAR SELECCIONADO"
        Me.cmdSoloValidos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSoloValidos.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(17, 535)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(151, 14)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "CORREOS SELECCIONADOS"
        '
        'txtCantidad
        '
        Me.txtCantidad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCantidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCantidad.Location = New System.Drawing.Point(352, 510)
        Me.txtCantidad.Name = "txtCantidad"
        Me.txtCantidad.ReadOnly = True
        Me.txtCantidad.Size = New System.Drawing.Size(69, 23)
        Me.txtCantidad.TabIndex = 3
        Me.txtCantidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 512)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(319, 14)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "CORREOS ENVIADOS HOY / CORREOS PERMITIDOS AL DIA"
        '
        'grid_Clientes
        '
        Me.grid_Clientes.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.grid_Clientes.AllowUserToAddRows = False
        Me.grid_Clientes.AllowUserToDeleteRows = False
        Me.grid_Clientes.AllowUserToResizeColumns = False
        Me.grid_Clientes.AllowUserToResizeRows = False
        Me.grid_Clientes.BackgroundColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grid_Clientes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grid_Clientes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grid_Clientes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Eliminar, Me.Email, Me.Programa, Me.Tipo, Me.envios, Me.Enviar})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grid_Clientes.DefaultCellStyle = DataGridViewCellStyle2
        Me.grid_Clientes.GridColor = System.Drawing.Color.WhiteSmoke
        Me.grid_Clientes.Location = New System.Drawing.Point(16, 15)
        Me.grid_Clientes.Name = "grid_Clientes"
        Me.grid_Clientes.RowHeadersVisible = False
        Me.grid_Clientes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grid_Clientes.Size = New System.Drawing.Size(997, 485)
        Me.grid_Clientes.TabIndex = 1
        '
        'Eliminar
        '
        Me.Eliminar.HeaderText = "Eliminar"
        Me.Eliminar.Image = CType(resources.GetObject("Eliminar.Image"), System.Drawing.Image)
        Me.Eliminar.Name = "Eliminar"
        Me.Eliminar.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Eliminar.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Email
        '
        Me.Email.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Email.DataPropertyName = "email"
        Me.Email.FillWeight = 25.0!
        Me.Email.HeaderText = "Email"
        Me.Email.Name = "Email"
        Me.Email.ReadOnly = True
        '
        'Programa
        '
        Me.Programa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Programa.DataPropertyName = "Programa"
        Me.Programa.FillWeight = 15.0!
        Me.Programa.HeaderText = "Programa"
        Me.Programa.Name = "Programa"
        Me.Programa.ReadOnly = True
        '
        'Tipo
        '
        Me.Tipo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Tipo.DataPropertyName = "Tipo"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle3.Format = "N0"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.Tipo.DefaultCellStyle = DataGridViewCellStyle3
        Me.Tipo.FillWeight = 15.0!
        Me.Tipo.HeaderText = "Tipo"
        Me.Tipo.Name = "Tipo"
        Me.Tipo.ReadOnly = True
        '
        'envios
        '
        Me.envios.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.envios.DataPropertyName = "envios"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle4.Format = "N0"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.envios.DefaultCellStyle = DataGridViewCellStyle4
        Me.envios.FillWeight = 15.0!
        Me.envios.HeaderText = "Nro Env Hoy/Número Max Dia"
        Me.envios.Name = "envios"
        Me.envios.ReadOnly = True
        '
        'Enviar
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Enviar.DefaultCellStyle = DataGridViewCellStyle5
        Me.Enviar.HeaderText = "Enviar"
        Me.Enviar.Name = "Enviar"
        Me.Enviar.ReadOnly = True
        '
        'cabecera
        '
        Me.cabecera.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.cabecera.Controls.Add(Me.lblPendiente)
        Me.cabecera.Controls.Add(Me.Panel2)
        Me.cabecera.Controls.Add(Me.lblRegistrosBD)
        Me.cabecera.Controls.Add(Me.Label14)
        Me.cabecera.Controls.Add(Me.txtContarEnvios)
        Me.cabecera.Controls.Add(Me.lblTitulo)
        Me.cabecera.Controls.Add(Me.Label13)
        Me.cabecera.Controls.Add(Me.txtNomCorreo)
        Me.cabecera.Controls.Add(Me.Label12)
        Me.cabecera.Controls.Add(Me.txtNroRegistros)
        Me.cabecera.Controls.Add(Me.Button2)
        Me.cabecera.Controls.Add(Me.Label6)
        Me.cabecera.Controls.Add(Me.txtNroEnvios)
        Me.cabecera.Controls.Add(Me.cbTipoPrograma)
        Me.cabecera.Controls.Add(Me.fr_SeparacionH1)
        Me.cabecera.Controls.Add(Me.frEspera)
        Me.cabecera.Controls.Add(Me.Label5)
        Me.cabecera.Controls.Add(Me.lblEnviados)
        Me.cabecera.Controls.Add(Me.Label7)
        Me.cabecera.Controls.Add(Me.lblDisponibles)
        Me.cabecera.Controls.Add(Me.frListaCorreos)
        Me.cabecera.Controls.Add(Me.botones)
        Me.cabecera.Controls.Add(Me.Bandera)
        Me.cabecera.Controls.Add(Me.frHijo)
        Me.cabecera.Location = New System.Drawing.Point(1, 0)
        Me.cabecera.Name = "cabecera"
        Me.cabecera.Size = New System.Drawing.Size(1046, 741)
        Me.cabecera.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.rbMelsarex)
        Me.Panel2.Controls.Add(Me.rbTPV)
        Me.Panel2.Controls.Add(Me.rbSolver)
        Me.Panel2.Location = New System.Drawing.Point(11, 29)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(225, 38)
        Me.Panel2.TabIndex = 276
        '
        'rbMelsarex
        '
        Me.rbMelsarex.AutoSize = True
        Me.rbMelsarex.Location = New System.Drawing.Point(4, 21)
        Me.rbMelsarex.Name = "rbMelsarex"
        Me.rbMelsarex.Size = New System.Drawing.Size(86, 17)
        Me.rbMelsarex.TabIndex = 2
        Me.rbMelsarex.Text = "Melsarex.org"
        Me.rbMelsarex.UseVisualStyleBackColor = True
        '
        'rbTPV
        '
        Me.rbTPV.AutoSize = True
        Me.rbTPV.Location = New System.Drawing.Point(111, 3)
        Me.rbTPV.Name = "rbTPV"
        Me.rbTPV.Size = New System.Drawing.Size(102, 17)
        Me.rbTPV.TabIndex = 1
        Me.rbTPV.Text = "programasTPV"
        Me.rbTPV.UseVisualStyleBackColor = True
        '
        'rbSolver
        '
        Me.rbSolver.AutoSize = True
        Me.rbSolver.Checked = True
        Me.rbSolver.Location = New System.Drawing.Point(3, 3)
        Me.rbSolver.Name = "rbSolver"
        Me.rbSolver.Size = New System.Drawing.Size(102, 17)
        Me.rbSolver.TabIndex = 0
        Me.rbSolver.TabStop = True
        Me.rbSolver.Text = "galsanix"
        Me.rbSolver.UseVisualStyleBackColor = True
        '
        'lblRegistrosBD
        '
        Me.lblRegistrosBD.BackColor = System.Drawing.Color.Transparent
        Me.lblRegistrosBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegistrosBD.Location = New System.Drawing.Point(813, 4)
        Me.lblRegistrosBD.Name = "lblRegistrosBD"
        Me.lblRegistrosBD.Size = New System.Drawing.Size(155, 23)
        Me.lblRegistrosBD.TabIndex = 275
        Me.lblRegistrosBD.Text = "Label6"
        Me.lblRegistrosBD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(892, 31)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(113, 35)
        Me.Label14.TabIndex = 274
        Me.Label14.Text = "PECIO ENVIAR EMAIL"
        '
        'txtContarEnvios
        '
        Me.txtContarEnvios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContarEnvios.Location = New System.Drawing.Point(729, 7)
        Me.txtContarEnvios.Name = "txtContarEnvios"
        Me.txtContarEnvios.Size = New System.Drawing.Size(47, 23)
        Me.txtContarEnvios.TabIndex = 273
        Me.txtContarEnvios.Visible = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.Black
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(6, 3)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(230, 29)
        Me.lblTitulo.TabIndex = 7
        Me.lblTitulo.Text = "LISTADO CORREOS"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(252, 39)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(130, 16)
        Me.Label13.TabIndex = 272
        Me.Label13.Text = "NOMBRE DEL PROGRAMA"
        '
        'txtNomCorreo
        '
        Me.txtNomCorreo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomCorreo.Location = New System.Drawing.Point(380, 36)
        Me.txtNomCorreo.MaxLength = 70
        Me.txtNomCorreo.Name = "txtNomCorreo"
        Me.txtNomCorreo.Size = New System.Drawing.Size(167, 23)
        Me.txtNomCorreo.TabIndex = 271
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(563, 10)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 16)
        Me.Label12.TabIndex = 270
        Me.Label12.Text = "NUMERO REGISTROS"
        '
        'txtNroRegistros
        '
        Me.txtNroRegistros.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNroRegistros.Location = New System.Drawing.Point(665, 7)
        Me.txtNroRegistros.Name = "txtNroRegistros"
        Me.txtNroRegistros.Size = New System.Drawing.Size(58, 23)
        Me.txtNroRegistros.TabIndex = 269
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(458, 6)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(89, 24)
        Me.Button2.TabIndex = 268
        Me.Button2.Text = "ANTERIOR"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(563, 42)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 16)
        Me.Label6.TabIndex = 267
        Me.Label6.Text = "NUMERO ENVIOS"
        '
        'txtNroEnvios
        '
        Me.txtNroEnvios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNroEnvios.Location = New System.Drawing.Point(665, 41)
        Me.txtNroEnvios.Name = "txtNroEnvios"
        Me.txtNroEnvios.Size = New System.Drawing.Size(58, 23)
        Me.txtNroEnvios.TabIndex = 266
        '
        'cbTipoPrograma
        '
        Me.cbTipoPrograma.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTipoPrograma.FormattingEnabled = True
        Me.cbTipoPrograma.Location = New System.Drawing.Point(249, 6)
        Me.cbTipoPrograma.Name = "cbTipoPrograma"
        Me.cbTipoPrograma.Size = New System.Drawing.Size(203, 24)
        Me.cbTipoPrograma.TabIndex = 265
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(0, 68)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(1015, 1)
        Me.fr_SeparacionH1.TabIndex = 264
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(487, 29)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 18)
        Me.Label5.TabIndex = 244
        Me.Label5.Text = "PENDIENTE"
        Me.Label5.Visible = False
        '
        'lblEnviados
        '
        Me.lblEnviados.BackColor = System.Drawing.Color.Transparent
        Me.lblEnviados.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnviados.Location = New System.Drawing.Point(56, -3)
        Me.lblEnviados.Name = "lblEnviados"
        Me.lblEnviados.Size = New System.Drawing.Size(155, 23)
        Me.lblEnviados.TabIndex = 245
        Me.lblEnviados.Text = "Label6"
        Me.lblEnviados.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblEnviados.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(487, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 18)
        Me.Label7.TabIndex = 242
        Me.Label7.Text = "PASADO"
        Me.Label7.Visible = False
        '
        'lblDisponibles
        '
        Me.lblDisponibles.BackColor = System.Drawing.Color.Transparent
        Me.lblDisponibles.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisponibles.Location = New System.Drawing.Point(8, 5)
        Me.lblDisponibles.Name = "lblDisponibles"
        Me.lblDisponibles.Size = New System.Drawing.Size(151, 23)
        Me.lblDisponibles.TabIndex = 243
        Me.lblDisponibles.Text = "Label6"
        Me.lblDisponibles.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDisponibles.Visible = False
        '
        'frListaCorreos
        '
        Me.frListaCorreos.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.frListaCorreos.Controls.Add(Me.Panel1)
        Me.frListaCorreos.Controls.Add(Me.Button1)
        Me.frListaCorreos.Controls.Add(Me.Label4)
        Me.frListaCorreos.Controls.Add(Me.Label3)
        Me.frListaCorreos.Controls.Add(Me.txtSeleccionados)
        Me.frListaCorreos.Location = New System.Drawing.Point(986, 68)
        Me.frListaCorreos.Name = "frListaCorreos"
        Me.frListaCorreos.Size = New System.Drawing.Size(1015, 673)
        Me.frListaCorreos.TabIndex = 6
        Me.frListaCorreos.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1015, 5)
        Me.Panel1.TabIndex = 12
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(32, 577)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(953, 81)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "SIN LISTA DE CONTACTOS SELECCIONADOS"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(29, 297)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(936, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "VERIFIQUE LOS CORREOS ELECTONICOS POR FAVOR - AL PARECER CONTIENEN ERRORES ABAJO " & _
    "SE NOMBRAN ALGUNOS: "
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(32, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(953, 29)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "CORREOS SELECCIONADOS CON LIMITES REBASADOS (YA ENVIARON HOY EL MAXIMO DE EMAILS Q" & _
    "UE DEBEN ENVIAR POR DIA)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtSeleccionados
        '
        Me.txtSeleccionados.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSeleccionados.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeleccionados.Location = New System.Drawing.Point(32, 51)
        Me.txtSeleccionados.Multiline = True
        Me.txtSeleccionados.Name = "txtSeleccionados"
        Me.txtSeleccionados.Size = New System.Drawing.Size(953, 233)
        Me.txtSeleccionados.TabIndex = 0
        '
        'botones
        '
        Me.botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.botones.Controls.Add(Me.cmdEnviarEmail)
        Me.botones.Controls.Add(Me.cmd_Ayuda)
        Me.botones.Controls.Add(Me.cmd_Salir)
        Me.botones.Controls.Add(Me.cmdAyudaHtml)
        Me.botones.Location = New System.Drawing.Point(1, 655)
        Me.botones.Name = "botones"
        Me.botones.Size = New System.Drawing.Size(1024, 70)
        Me.botones.TabIndex = 12
        '
        'cmdEnviarEmail
        '
        Me.cmdEnviarEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdEnviarEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEnviarEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEnviarEmail.Image = CType(resources.GetObject("cmdEnviarEmail.Image"), System.Drawing.Image)
        Me.cmdEnviarEmail.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEnviarEmail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEnviarEmail.Location = New System.Drawing.Point(168, 6)
        Me.cmdEnviarEmail.Name = "cmdEnviarEmail"
        Me.cmdEnviarEmail.Size = New System.Drawing.Size(422, 60)
        Me.cmdEnviarEmail.TabIndex = 4
        Me.cmdEnviarEmail.Text = "ENVIAR EMAIL (ALT+E)"
        Me.cmdEnviarEmail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEnviarEmail.UseVisualStyleBackColor = False
        Me.cmdEnviarEmail.Visible = False
        '
        'cmd_Ayuda
        '
        Me.cmd_Ayuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Ayuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Ayuda.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Ayuda.Image = CType(resources.GetObject("cmd_Ayuda.Image"), System.Drawing.Image)
        Me.cmd_Ayuda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Ayuda.Location = New System.Drawing.Point(11, 10)
        Me.cmd_Ayuda.Name = "cmd_Ayuda"
        Me.cmd_Ayuda.Size = New System.Drawing.Size(79, 60)
        Me.cmd_Ayuda.TabIndex = 1
        Me.cmd_Ayuda.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmd_Ayuda.UseVisualStyleBackColor = False
        Me.cmd_Ayuda.Visible = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(589, 6)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(400, 60)
        Me.cmd_Salir.TabIndex = 0
        Me.cmd_Salir.Text = "SALIR (ALT+S)"
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'cmdAyudaHtml
        '
        Me.cmdAyudaHtml.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdAyudaHtml.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAyudaHtml.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAyudaHtml.Image = CType(resources.GetObject("cmdAyudaHtml.Image"), System.Drawing.Image)
        Me.cmdAyudaHtml.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAyudaHtml.Location = New System.Drawing.Point(29, 11)
        Me.cmdAyudaHtml.Name = "cmdAyudaHtml"
        Me.cmdAyudaHtml.Size = New System.Drawing.Size(79, 60)
        Me.cmdAyudaHtml.TabIndex = 17
        Me.cmdAyudaHtml.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAyudaHtml.UseVisualStyleBackColor = False
        Me.cmdAyudaHtml.Visible = False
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
        'tmrEnvios
        '
        Me.tmrEnvios.Interval = 300000
        '
        'tmrEspera
        '
        Me.tmrEspera.Enabled = True
        Me.tmrEspera.Interval = 10
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 10
        '
        'lblPendiente
        '
        Me.lblPendiente.BackColor = System.Drawing.Color.Transparent
        Me.lblPendiente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPendiente.Location = New System.Drawing.Point(729, 30)
        Me.lblPendiente.Name = "lblPendiente"
        Me.lblPendiente.Size = New System.Drawing.Size(155, 35)
        Me.lblPendiente.TabIndex = 277
        Me.lblPendiente.Text = "PENDIENTES"
        '
        'frmListadoClientesGestion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.cabecera)
        Me.Name = "frmListadoClientesGestion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmListadoClientesGestion"
        Me.frEspera.ResumeLayout(False)
        Me.frEspera.PerformLayout()
        Me.frHijo.ResumeLayout(False)
        Me.frHijo.PerformLayout()
        Me.frCargando.ResumeLayout(False)
        Me.frCargando.PerformLayout()
        CType(Me.grid_Clientes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cabecera.ResumeLayout(False)
        Me.cabecera.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.frListaCorreos.ResumeLayout(False)
        Me.frListaCorreos.PerformLayout()
        Me.botones.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
