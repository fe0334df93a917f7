<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListados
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListados))
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.frListado = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.gridInformes = New System.Windows.Forms.DataGridView()
        Me.id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.hora = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.destinatario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.telefono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mensaje = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.estado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cod_estado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fr_SeparacionH4 = New System.Windows.Forms.Panel()
        Me.fr_SeparacionH3 = New System.Windows.Forms.Panel()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.frMuestraMensaje = New System.Windows.Forms.Panel()
        Me.txtMensaje = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdContinuar = New System.Windows.Forms.Button()
        Me.cmd_Ayuda = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.frFechas = New System.Windows.Forms.Panel()
        Me.frSelAnio = New System.Windows.Forms.Panel()
        Me.cbAnio = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblSelFechas = New System.Windows.Forms.Label()
        Me.lblHasta = New System.Windows.Forms.Label()
        Me.lblDesde = New System.Windows.Forms.Label()
        Me.mcHasta = New System.Windows.Forms.MonthCalendar()
        Me.mcDesde = New System.Windows.Forms.MonthCalendar()
        Me.fr_SeparacionV = New System.Windows.Forms.Panel()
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
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fr_cabecera.SuspendLayout()
        Me.frListado.SuspendLayout()
        CType(Me.gridInformes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fr_botones.SuspendLayout()
        Me.frMuestraMensaje.SuspendLayout()
        Me.frFechas.SuspendLayout()
        Me.frSelAnio.SuspendLayout()
        Me.Frame4.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.fr_cabecera.Controls.Add(Me.frListado)
        Me.fr_cabecera.Controls.Add(Me.fr_botones)
        Me.fr_cabecera.Controls.Add(Me.frFechas)
        Me.fr_cabecera.Controls.Add(Me.Frame4)
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Location = New System.Drawing.Point(0, 0)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(1032, 780)
        Me.fr_cabecera.TabIndex = 1
        '
        'frListado
        '
        Me.frListado.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.frListado.Controls.Add(Me.Label4)
        Me.frListado.Controls.Add(Me.txtTotal)
        Me.frListado.Controls.Add(Me.gridInformes)
        Me.frListado.Controls.Add(Me.fr_SeparacionH4)
        Me.frListado.Controls.Add(Me.fr_SeparacionH3)
        Me.frListado.Location = New System.Drawing.Point(-39, 27)
        Me.frListado.Name = "frListado"
        Me.frListado.Size = New System.Drawing.Size(1032, 565)
        Me.frListado.TabIndex = 23
        Me.frListado.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(756, 541)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 18)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "TOTAL CONTACTOS"
        '
        'txtTotal
        '
        Me.txtTotal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotal.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(882, 535)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(130, 26)
        Me.txtTotal.TabIndex = 10
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gridInformes
        '
        Me.gridInformes.AllowUserToAddRows = False
        Me.gridInformes.AllowUserToDeleteRows = False
        Me.gridInformes.AllowUserToResizeColumns = False
        Me.gridInformes.AllowUserToResizeRows = False
        Me.gridInformes.BackgroundColor = System.Drawing.Color.White
        Me.gridInformes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gridInformes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridInformes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.id, Me.fecha, Me.hora, Me.destinatario, Me.telefono, Me.mensaje, Me.estado, Me.cod_estado})
        Me.gridInformes.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridInformes.Location = New System.Drawing.Point(16, 16)
        Me.gridInformes.Name = "gridInformes"
        Me.gridInformes.RowHeadersVisible = False
        Me.gridInformes.Size = New System.Drawing.Size(996, 516)
        Me.gridInformes.TabIndex = 9
        '
        'id
        '
        Me.id.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.id.DataPropertyName = "id"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.id.DefaultCellStyle = DataGridViewCellStyle1
        Me.id.FillWeight = 20.0!
        Me.id.HeaderText = "ID"
        Me.id.Name = "id"
        '
        'fecha
        '
        Me.fecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.fecha.DataPropertyName = "fecha"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Format = "d"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.fecha.DefaultCellStyle = DataGridViewCellStyle2
        Me.fecha.FillWeight = 20.0!
        Me.fecha.HeaderText = "FECHA"
        Me.fecha.Name = "fecha"
        '
        'hora
        '
        Me.hora.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.hora.DataPropertyName = "hora"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Format = "t"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.hora.DefaultCellStyle = DataGridViewCellStyle3
        Me.hora.FillWeight = 20.0!
        Me.hora.HeaderText = "HORA"
        Me.hora.Name = "hora"
        '
        'destinatario
        '
        Me.destinatario.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.destinatario.DataPropertyName = "destinatario"
        Me.destinatario.FillWeight = 40.0!
        Me.destinatario.HeaderText = "Destinatario"
        Me.destinatario.Name = "destinatario"
        '
        'telefono
        '
        Me.telefono.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.telefono.DataPropertyName = "telefono"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.telefono.DefaultCellStyle = DataGridViewCellStyle4
        Me.telefono.FillWeight = 20.0!
        Me.telefono.HeaderText = "NUMERO"
        Me.telefono.Name = "medico"
        '
        'mensaje
        '
        Me.mensaje.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.mensaje.DataPropertyName = "mensaje"
        Me.mensaje.HeaderText = "MENSAJE"
        Me.mensaje.Name = "mensaje"
        '
        'estado
        '
        Me.estado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.estado.DataPropertyName = "estado"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.estado.DefaultCellStyle = DataGridViewCellStyle5
        Me.estado.FillWeight = 30.0!
        Me.estado.HeaderText = "ESTADO"
        Me.estado.Name = "estado"
        '
        'cod_estado
        '
        Me.cod_estado.DataPropertyName = "cod_estado"
        Me.cod_estado.HeaderText = "cod_estado"
        Me.cod_estado.Name = "cod_estado"
        Me.cod_estado.Visible = False
        '
        'fr_SeparacionH4
        '
        Me.fr_SeparacionH4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH4.Location = New System.Drawing.Point(0, 9)
        Me.fr_SeparacionH4.Name = "fr_SeparacionH4"
        Me.fr_SeparacionH4.Size = New System.Drawing.Size(10, 664)
        Me.fr_SeparacionH4.TabIndex = 8
        Me.fr_SeparacionH4.Visible = False
        '
        'fr_SeparacionH3
        '
        Me.fr_SeparacionH3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH3.Location = New System.Drawing.Point(0, 0)
        Me.fr_SeparacionH3.Name = "fr_SeparacionH3"
        Me.fr_SeparacionH3.Size = New System.Drawing.Size(1016, 1)
        Me.fr_SeparacionH3.TabIndex = 1
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.frMuestraMensaje)
        Me.fr_botones.Controls.Add(Me.cmdContinuar)
        Me.fr_botones.Controls.Add(Me.cmd_Ayuda)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Location = New System.Drawing.Point(1, 635)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(1032, 106)
        Me.fr_botones.TabIndex = 22
        '
        'frMuestraMensaje
        '
        Me.frMuestraMensaje.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.frMuestraMensaje.Controls.Add(Me.txtMensaje)
        Me.frMuestraMensaje.Controls.Add(Me.Label5)
        Me.frMuestraMensaje.Location = New System.Drawing.Point(210, 22)
        Me.frMuestraMensaje.Name = "frMuestraMensaje"
        Me.frMuestraMensaje.Size = New System.Drawing.Size(554, 81)
        Me.frMuestraMensaje.TabIndex = 3
        Me.frMuestraMensaje.Visible = False
        '
        'txtMensaje
        '
        Me.txtMensaje.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMensaje.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMensaje.Location = New System.Drawing.Point(5, 22)
        Me.txtMensaje.Multiline = True
        Me.txtMensaje.Name = "txtMensaje"
        Me.txtMensaje.ReadOnly = True
        Me.txtMensaje.Size = New System.Drawing.Size(544, 54)
        Me.txtMensaje.TabIndex = 13
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(6, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(450, 14)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "MENSAJE DEL CONTACTO SELECCIONADO"
        '
        'cmdContinuar
        '
        Me.cmdContinuar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdContinuar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdContinuar.Image = CType(resources.GetObject("cmdContinuar.Image"), System.Drawing.Image)
        Me.cmdContinuar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdContinuar.Location = New System.Drawing.Point(223, 45)
        Me.cmdContinuar.Name = "cmdContinuar"
        Me.cmdContinuar.Size = New System.Drawing.Size(554, 56)
        Me.cmdContinuar.TabIndex = 2
        Me.cmdContinuar.Text = "BUSCAR LISTADO"
        Me.cmdContinuar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdContinuar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdContinuar.UseVisualStyleBackColor = False
        '
        'cmd_Ayuda
        '
        Me.cmd_Ayuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Ayuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Ayuda.Image = CType(resources.GetObject("cmd_Ayuda.Image"), System.Drawing.Image)
        Me.cmd_Ayuda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Ayuda.Location = New System.Drawing.Point(11, 20)
        Me.cmd_Ayuda.Name = "cmd_Ayuda"
        Me.cmd_Ayuda.Size = New System.Drawing.Size(89, 56)
        Me.cmd_Ayuda.TabIndex = 1
        Me.cmd_Ayuda.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmd_Ayuda.UseVisualStyleBackColor = False
        Me.cmd_Ayuda.Visible = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(834, 45)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(180, 56)
        Me.cmd_Salir.TabIndex = 0
        Me.cmd_Salir.Text = "CERRAR"
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'frFechas
        '
        Me.frFechas.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.frFechas.Controls.Add(Me.frSelAnio)
        Me.frFechas.Controls.Add(Me.lblSelFechas)
        Me.frFechas.Controls.Add(Me.lblHasta)
        Me.frFechas.Controls.Add(Me.lblDesde)
        Me.frFechas.Controls.Add(Me.mcHasta)
        Me.frFechas.Controls.Add(Me.mcDesde)
        Me.frFechas.Controls.Add(Me.fr_SeparacionV)
        Me.frFechas.Controls.Add(Me.fr_SeparacionH1)
        Me.frFechas.Location = New System.Drawing.Point(0, 68)
        Me.frFechas.Name = "frFechas"
        Me.frFechas.Size = New System.Drawing.Size(1032, 565)
        Me.frFechas.TabIndex = 21
        '
        'frSelAnio
        '
        Me.frSelAnio.Controls.Add(Me.cbAnio)
        Me.frSelAnio.Controls.Add(Me.Label6)
        Me.frSelAnio.Location = New System.Drawing.Point(211, 394)
        Me.frSelAnio.Name = "frSelAnio"
        Me.frSelAnio.Size = New System.Drawing.Size(635, 168)
        Me.frSelAnio.TabIndex = 14
        Me.frSelAnio.Visible = False
        '
        'cbAnio
        '
        Me.cbAnio.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAnio.FormattingEnabled = True
        Me.cbAnio.Location = New System.Drawing.Point(202, 80)
        Me.cbAnio.Name = "cbAnio"
        Me.cbAnio.Size = New System.Drawing.Size(231, 40)
        Me.cbAnio.TabIndex = 15
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(40, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(556, 29)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "SELECCIONE UN AÑO"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSelFechas
        '
        Me.lblSelFechas.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblSelFechas.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblSelFechas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSelFechas.Location = New System.Drawing.Point(241, 55)
        Me.lblSelFechas.Name = "lblSelFechas"
        Me.lblSelFechas.Size = New System.Drawing.Size(556, 29)
        Me.lblSelFechas.TabIndex = 13
        Me.lblSelFechas.Text = "SELECCIONE LAS FECHAS"
        Me.lblSelFechas.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblHasta
        '
        Me.lblHasta.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHasta.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblHasta.Location = New System.Drawing.Point(539, 152)
        Me.lblHasta.Name = "lblHasta"
        Me.lblHasta.Size = New System.Drawing.Size(255, 23)
        Me.lblHasta.TabIndex = 12
        Me.lblHasta.Text = "Hasta"
        Me.lblHasta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDesde
        '
        Me.lblDesde.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesde.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblDesde.Location = New System.Drawing.Point(243, 152)
        Me.lblDesde.Name = "lblDesde"
        Me.lblDesde.Size = New System.Drawing.Size(255, 23)
        Me.lblDesde.TabIndex = 11
        Me.lblDesde.Text = "Desde"
        Me.lblDesde.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mcHasta
        '
        Me.mcHasta.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mcHasta.Location = New System.Drawing.Point(542, 184)
        Me.mcHasta.Name = "mcHasta"
        Me.mcHasta.TabIndex = 10
        '
        'mcDesde
        '
        Me.mcDesde.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mcDesde.Location = New System.Drawing.Point(243, 184)
        Me.mcDesde.Name = "mcDesde"
        Me.mcDesde.TabIndex = 9
        '
        'fr_SeparacionV
        '
        Me.fr_SeparacionV.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionV.Location = New System.Drawing.Point(0, 9)
        Me.fr_SeparacionV.Name = "fr_SeparacionV"
        Me.fr_SeparacionV.Size = New System.Drawing.Size(10, 664)
        Me.fr_SeparacionV.TabIndex = 8
        Me.fr_SeparacionV.Visible = False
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
        Me.Frame4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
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
        Me.lbIdiomas.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lbIdiomas.FormattingEnabled = True
        Me.lbIdiomas.ItemHeight = 16
        Me.lbIdiomas.Items.AddRange(New Object() {"ESPAÑOL", "CATALA", "EUSKARA", "GALEGO", "CASTELLANO", "DEUTSCH", "FRANÇAIS"})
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
        Me.fr_Zoom4.UseVisualStyleBackColor = False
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
        Me.fr_Zoom3.UseVisualStyleBackColor = False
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
        Me.fr_Zoom2.UseVisualStyleBackColor = False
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
        Me.fr_Zoom1.UseVisualStyleBackColor = False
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
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(100, 20)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(131, 29)
        Me.lblTitulo.TabIndex = 7
        Me.lblTitulo.Text = "Resultados"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel2.Location = New System.Drawing.Point(0, 9)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(10, 664)
        Me.Panel2.TabIndex = 8
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1016, 10)
        Me.Panel3.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Location = New System.Drawing.Point(0, 43)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1017, 565)
        Me.Panel1.TabIndex = 24
        Me.Panel1.Visible = False
        '
        'frmListados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmListados"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Listados"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        Me.frListado.ResumeLayout(False)
        Me.frListado.PerformLayout()
        CType(Me.gridInformes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fr_botones.ResumeLayout(False)
        Me.frMuestraMensaje.ResumeLayout(False)
        Me.frMuestraMensaje.PerformLayout()
        Me.frFechas.ResumeLayout(False)
        Me.frSelAnio.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents frFechas As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionV As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents cmd_Ayuda As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents lblHasta As System.Windows.Forms.Label
    Friend WithEvents lblDesde As System.Windows.Forms.Label
    Friend WithEvents mcHasta As System.Windows.Forms.MonthCalendar
    Friend WithEvents mcDesde As System.Windows.Forms.MonthCalendar
    Friend WithEvents cmdContinuar As System.Windows.Forms.Button
    Friend WithEvents lblSelFechas As System.Windows.Forms.Label
    Friend WithEvents frListado As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH4 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH3 As System.Windows.Forms.Panel
    Friend WithEvents gridInformes As System.Windows.Forms.DataGridView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents frMuestraMensaje As System.Windows.Forms.Panel
    Friend WithEvents txtMensaje As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents frSelAnio As System.Windows.Forms.Panel
    Friend WithEvents cbAnio As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents hora As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents destinatario As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents telefono As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mensaje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents estado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cod_estado As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
