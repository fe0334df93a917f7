<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelVehiculo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelVehiculo))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnImprimirOrdenTrabajo = New System.Windows.Forms.Button()
        Me.frVehiculo = New System.Windows.Forms.Panel()
        Me.btnNuevoVehiculo = New System.Windows.Forms.Button()
        Me.gridVehiculos = New System.Windows.Forms.DataGridView()
        Me.codigovehiculo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.matricula = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nommarca = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nommodelo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.frVehiculo.SuspendLayout()
        CType(Me.gridVehiculos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Button6)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.btnImprimirOrdenTrabajo)
        Me.Panel1.Controls.Add(Me.frVehiculo)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(843, 532)
        Me.Panel1.TabIndex = 1
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(172, 420)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(481, 59)
        Me.Button6.TabIndex = 152
        Me.Button6.Text = "SIN VEHICULO"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(127, 262)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(589, 18)
        Me.Label1.TabIndex = 151
        Me.Label1.Text = "2. ¿ QUÉ VEHICULO VIENE CON EL CLIENTE A LA VENTA ?"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(218, 105)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(407, 38)
        Me.Label12.TabIndex = 150
        Me.Label12.Text = "1. ¿ VAS A REALIZAR UNA REPARACION O VAS A COMPRAR UNO NUEVO O DE SEGUNDA MANO ?"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnImprimirOrdenTrabajo
        '
        Me.btnImprimirOrdenTrabajo.BackColor = System.Drawing.Color.White
        Me.btnImprimirOrdenTrabajo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnImprimirOrdenTrabajo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImprimirOrdenTrabajo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImprimirOrdenTrabajo.ForeColor = System.Drawing.Color.Black
        Me.btnImprimirOrdenTrabajo.Image = CType(resources.GetObject("btnImprimirOrdenTrabajo.Image"), System.Drawing.Image)
        Me.btnImprimirOrdenTrabajo.Location = New System.Drawing.Point(172, 178)
        Me.btnImprimirOrdenTrabajo.Name = "btnImprimirOrdenTrabajo"
        Me.btnImprimirOrdenTrabajo.Size = New System.Drawing.Size(471, 59)
        Me.btnImprimirOrdenTrabajo.TabIndex = 149
        Me.btnImprimirOrdenTrabajo.Text = "REPARACION TALLER"
        Me.btnImprimirOrdenTrabajo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnImprimirOrdenTrabajo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnImprimirOrdenTrabajo.UseVisualStyleBackColor = False
        '
        'frVehiculo
        '
        Me.frVehiculo.Controls.Add(Me.btnNuevoVehiculo)
        Me.frVehiculo.Controls.Add(Me.gridVehiculos)
        Me.frVehiculo.Location = New System.Drawing.Point(127, 283)
        Me.frVehiculo.Name = "frVehiculo"
        Me.frVehiculo.Size = New System.Drawing.Size(589, 115)
        Me.frVehiculo.TabIndex = 148
        '
        'btnNuevoVehiculo
        '
        Me.btnNuevoVehiculo.BackColor = System.Drawing.Color.White
        Me.btnNuevoVehiculo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNuevoVehiculo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNuevoVehiculo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNuevoVehiculo.ForeColor = System.Drawing.Color.Black
        Me.btnNuevoVehiculo.Image = CType(resources.GetObject("btnNuevoVehiculo.Image"), System.Drawing.Image)
        Me.btnNuevoVehiculo.Location = New System.Drawing.Point(-1, 85)
        Me.btnNuevoVehiculo.Name = "btnNuevoVehiculo"
        Me.btnNuevoVehiculo.Size = New System.Drawing.Size(587, 30)
        Me.btnNuevoVehiculo.TabIndex = 99
        Me.btnNuevoVehiculo.Text = "NUEVO VEHICULO"
        Me.btnNuevoVehiculo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNuevoVehiculo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNuevoVehiculo.UseVisualStyleBackColor = False
        '
        'gridVehiculos
        '
        Me.gridVehiculos.AllowUserToAddRows = False
        Me.gridVehiculos.AllowUserToDeleteRows = False
        Me.gridVehiculos.AllowUserToResizeColumns = False
        Me.gridVehiculos.AllowUserToResizeRows = False
        Me.gridVehiculos.BackgroundColor = System.Drawing.Color.White
        Me.gridVehiculos.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridVehiculos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.gridVehiculos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridVehiculos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codigovehiculo, Me.matricula, Me.Nommarca, Me.Nommodelo})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridVehiculos.DefaultCellStyle = DataGridViewCellStyle2
        Me.gridVehiculos.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridVehiculos.Location = New System.Drawing.Point(0, 0)
        Me.gridVehiculos.Name = "gridVehiculos"
        Me.gridVehiculos.ReadOnly = True
        Me.gridVehiculos.RowHeadersVisible = False
        Me.gridVehiculos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridVehiculos.Size = New System.Drawing.Size(586, 85)
        Me.gridVehiculos.TabIndex = 54
        '
        'codigovehiculo
        '
        Me.codigovehiculo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.codigovehiculo.DataPropertyName = "codigovehiculo"
        Me.codigovehiculo.FillWeight = 30.0!
        Me.codigovehiculo.HeaderText = "Matricula"
        Me.codigovehiculo.Name = "codigovehiculo"
        Me.codigovehiculo.ReadOnly = True
        Me.codigovehiculo.Visible = False
        '
        'matricula
        '
        Me.matricula.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.matricula.DataPropertyName = "matricula"
        Me.matricula.FillWeight = 135.0!
        Me.matricula.HeaderText = "matricula"
        Me.matricula.Name = "matricula"
        Me.matricula.ReadOnly = True
        '
        'Nommarca
        '
        Me.Nommarca.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Nommarca.DataPropertyName = "Nommarca"
        Me.Nommarca.FillWeight = 60.0!
        Me.Nommarca.HeaderText = "Marca"
        Me.Nommarca.Name = "Nommarca"
        Me.Nommarca.ReadOnly = True
        '
        'Nommodelo
        '
        Me.Nommodelo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Nommodelo.DataPropertyName = "Nommodelo"
        Me.Nommodelo.FillWeight = 60.0!
        Me.Nommodelo.HeaderText = "Modelo"
        Me.Nommodelo.Name = "Nommodelo"
        Me.Nommodelo.ReadOnly = True
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.Black
        Me.lblTitulo.Location = New System.Drawing.Point(103, 44)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(637, 38)
        Me.lblTitulo.TabIndex = 1
        Me.lblTitulo.Text = "NUEVO VEHICULO"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmSelVehiculo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(867, 556)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSelVehiculo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSelVehiculo"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.frVehiculo.ResumeLayout(False)
        CType(Me.gridVehiculos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents frVehiculo As Panel
    Friend WithEvents btnNuevoVehiculo As Button
    Friend WithEvents gridVehiculos As DataGridView
    Friend WithEvents codigovehiculo As DataGridViewTextBoxColumn
    Friend WithEvents matricula As DataGridViewTextBoxColumn
    Friend WithEvents Nommarca As DataGridViewTextBoxColumn
    Friend WithEvents Nommodelo As DataGridViewTextBoxColumn
    Friend WithEvents btnImprimirOrdenTrabajo As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label12 As Label
End Class
