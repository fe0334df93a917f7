<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmConsultas
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConsultas))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.frConsultasAudio = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtCodProducto = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.gridConsultas = New System.Windows.Forms.DataGridView()
        Me.Mensaje = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdAudio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipoProg = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomPrograma = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.programa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Boton = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Texto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FechaAlta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Escuchar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.frConsultasAudio.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridConsultas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frConsultasAudio
        '
        Me.frConsultasAudio.BackColor = System.Drawing.SystemColors.Control
        Me.frConsultasAudio.Controls.Add(Me.PictureBox1)
        Me.frConsultasAudio.Controls.Add(Me.txtCodProducto)
        Me.frConsultasAudio.Controls.Add(Me.Label10)
        Me.frConsultasAudio.Controls.Add(Me.Label16)
        Me.frConsultasAudio.Controls.Add(Me.gridConsultas)
        Me.frConsultasAudio.Controls.Add(Me.Button15)
        Me.frConsultasAudio.Location = New System.Drawing.Point(1, 1)
        Me.frConsultasAudio.Name = "frConsultasAudio"
        Me.frConsultasAudio.Size = New System.Drawing.Size(798, 598)
        Me.frConsultasAudio.TabIndex = 782
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(410, 445)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(18, 19)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 768
        Me.PictureBox1.TabStop = False
        '
        'txtCodProducto
        '
        Me.txtCodProducto.BackColor = System.Drawing.Color.White
        Me.txtCodProducto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCodProducto.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodProducto.Location = New System.Drawing.Point(141, 441)
        Me.txtCodProducto.Name = "txtCodProducto"
        Me.txtCodProducto.Size = New System.Drawing.Size(263, 26)
        Me.txtCodProducto.TabIndex = 766
        Me.txtCodProducto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(70, 444)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(81, 23)
        Me.Label10.TabIndex = 767
        Me.Label10.Text = "Filtrar por:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(8, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(775, 28)
        Me.Label16.TabIndex = 765
        Me.Label16.Text = "Listado de archivos en el sistema."
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gridConsultas
        '
        Me.gridConsultas.AllowUserToAddRows = False
        Me.gridConsultas.AllowUserToDeleteRows = False
        Me.gridConsultas.AllowUserToResizeColumns = False
        Me.gridConsultas.AllowUserToResizeRows = False
        Me.gridConsultas.BackgroundColor = System.Drawing.Color.White
        Me.gridConsultas.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridConsultas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.gridConsultas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridConsultas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Mensaje, Me.IdAudio, Me.Total, Me.TipoProg, Me.NomPrograma, Me.programa, Me.Boton, Me.Texto, Me.FechaAlta, Me.Escuchar})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.LightYellow
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridConsultas.DefaultCellStyle = DataGridViewCellStyle4
        Me.gridConsultas.Location = New System.Drawing.Point(66, 79)
        Me.gridConsultas.Name = "gridConsultas"
        Me.gridConsultas.ReadOnly = True
        Me.gridConsultas.RowHeadersVisible = False
        Me.gridConsultas.Size = New System.Drawing.Size(666, 357)
        Me.gridConsultas.TabIndex = 764
        '
        'Mensaje
        '
        Me.Mensaje.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Mensaje.DataPropertyName = "Mensaje"
        Me.Mensaje.FillWeight = 75.0!
        Me.Mensaje.HeaderText = "Nombre archivo"
        Me.Mensaje.Name = "Mensaje"
        Me.Mensaje.ReadOnly = True
        '
        'IdAudio
        '
        Me.IdAudio.DataPropertyName = "IdAudio"
        Me.IdAudio.FillWeight = 70.0!
        Me.IdAudio.HeaderText = "Identificador"
        Me.IdAudio.Name = "IdAudio"
        Me.IdAudio.ReadOnly = True
        Me.IdAudio.Visible = False
        '
        'Total
        '
        Me.Total.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Total.DataPropertyName = "Total"
        Me.Total.FillWeight = 50.0!
        Me.Total.HeaderText = "Total"
        Me.Total.Name = "Total"
        Me.Total.ReadOnly = True
        Me.Total.Visible = False
        '
        'TipoProg
        '
        Me.TipoProg.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.TipoProg.DataPropertyName = "TipoProg"
        Me.TipoProg.FillWeight = 70.0!
        Me.TipoProg.HeaderText = "Tipo de programa"
        Me.TipoProg.Name = "TipoProg"
        Me.TipoProg.ReadOnly = True
        Me.TipoProg.Visible = False
        '
        'NomPrograma
        '
        Me.NomPrograma.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NomPrograma.DataPropertyName = "NomPrograma"
        Me.NomPrograma.FillWeight = 60.0!
        Me.NomPrograma.HeaderText = "Nombre del programa"
        Me.NomPrograma.Name = "NomPrograma"
        Me.NomPrograma.ReadOnly = True
        Me.NomPrograma.Visible = False
        '
        'programa
        '
        Me.programa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.programa.DataPropertyName = "programa"
        Me.programa.HeaderText = "Programa"
        Me.programa.Name = "programa"
        Me.programa.ReadOnly = True
        Me.programa.Visible = False
        '
        'Boton
        '
        Me.Boton.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Boton.DataPropertyName = "Boton"
        Me.Boton.FillWeight = 70.0!
        Me.Boton.HeaderText = "Boton"
        Me.Boton.Name = "Boton"
        Me.Boton.ReadOnly = True
        Me.Boton.Visible = False
        '
        'Texto
        '
        Me.Texto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Texto.DataPropertyName = "Texto"
        Me.Texto.FillWeight = 200.0!
        Me.Texto.HeaderText = "Texto"
        Me.Texto.Name = "Texto"
        Me.Texto.ReadOnly = True
        Me.Texto.Visible = False
        '
        'FechaAlta
        '
        Me.FechaAlta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.FechaAlta.DataPropertyName = "FechaAlta"
        Me.FechaAlta.FillWeight = 60.0!
        Me.FechaAlta.HeaderText = "Fecha alta"
        Me.FechaAlta.Name = "FechaAlta"
        Me.FechaAlta.ReadOnly = True
        Me.FechaAlta.Visible = False
        '
        'Escuchar
        '
        Me.Escuchar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Escuchar.FillWeight = 50.0!
        Me.Escuchar.HeaderText = "Escuchar"
        Me.Escuchar.Image = CType(resources.GetObject("Escuchar.Image"), System.Drawing.Image)
        Me.Escuchar.Name = "Escuchar"
        Me.Escuchar.ReadOnly = True
        Me.Escuchar.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Escuchar.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Escuchar.Width = 105
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.White
        Me.Button15.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.ForeColor = System.Drawing.Color.Black
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button15.Location = New System.Drawing.Point(66, 490)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(666, 56)
        Me.Button15.TabIndex = 763
        Me.Button15.Text = "Cerrar"
        Me.Button15.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button15.UseVisualStyleBackColor = False
        '
        'frmConsultas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.frConsultasAudio)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmConsultas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consultas"
        Me.frConsultasAudio.ResumeLayout(False)
        Me.frConsultasAudio.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridConsultas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents frConsultasAudio As System.Windows.Forms.Panel
    Friend WithEvents gridConsultas As System.Windows.Forms.DataGridView
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Mensaje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdAudio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Total As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TipoProg As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomPrograma As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents programa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Boton As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Texto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FechaAlta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Escuchar As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtCodProducto As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
