<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BoteLicencias
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BoteLicencias))
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.gridRegistros = New System.Windows.Forms.DataGridView()
        Me.Cliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Seleccionar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_AnyoPasado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Enviados = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Importe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Producto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codProducto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.F_UltCompra = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.frProgramas = New System.Windows.Forms.Panel()
        Me.panelProgramas = New PanelTactil.PanelTactil()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.picAceptar = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblRenovados = New System.Windows.Forms.Label()
        Me.lblPrograma = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        CType(Me.gridRegistros, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frProgramas.SuspendLayout()
        CType(Me.picAceptar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.Black
        Me.lblTitulo.Location = New System.Drawing.Point(4, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(163, 25)
        Me.lblTitulo.TabIndex = 1
        Me.lblTitulo.Text = "Clientes Licencia"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'gridRegistros
        '
        Me.gridRegistros.AllowUserToAddRows = False
        Me.gridRegistros.AllowUserToDeleteRows = False
        Me.gridRegistros.AllowUserToResizeColumns = False
        Me.gridRegistros.AllowUserToResizeRows = False
        Me.gridRegistros.BackgroundColor = System.Drawing.Color.White
        Me.gridRegistros.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridRegistros.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.gridRegistros.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridRegistros.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Cliente, Me.Seleccionar, Me.codCliente, Me.f_AnyoPasado, Me.Enviados, Me.Importe, Me.Producto, Me.codProducto, Me.F_UltCompra})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridRegistros.DefaultCellStyle = DataGridViewCellStyle2
        Me.gridRegistros.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridRegistros.Location = New System.Drawing.Point(3, 28)
        Me.gridRegistros.Name = "gridRegistros"
        Me.gridRegistros.ReadOnly = True
        Me.gridRegistros.RowHeadersVisible = False
        Me.gridRegistros.Size = New System.Drawing.Size(605, 199)
        Me.gridRegistros.TabIndex = 47
        '
        'Cliente
        '
        Me.Cliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Cliente.DataPropertyName = "Cliente"
        Me.Cliente.HeaderText = "Cliente"
        Me.Cliente.Name = "Cliente"
        Me.Cliente.ReadOnly = True
        '
        'Seleccionar
        '
        Me.Seleccionar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Seleccionar.DataPropertyName = "Seleccionar"
        Me.Seleccionar.HeaderText = "Seleccionar"
        Me.Seleccionar.Name = "Seleccionar"
        Me.Seleccionar.ReadOnly = True
        Me.Seleccionar.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Seleccionar.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Seleccionar.Width = 70
        '
        'codCliente
        '
        Me.codCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.codCliente.DataPropertyName = "codCliente"
        Me.codCliente.HeaderText = "codCliente"
        Me.codCliente.Name = "codCliente"
        Me.codCliente.ReadOnly = True
        Me.codCliente.Visible = False
        '
        'f_AnyoPasado
        '
        Me.f_AnyoPasado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.f_AnyoPasado.DataPropertyName = "f_AnyoPasado"
        Me.f_AnyoPasado.FillWeight = 50.0!
        Me.f_AnyoPasado.HeaderText = "Renovado"
        Me.f_AnyoPasado.Name = "f_AnyoPasado"
        Me.f_AnyoPasado.ReadOnly = True
        '
        'Enviados
        '
        Me.Enviados.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Enviados.DataPropertyName = "Enviados"
        Me.Enviados.HeaderText = "Enviados"
        Me.Enviados.Name = "Enviados"
        Me.Enviados.ReadOnly = True
        Me.Enviados.Width = 76
        '
        'Importe
        '
        Me.Importe.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Importe.DataPropertyName = "Importe"
        Me.Importe.HeaderText = "Importe"
        Me.Importe.Name = "Importe"
        Me.Importe.ReadOnly = True
        '
        'Producto
        '
        Me.Producto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Producto.DataPropertyName = "Producto"
        Me.Producto.HeaderText = "Producto"
        Me.Producto.Name = "Producto"
        Me.Producto.ReadOnly = True
        '
        'codProducto
        '
        Me.codProducto.DataPropertyName = "codProducto"
        Me.codProducto.HeaderText = "codProducto"
        Me.codProducto.Name = "codProducto"
        Me.codProducto.ReadOnly = True
        Me.codProducto.Visible = False
        '
        'F_UltCompra
        '
        Me.F_UltCompra.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.F_UltCompra.DataPropertyName = "F_UltCompra"
        DataGridViewCellStyle3.Format = "d"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.F_UltCompra.DefaultCellStyle = DataGridViewCellStyle3
        Me.F_UltCompra.FillWeight = 50.0!
        Me.F_UltCompra.HeaderText = "Ultima Factura"
        Me.F_UltCompra.Name = "F_UltCompra"
        Me.F_UltCompra.ReadOnly = True
        '
        'dtpHasta
        '
        Me.dtpHasta.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHasta.Location = New System.Drawing.Point(469, 4)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(105, 21)
        Me.dtpHasta.TabIndex = 78
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Location = New System.Drawing.Point(419, 6)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(54, 16)
        Me.Label39.TabIndex = 77
        Me.Label39.Text = "Hasta:"
        '
        'dtpDesde
        '
        Me.dtpDesde.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDesde.Location = New System.Drawing.Point(308, 5)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(106, 21)
        Me.dtpDesde.TabIndex = 76
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Location = New System.Drawing.Point(261, 7)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(54, 16)
        Me.Label40.TabIndex = 75
        Me.Label40.Text = "Desde:"
        '
        'frProgramas
        '
        Me.frProgramas.Controls.Add(Me.panelProgramas)
        Me.frProgramas.Location = New System.Drawing.Point(970, 29)
        Me.frProgramas.Name = "frProgramas"
        Me.frProgramas.Size = New System.Drawing.Size(397, 198)
        Me.frProgramas.TabIndex = 134
        Me.frProgramas.Visible = False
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
        Me.panelProgramas.Location = New System.Drawing.Point(3, 2)
        Me.panelProgramas.MovimientoActivado = True
        Me.panelProgramas.MovimientoVisible = True
        Me.panelProgramas.Name = "panelProgramas"
        Me.panelProgramas.NumColumnasPanelInterno = 2
        Me.panelProgramas.NumFilasPanelInterno = 5
        Me.panelProgramas.Size = New System.Drawing.Size(392, 193)
        Me.panelProgramas.TabIndex = 737
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(612, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(399, 25)
        Me.Label1.TabIndex = 135
        Me.Label1.Text = "Asignar a Programa"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.Location = New System.Drawing.Point(651, 229)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(313, 24)
        Me.Button3.TabIndex = 136
        Me.Button3.Text = "Salir"
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = False
        '
        'picAceptar
        '
        Me.picAceptar.Image = CType(resources.GetObject("picAceptar.Image"), System.Drawing.Image)
        Me.picAceptar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picAceptar.Location = New System.Drawing.Point(583, 5)
        Me.picAceptar.Name = "picAceptar"
        Me.picAceptar.Size = New System.Drawing.Size(25, 18)
        Me.picAceptar.TabIndex = 144
        Me.picAceptar.TabStop = False
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(651, 96)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(313, 53)
        Me.Button1.TabIndex = 145
        Me.Button1.Text = "Enviar Mensaje de Aviso a Clientes Seleccionados"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(386, 235)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(100, 14)
        Me.lblTotal.TabIndex = 146
        Me.lblTotal.Text = "Total: 0"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRenovados
        '
        Me.lblRenovados.Location = New System.Drawing.Point(507, 235)
        Me.lblRenovados.Name = "lblRenovados"
        Me.lblRenovados.Size = New System.Drawing.Size(101, 13)
        Me.lblRenovados.TabIndex = 147
        Me.lblRenovados.Text = "Renovados: 0"
        Me.lblRenovados.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPrograma
        '
        Me.lblPrograma.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrograma.Location = New System.Drawing.Point(3, 234)
        Me.lblPrograma.Name = "lblPrograma"
        Me.lblPrograma.Size = New System.Drawing.Size(272, 18)
        Me.lblPrograma.TabIndex = 148
        Me.lblPrograma.Text = "Licencia Controlada"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(651, 155)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(313, 65)
        Me.Button2.TabIndex = 752
        Me.Button2.Text = "Enviar apertura desde XLH"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.Location = New System.Drawing.Point(281, 233)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(147, 24)
        Me.Button4.TabIndex = 753
        Me.Button4.Text = "Desmarcar Seleccionados"
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button4.UseVisualStyleBackColor = False
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(651, 31)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(230, 21)
        Me.TextBox1.TabIndex = 754
        Me.TextBox1.Text = "Buscar por licencia"
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(654, 59)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(227, 21)
        Me.TextBox2.TabIndex = 755
        Me.TextBox2.Text = "Buscar por programa"
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Location = New System.Drawing.Point(887, 29)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(77, 53)
        Me.Button5.TabIndex = 756
        Me.Button5.Text = "Configurar Aviso"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'btnAceptar
        '
        Me.btnAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAceptar.Location = New System.Drawing.Point(580, 3)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(77, 23)
        Me.btnAceptar.TabIndex = 757
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button6.Location = New System.Drawing.Point(202, 233)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(73, 24)
        Me.Button6.TabIndex = 758
        Me.Button6.Text = "Buscar"
        Me.Button6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button6.UseVisualStyleBackColor = False
        '
        'BoteLicencias
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.lblPrograma)
        Me.Controls.Add(Me.lblRenovados)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.picAceptar)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.frProgramas)
        Me.Controls.Add(Me.dtpHasta)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.dtpDesde)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.gridRegistros)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.Button2)
        Me.Name = "BoteLicencias"
        Me.Size = New System.Drawing.Size(1029, 268)
        CType(Me.gridRegistros, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frProgramas.ResumeLayout(False)
        CType(Me.picAceptar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents gridRegistros As System.Windows.Forms.DataGridView
    Friend WithEvents dtpHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents dtpDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents frProgramas As System.Windows.Forms.Panel
    Friend WithEvents panelProgramas As PanelTactil.PanelTactil
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents picAceptar As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblRenovados As System.Windows.Forms.Label
    Friend WithEvents lblPrograma As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Cliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Seleccionar As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_AnyoPasado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Enviados As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Importe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Producto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codProducto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents F_UltCompra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
End Class
