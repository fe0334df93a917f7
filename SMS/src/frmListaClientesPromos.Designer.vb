<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListaClientesPromos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListaClientesPromos))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.cmdMostrarTodos = New System.Windows.Forms.Button()
        Me.cmdSoloValidos = New System.Windows.Forms.Button()
        Me.cmdSeleccionPlantilla = New System.Windows.Forms.Button()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.frEnvio = New System.Windows.Forms.Panel()
        Me.lblMensajeEnvio = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.frErrorCreditos = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdInforme = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.frMensaje = New System.Windows.Forms.Panel()
        Me.txtMensaje = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdEnviar = New System.Windows.Forms.Button()
        Me.cmd_Ayuda = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.frFechas = New System.Windows.Forms.Panel()
        Me.txtEnviar = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtValidos = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCreditos = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.frLeyendaColor = New System.Windows.Forms.Panel()
        Me.gridClientes = New System.Windows.Forms.DataGridView()
        Me.nombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.apellidos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.telefono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mensaje = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.estado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.enviar = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.codigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.Frame4 = New System.Windows.Forms.Panel()
        Me.lbIdiomas = New System.Windows.Forms.ListBox()
        Me.fr_Zoom4 = New System.Windows.Forms.Button()
        Me.fr_Zoom3 = New System.Windows.Forms.Button()
        Me.fr_Zoom2 = New System.Windows.Forms.Button()
        Me.fr_Zoom1 = New System.Windows.Forms.Button()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.tmrProgreso = New System.Windows.Forms.Timer(Me.components)
        Me.fr_cabecera.SuspendLayout
        Me.fr_botones.SuspendLayout
        Me.frEnvio.SuspendLayout
        Me.frErrorCreditos.SuspendLayout
        Me.frMensaje.SuspendLayout
        Me.frFechas.SuspendLayout
        CType(Me.gridClientes,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Frame4.SuspendLayout
        CType(Me.Bandera,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.fr_cabecera.Controls.Add(Me.cmdMostrarTodos)
        Me.fr_cabecera.Controls.Add(Me.cmdSoloValidos)
        Me.fr_cabecera.Controls.Add(Me.cmdSeleccionPlantilla)
        Me.fr_cabecera.Controls.Add(Me.fr_botones)
        Me.fr_cabecera.Controls.Add(Me.frFechas)
        Me.fr_cabecera.Controls.Add(Me.Frame4)
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Location = New System.Drawing.Point(0, 0)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(1032, 780)
        Me.fr_cabecera.TabIndex = 4
        '
        'cmdMostrarTodos
        '
        Me.cmdMostrarTodos.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.cmdMostrarTodos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMostrarTodos.Font = New System.Drawing.Font("DejaVu Sans", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdMostrarTodos.Image = CType(resources.GetObject("cmdMostrarTodos.Image"),System.Drawing.Image)
        Me.cmdMostrarTodos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMostrarTodos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdMostrarTodos.Location = New System.Drawing.Point(614, 3)
        Me.cmdMostrarTodos.Name = "cmdMostrarTodos"
        Me.cmdMostrarTodos.Size = New System.Drawing.Size(232, 41)
        Me.cmdMostrarTodos.TabIndex = 25
        Me.cmdMostrarTodos.Text = "Mostrar Todos"
        Me.cmdMostrarTodos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMostrarTodos.UseVisualStyleBackColor = false
        Me.cmdMostrarTodos.Visible = false
        '
        'cmdSoloValidos
        '
        Me.cmdSoloValidos.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.cmdSoloValidos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSoloValidos.Font = New System.Drawing.Font("DejaVu Sans", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdSoloValidos.Image = CType(resources.GetObject("cmdSoloValidos.Image"),System.Drawing.Image)
        Me.cmdSoloValidos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSoloValidos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSoloValidos.Location = New System.Drawing.Point(546, 27)
        Me.cmdSoloValidos.Name = "cmdSoloValidos"
        Me.cmdSoloValidos.Size = New System.Drawing.Size(232, 41)
        Me.cmdSoloValidos.TabIndex = 24
        Me.cmdSoloValidos.Text = "Solo Clientes Válidos"
        Me.cmdSoloValidos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSoloValidos.UseVisualStyleBackColor = false
        '
        'cmdSeleccionPlantilla
        '
        Me.cmdSeleccionPlantilla.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.cmdSeleccionPlantilla.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSeleccionPlantilla.Font = New System.Drawing.Font("DejaVu Sans", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdSeleccionPlantilla.Image = CType(resources.GetObject("cmdSeleccionPlantilla.Image"),System.Drawing.Image)
        Me.cmdSeleccionPlantilla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSeleccionPlantilla.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSeleccionPlantilla.Location = New System.Drawing.Point(777, 27)
        Me.cmdSeleccionPlantilla.Name = "cmdSeleccionPlantilla"
        Me.cmdSeleccionPlantilla.Size = New System.Drawing.Size(232, 41)
        Me.cmdSeleccionPlantilla.TabIndex = 23
        Me.cmdSeleccionPlantilla.Text = "Crear Mensaje"
        Me.cmdSeleccionPlantilla.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSeleccionPlantilla.UseVisualStyleBackColor = false
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(51,Byte),Integer), CType(CType(61,Byte),Integer), CType(CType(84,Byte),Integer))
        Me.fr_botones.Controls.Add(Me.frEnvio)
        Me.fr_botones.Controls.Add(Me.frErrorCreditos)
        Me.fr_botones.Controls.Add(Me.frMensaje)
        Me.fr_botones.Controls.Add(Me.cmdEnviar)
        Me.fr_botones.Controls.Add(Me.cmd_Ayuda)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Location = New System.Drawing.Point(1, 635)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(1032, 106)
        Me.fr_botones.TabIndex = 22
        '
        'frEnvio
        '
        Me.frEnvio.Controls.Add(Me.lblMensajeEnvio)
        Me.frEnvio.Controls.Add(Me.Label8)
        Me.frEnvio.Controls.Add(Me.ProgressBar1)
        Me.frEnvio.Location = New System.Drawing.Point(103, 59)
        Me.frEnvio.Name = "frEnvio"
        Me.frEnvio.Size = New System.Drawing.Size(802, 81)
        Me.frEnvio.TabIndex = 11
        Me.frEnvio.Visible = false
        '
        'lblMensajeEnvio
        '
        Me.lblMensajeEnvio.Font = New System.Drawing.Font("DejaVu Sans", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblMensajeEnvio.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblMensajeEnvio.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMensajeEnvio.Location = New System.Drawing.Point(252, 10)
        Me.lblMensajeEnvio.Name = "lblMensajeEnvio"
        Me.lblMensajeEnvio.Size = New System.Drawing.Size(414, 23)
        Me.lblMensajeEnvio.TabIndex = 6
        Me.lblMensajeEnvio.Text = "Envio realizado de manera correcta"
        Me.lblMensajeEnvio.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblMensajeEnvio.Visible = false
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Font = New System.Drawing.Font("DejaVu Sans", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label8.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(22, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(208, 23)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Envio realizado de manera correcta"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(26, 39)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(752, 25)
        Me.ProgressBar1.TabIndex = 0
        '
        'frErrorCreditos
        '
        Me.frErrorCreditos.Controls.Add(Me.Button1)
        Me.frErrorCreditos.Controls.Add(Me.cmdInforme)
        Me.frErrorCreditos.Controls.Add(Me.Label7)
        Me.frErrorCreditos.Location = New System.Drawing.Point(206, 25)
        Me.frErrorCreditos.Name = "frErrorCreditos"
        Me.frErrorCreditos.Size = New System.Drawing.Size(805, 81)
        Me.frErrorCreditos.TabIndex = 10
        Me.frErrorCreditos.Visible = false
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("DejaVu Sans", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"),System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(401, 45)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(402, 32)
        Me.Button1.TabIndex = 17
        Me.Button1.Text = "Generar Informe"
        Me.Button1.UseVisualStyleBackColor = false
        '
        'cmdInforme
        '
        Me.cmdInforme.BackColor = System.Drawing.Color.White
        Me.cmdInforme.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInforme.Font = New System.Drawing.Font("DejaVu Sans", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdInforme.Image = CType(resources.GetObject("cmdInforme.Image"),System.Drawing.Image)
        Me.cmdInforme.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdInforme.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdInforme.Location = New System.Drawing.Point(3, 45)
        Me.cmdInforme.Name = "cmdInforme"
        Me.cmdInforme.Size = New System.Drawing.Size(399, 32)
        Me.cmdInforme.TabIndex = 16
        Me.cmdInforme.Text = "Consultar Informe"
        Me.cmdInforme.UseVisualStyleBackColor = false
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("DejaVu Sans", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label7.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(50, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(706, 25)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "No hay suficientes créditos para realizar el envío de mensajes solicitado"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frMensaje
        '
        Me.frMensaje.Controls.Add(Me.txtMensaje)
        Me.frMensaje.Controls.Add(Me.Label5)
        Me.frMensaje.Location = New System.Drawing.Point(106, 10)
        Me.frMensaje.Name = "frMensaje"
        Me.frMensaje.Size = New System.Drawing.Size(369, 81)
        Me.frMensaje.TabIndex = 3
        Me.frMensaje.Visible = false
        '
        'txtMensaje
        '
        Me.txtMensaje.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMensaje.Location = New System.Drawing.Point(3, 21)
        Me.txtMensaje.Multiline = true
        Me.txtMensaje.Name = "txtMensaje"
        Me.txtMensaje.ReadOnly = true
        Me.txtMensaje.Size = New System.Drawing.Size(363, 57)
        Me.txtMensaje.TabIndex = 15
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Font = New System.Drawing.Font("DejaVu Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 2)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(257, 16)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Mensaje que se va a enviar a los clientes"
        '
        'cmdEnviar
        '
        Me.cmdEnviar.BackColor = System.Drawing.Color.White
        Me.cmdEnviar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEnviar.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdEnviar.Image = CType(resources.GetObject("cmdEnviar.Image"),System.Drawing.Image)
        Me.cmdEnviar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEnviar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEnviar.Location = New System.Drawing.Point(481, 20)
        Me.cmdEnviar.Name = "cmdEnviar"
        Me.cmdEnviar.Size = New System.Drawing.Size(308, 56)
        Me.cmdEnviar.TabIndex = 2
        Me.cmdEnviar.Text = "Enviar"
        Me.cmdEnviar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEnviar.UseVisualStyleBackColor = false
        Me.cmdEnviar.Visible = false
        '
        'cmd_Ayuda
        '
        Me.cmd_Ayuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.cmd_Ayuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Ayuda.Image = CType(resources.GetObject("cmd_Ayuda.Image"),System.Drawing.Image)
        Me.cmd_Ayuda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Ayuda.Location = New System.Drawing.Point(11, 20)
        Me.cmd_Ayuda.Name = "cmd_Ayuda"
        Me.cmd_Ayuda.Size = New System.Drawing.Size(89, 56)
        Me.cmd_Ayuda.TabIndex = 1
        Me.cmd_Ayuda.UseVisualStyleBackColor = false
        Me.cmd_Ayuda.Visible = false
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"),System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(834, 20)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(180, 56)
        Me.cmd_Salir.TabIndex = 0
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = false
        '
        'frFechas
        '
        Me.frFechas.BackColor = System.Drawing.Color.FromArgb(CType(CType(51,Byte),Integer), CType(CType(61,Byte),Integer), CType(CType(84,Byte),Integer))
        Me.frFechas.Controls.Add(Me.txtEnviar)
        Me.frFechas.Controls.Add(Me.Label6)
        Me.frFechas.Controls.Add(Me.txtValidos)
        Me.frFechas.Controls.Add(Me.Label4)
        Me.frFechas.Controls.Add(Me.txtTotal)
        Me.frFechas.Controls.Add(Me.Label3)
        Me.frFechas.Controls.Add(Me.txtCreditos)
        Me.frFechas.Controls.Add(Me.Label2)
        Me.frFechas.Controls.Add(Me.Label1)
        Me.frFechas.Controls.Add(Me.frLeyendaColor)
        Me.frFechas.Controls.Add(Me.gridClientes)
        Me.frFechas.Controls.Add(Me.fr_SeparacionH1)
        Me.frFechas.Location = New System.Drawing.Point(0, 68)
        Me.frFechas.Name = "frFechas"
        Me.frFechas.Size = New System.Drawing.Size(1032, 565)
        Me.frFechas.TabIndex = 21
        '
        'txtEnviar
        '
        Me.txtEnviar.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEnviar.Font = New System.Drawing.Font("DejaVu Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtEnviar.Location = New System.Drawing.Point(936, 528)
        Me.txtEnviar.Name = "txtEnviar"
        Me.txtEnviar.ReadOnly = true
        Me.txtEnviar.Size = New System.Drawing.Size(73, 24)
        Me.txtEnviar.TabIndex = 21
        Me.txtEnviar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Font = New System.Drawing.Font("DejaVu Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label6.Location = New System.Drawing.Point(833, 526)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(107, 32)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Total clientes" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "enviar:"
        '
        'txtValidos
        '
        Me.txtValidos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtValidos.Font = New System.Drawing.Font("DejaVu Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtValidos.Location = New System.Drawing.Point(752, 528)
        Me.txtValidos.Name = "txtValidos"
        Me.txtValidos.ReadOnly = true
        Me.txtValidos.Size = New System.Drawing.Size(73, 24)
        Me.txtValidos.TabIndex = 19
        Me.txtValidos.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Font = New System.Drawing.Font("DejaVu Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label4.Location = New System.Drawing.Point(692, 534)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 16)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Válidos:"
        '
        'txtTotal
        '
        Me.txtTotal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotal.Font = New System.Drawing.Font("DejaVu Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtTotal.Location = New System.Drawing.Point(614, 528)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = true
        Me.txtTotal.Size = New System.Drawing.Size(73, 24)
        Me.txtTotal.TabIndex = 17
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Font = New System.Drawing.Font("DejaVu Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label3.Location = New System.Drawing.Point(510, 534)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 16)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Total Clientes:"
        '
        'txtCreditos
        '
        Me.txtCreditos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCreditos.Font = New System.Drawing.Font("DejaVu Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtCreditos.Location = New System.Drawing.Point(432, 528)
        Me.txtCreditos.Name = "txtCreditos"
        Me.txtCreditos.ReadOnly = true
        Me.txtCreditos.Size = New System.Drawing.Size(73, 24)
        Me.txtCreditos.TabIndex = 15
        Me.txtCreditos.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Font = New System.Drawing.Font("DejaVu Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.Location = New System.Drawing.Point(287, 534)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(139, 16)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Créditos Disponibles:"
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Font = New System.Drawing.Font("DejaVu Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.Location = New System.Drawing.Point(69, 534)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(205, 16)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Clientes con teléfono no valido"
        '
        'frLeyendaColor
        '
        Me.frLeyendaColor.Location = New System.Drawing.Point(16, 529)
        Me.frLeyendaColor.Name = "frLeyendaColor"
        Me.frLeyendaColor.Size = New System.Drawing.Size(47, 27)
        Me.frLeyendaColor.TabIndex = 12
        '
        'gridClientes
        '
        Me.gridClientes.AllowUserToAddRows = false
        Me.gridClientes.AllowUserToDeleteRows = false
        Me.gridClientes.AllowUserToOrderColumns = true
        Me.gridClientes.AllowUserToResizeColumns = false
        Me.gridClientes.AllowUserToResizeRows = false
        Me.gridClientes.BackgroundColor = System.Drawing.Color.White
        Me.gridClientes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gridClientes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridClientes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.nombre, Me.apellidos, Me.telefono, Me.mensaje, Me.estado, Me.enviar, Me.codigo})
        Me.gridClientes.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridClientes.Location = New System.Drawing.Point(16, 16)
        Me.gridClientes.Name = "gridClientes"
        Me.gridClientes.RowHeadersVisible = false
        Me.gridClientes.Size = New System.Drawing.Size(993, 503)
        Me.gridClientes.TabIndex = 11
        '
        'nombre
        '
        Me.nombre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.nombre.DataPropertyName = "nombre"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.nombre.DefaultCellStyle = DataGridViewCellStyle1
        Me.nombre.FillWeight = 20!
        Me.nombre.HeaderText = "Nombre"
        Me.nombre.Name = "nombre"
        Me.nombre.ReadOnly = true
        '
        'apellidos
        '
        Me.apellidos.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.apellidos.DataPropertyName = "apellidos"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle2.Format = "N0"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.apellidos.DefaultCellStyle = DataGridViewCellStyle2
        Me.apellidos.FillWeight = 20!
        Me.apellidos.HeaderText = "Apellidos"
        Me.apellidos.Name = "apellidos"
        Me.apellidos.ReadOnly = true
        '
        'telefono
        '
        Me.telefono.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.telefono.DataPropertyName = "telefono"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Format = "N0"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.telefono.DefaultCellStyle = DataGridViewCellStyle3
        Me.telefono.FillWeight = 20!
        Me.telefono.HeaderText = "Teléfono"
        Me.telefono.Name = "telefono"
        Me.telefono.ReadOnly = true
        '
        'mensaje
        '
        Me.mensaje.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.mensaje.DataPropertyName = "mensaje"
        Me.mensaje.FillWeight = 80!
        Me.mensaje.HeaderText = "Mensaje"
        Me.mensaje.Name = "mensaje"
        Me.mensaje.ReadOnly = true
        '
        'estado
        '
        Me.estado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.estado.DataPropertyName = "estado"
        Me.estado.FillWeight = 20!
        Me.estado.HeaderText = "Estado"
        Me.estado.Name = "estado"
        Me.estado.ReadOnly = true
        '
        'enviar
        '
        Me.enviar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.enviar.DataPropertyName = "enviar"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.enviar.DefaultCellStyle = DataGridViewCellStyle4
        Me.enviar.FillWeight = 10!
        Me.enviar.HeaderText = "Enviar"
        Me.enviar.Name = "enviar"
        Me.enviar.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'codigo
        '
        Me.codigo.DataPropertyName = "codigo"
        Me.codigo.HeaderText = "codigo"
        Me.codigo.Name = "codigo"
        Me.codigo.ReadOnly = true
        Me.codigo.Visible = false
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(0, 0)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(1016, 1)
        Me.fr_SeparacionH1.TabIndex = 1
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.Frame4.Controls.Add(Me.lbIdiomas)
        Me.Frame4.Controls.Add(Me.fr_Zoom4)
        Me.Frame4.Controls.Add(Me.fr_Zoom3)
        Me.Frame4.Controls.Add(Me.fr_Zoom2)
        Me.Frame4.Controls.Add(Me.fr_Zoom1)
        Me.Frame4.Location = New System.Drawing.Point(909, 3)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Size = New System.Drawing.Size(69, 17)
        Me.Frame4.TabIndex = 19
        '
        'lbIdiomas
        '
        Me.lbIdiomas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbIdiomas.Font = New System.Drawing.Font("DejaVu Sans", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lbIdiomas.FormattingEnabled = true
        Me.lbIdiomas.ItemHeight = 16
        Me.lbIdiomas.Items.AddRange(New Object() {"<LITERAL>", "<SIN_ASIGNAR>", "<PREVISUALIZAR>", "<EMAIL>", "<BUSCAR_CLIENTE>", "<IMPRIMIR>", "<SELECCIONA_LITERAL>"})
        Me.lbIdiomas.Location = New System.Drawing.Point(0, 24)
        Me.lbIdiomas.Name = "lbIdiomas"
        Me.lbIdiomas.Size = New System.Drawing.Size(91, 96)
        Me.lbIdiomas.TabIndex = 10
        '
        'fr_Zoom4
        '
        Me.fr_Zoom4.BackColor = System.Drawing.Color.LightGray
        Me.fr_Zoom4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.fr_Zoom4.Location = New System.Drawing.Point(52, 0)
        Me.fr_Zoom4.Name = "fr_Zoom4"
        Me.fr_Zoom4.Size = New System.Drawing.Size(16, 16)
        Me.fr_Zoom4.TabIndex = 9
        Me.fr_Zoom4.UseVisualStyleBackColor = false
        Me.fr_Zoom4.Visible = false
        '
        'fr_Zoom3
        '
        Me.fr_Zoom3.BackColor = System.Drawing.Color.Silver
        Me.fr_Zoom3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.fr_Zoom3.Location = New System.Drawing.Point(35, 0)
        Me.fr_Zoom3.Name = "fr_Zoom3"
        Me.fr_Zoom3.Size = New System.Drawing.Size(16, 16)
        Me.fr_Zoom3.TabIndex = 8
        Me.fr_Zoom3.UseVisualStyleBackColor = false
        Me.fr_Zoom3.Visible = false
        '
        'fr_Zoom2
        '
        Me.fr_Zoom2.BackColor = System.Drawing.Color.DarkGray
        Me.fr_Zoom2.FlatAppearance.BorderColor = System.Drawing.Color.Red
        Me.fr_Zoom2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.fr_Zoom2.Location = New System.Drawing.Point(17, 0)
        Me.fr_Zoom2.Name = "fr_Zoom2"
        Me.fr_Zoom2.Size = New System.Drawing.Size(16, 16)
        Me.fr_Zoom2.TabIndex = 7
        Me.fr_Zoom2.UseVisualStyleBackColor = false
        Me.fr_Zoom2.Visible = false
        '
        'fr_Zoom1
        '
        Me.fr_Zoom1.BackColor = System.Drawing.Color.Gray
        Me.fr_Zoom1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.fr_Zoom1.Location = New System.Drawing.Point(0, 0)
        Me.fr_Zoom1.Name = "fr_Zoom1"
        Me.fr_Zoom1.Size = New System.Drawing.Size(16, 16)
        Me.fr_Zoom1.TabIndex = 6
        Me.fr_Zoom1.UseVisualStyleBackColor = false
        Me.fr_Zoom1.Visible = false
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"),System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(7, 3)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(87, 61)
        Me.ImagenTitulo.TabIndex = 13
        Me.ImagenTitulo.UseVisualStyleBackColor = false
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"),System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(986, 3)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(23, 18)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 10
        Me.Bandera.TabStop = false
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("DejaVu Sans", 18!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(100, 9)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(440, 55)
        Me.lblTitulo.TabIndex = 7
        Me.lblTitulo.Text = "Envio de mensajes de promoción"
        '
        'tmrProgreso
        '
        Me.tmrProgreso.Interval = 50
        '
        'frmListaClientesPromos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmListaClientesPromos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Gestión de Clientes"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.fr_cabecera.ResumeLayout(false)
        Me.fr_botones.ResumeLayout(false)
        Me.frEnvio.ResumeLayout(false)
        Me.frEnvio.PerformLayout
        Me.frErrorCreditos.ResumeLayout(false)
        Me.frMensaje.ResumeLayout(false)
        Me.frMensaje.PerformLayout
        Me.frFechas.ResumeLayout(false)
        Me.frFechas.PerformLayout
        CType(Me.gridClientes,System.ComponentModel.ISupportInitialize).EndInit
        Me.Frame4.ResumeLayout(false)
        CType(Me.Bandera,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub

    Friend WithEvents fr_cabecera As Panel
    Friend WithEvents fr_botones As Panel
    Friend WithEvents cmd_Ayuda As Button
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents frFechas As Panel
    Friend WithEvents fr_SeparacionH1 As Panel
    Friend WithEvents Frame4 As Panel
    Friend WithEvents ImagenTitulo As Button
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents lblTitulo As Label
    Friend WithEvents lbIdiomas As ListBox
    Friend WithEvents fr_Zoom4 As Button
    Friend WithEvents fr_Zoom3 As Button
    Friend WithEvents fr_Zoom2 As Button
    Friend WithEvents fr_Zoom1 As Button
    Friend WithEvents gridClientes As DataGridView
    Friend WithEvents cmdSoloValidos As Button
    Friend WithEvents cmdSeleccionPlantilla As Button
    Friend WithEvents cmdMostrarTodos As Button
    Friend WithEvents frLeyendaColor As Panel
    Friend WithEvents txtValidos As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtTotal As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtCreditos As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents cmdEnviar As Button
    Friend WithEvents frMensaje As Panel
    Friend WithEvents txtMensaje As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtEnviar As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents frErrorCreditos As Panel
    Friend WithEvents cmdInforme As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents frEnvio As Panel
    Friend WithEvents lblMensajeEnvio As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents tmrProgreso As Timer
    Friend WithEvents nombre As DataGridViewTextBoxColumn
    Friend WithEvents apellidos As DataGridViewTextBoxColumn
    Friend WithEvents telefono As DataGridViewTextBoxColumn
    Friend WithEvents mensaje As DataGridViewTextBoxColumn
    Friend WithEvents estado As DataGridViewTextBoxColumn
    Friend WithEvents enviar As DataGridViewLinkColumn
    Friend WithEvents codigo As DataGridViewTextBoxColumn
End Class
