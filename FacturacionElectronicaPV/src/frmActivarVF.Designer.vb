<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmActivarVF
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmActivarVF))
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txt_Nuevoimpuesto = New System.Windows.Forms.ComboBox()
        Me.bt_aceptar = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txt_Origen = New System.Windows.Forms.TextBox()
        Me.Cambiar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.numero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cmdVideo = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.gridImpuestos = New System.Windows.Forms.DataGridView()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblNombres = New System.Windows.Forms.Label()
        Me.lblCP = New System.Windows.Forms.Label()
        Me.lblDir = New System.Windows.Forms.Label()
        Me.lblDni = New System.Windows.Forms.Label()
        Me.lblProductos = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.tmrResalto = New System.Windows.Forms.Timer(Me.components)
        Me.Panel3.SuspendLayout()
        CType(Me.gridImpuestos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txt_Nuevoimpuesto
        '
        Me.txt_Nuevoimpuesto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txt_Nuevoimpuesto.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Nuevoimpuesto.FormattingEnabled = True
        Me.txt_Nuevoimpuesto.Items.AddRange(New Object() {"21", "10", "4", "8.75", "10.5"})
        Me.txt_Nuevoimpuesto.Location = New System.Drawing.Point(277, 39)
        Me.txt_Nuevoimpuesto.Name = "txt_Nuevoimpuesto"
        Me.txt_Nuevoimpuesto.Size = New System.Drawing.Size(61, 37)
        Me.txt_Nuevoimpuesto.TabIndex = 324
        '
        'bt_aceptar
        '
        Me.bt_aceptar.BackColor = System.Drawing.Color.NavajoWhite
        Me.bt_aceptar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bt_aceptar.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.bt_aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_aceptar.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_aceptar.ForeColor = System.Drawing.Color.Black
        Me.bt_aceptar.Image = CType(resources.GetObject("bt_aceptar.Image"), System.Drawing.Image)
        Me.bt_aceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_aceptar.Location = New System.Drawing.Point(395, 11)
        Me.bt_aceptar.Name = "bt_aceptar"
        Me.bt_aceptar.Size = New System.Drawing.Size(140, 75)
        Me.bt_aceptar.TabIndex = 323
        Me.bt_aceptar.Text = "Aceptar   "
        Me.bt_aceptar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_aceptar.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(43, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 23)
        Me.Label7.TabIndex = 322
        Me.Label7.Text = "Todo"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(124, 7)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(169, 23)
        Me.Label11.TabIndex = 316
        Me.Label11.Text = "Modificar Impuesto"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(345, 43)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 29)
        Me.Label9.TabIndex = 321
        Me.Label9.Text = "-->"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(240, 45)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(31, 23)
        Me.Label16.TabIndex = 318
        Me.Label16.Text = "A -->"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txt_Origen
        '
        Me.txt_Origen.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_Origen.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Origen.Location = New System.Drawing.Point(94, 44)
        Me.txt_Origen.MaxLength = 3
        Me.txt_Origen.Name = "txt_Origen"
        Me.txt_Origen.ReadOnly = True
        Me.txt_Origen.Size = New System.Drawing.Size(67, 30)
        Me.txt_Origen.TabIndex = 317
        Me.txt_Origen.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Cambiar
        '
        Me.Cambiar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Cambiar.HeaderText = "Cambiar"
        Me.Cambiar.Image = CType(resources.GetObject("Cambiar.Image"), System.Drawing.Image)
        Me.Cambiar.Name = "Cambiar"
        Me.Cambiar.ReadOnly = True
        Me.Cambiar.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Cambiar.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Cambiar.Width = 90
        '
        'numero
        '
        Me.numero.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.numero.DefaultCellStyle = DataGridViewCellStyle8
        Me.numero.HeaderText = "% Porcentaje"
        Me.numero.Name = "numero"
        Me.numero.ReadOnly = True
        '
        'tipo
        '
        Me.tipo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.tipo.DefaultCellStyle = DataGridViewCellStyle7
        Me.tipo.HeaderText = "Tipo impositivo"
        Me.tipo.Name = "tipo"
        Me.tipo.ReadOnly = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(164, 43)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 29)
        Me.Label10.TabIndex = 320
        Me.Label10.Text = "-->"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.cmdVideo)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.gridImpuestos)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Button2)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Location = New System.Drawing.Point(79, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(748, 548)
        Me.Panel3.TabIndex = 10
        Me.Panel3.Visible = False
        '
        'cmdVideo
        '
        Me.cmdVideo.BackColor = System.Drawing.Color.White
        Me.cmdVideo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdVideo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdVideo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVideo.ForeColor = System.Drawing.Color.Black
        Me.cmdVideo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVideo.Location = New System.Drawing.Point(100, 411)
        Me.cmdVideo.Name = "cmdVideo"
        Me.cmdVideo.Size = New System.Drawing.Size(547, 24)
        Me.cmdVideo.TabIndex = 325
        Me.cmdVideo.Text = "Ver Video Resumen cambio de IVA"
        Me.cmdVideo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdVideo.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(97, 438)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(559, 41)
        Me.Label12.TabIndex = 324
        Me.Label12.Text = "*Nota: Pulse sobre el porcentaje a cambiar y luego modificar el impuesto."
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gridImpuestos
        '
        Me.gridImpuestos.AllowUserToAddRows = False
        Me.gridImpuestos.AllowUserToDeleteRows = False
        Me.gridImpuestos.BackgroundColor = System.Drawing.Color.White
        Me.gridImpuestos.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridImpuestos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.gridImpuestos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridImpuestos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.tipo, Me.numero, Me.Cambiar})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridImpuestos.DefaultCellStyle = DataGridViewCellStyle6
        Me.gridImpuestos.Location = New System.Drawing.Point(21, 135)
        Me.gridImpuestos.Name = "gridImpuestos"
        Me.gridImpuestos.ReadOnly = True
        Me.gridImpuestos.RowHeadersVisible = False
        Me.gridImpuestos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridImpuestos.Size = New System.Drawing.Size(699, 166)
        Me.gridImpuestos.TabIndex = 315
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(64, 92)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(592, 40)
        Me.Label6.TabIndex = 314
        Me.Label6.Text = "Tabla con todos los porcentajes y el tipo impositivo que pueden tener los produc" &
    "tos de la BD y su cantidad"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(99, 480)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(548, 55)
        Me.Button2.TabIndex = 307
        Me.Button2.Text = "Volver       "
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(21, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(699, 74)
        Me.Label13.TabIndex = 87
        Me.Label13.Text = "MODIFICAR IMPUESTOS"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.txt_Nuevoimpuesto)
        Me.Panel4.Controls.Add(Me.bt_aceptar)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.Label16)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.txt_Origen)
        Me.Panel4.Location = New System.Drawing.Point(100, 307)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(547, 93)
        Me.Panel4.TabIndex = 323
        Me.Panel4.Visible = False
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(14, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(607, 49)
        Me.Label8.TabIndex = 87
        Me.Label8.Text = "Activar Veri*factu"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cmd_Salir)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(748, 548)
        Me.Panel1.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(18, 254)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(702, 87)
        Me.Label4.TabIndex = 311
        Me.Label4.Text = resources.GetString("Label4.Text")
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(18, 174)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(702, 73)
        Me.Label3.TabIndex = 310
        Me.Label3.Text = "4.2. Sé responsable del envío a mediodía del número de facturas que se han emitid" &
    "o aunque sean 0 del tipo de sistema informático previsto en el punto 4.1"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(18, 118)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(719, 49)
        Me.Label2.TabIndex = 309
        Me.Label2.Text = "4.1. Utiliza exclusivamente antes del 1 de julio de 2027 un sistema informático q" &
    "ue cumpla con todas las obligaciones previstas en este reglamento"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(100, 393)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(548, 73)
        Me.cmd_Salir.TabIndex = 307
        Me.cmd_Salir.Text = "Volver       "
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(71, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(607, 49)
        Me.Label1.TabIndex = 87
        Me.Label1.Text = "Activar Veri*factu"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.lblNombres)
        Me.Panel2.Controls.Add(Me.lblCP)
        Me.Panel2.Controls.Add(Me.lblDir)
        Me.Panel2.Controls.Add(Me.lblDni)
        Me.Panel2.Controls.Add(Me.lblProductos)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Location = New System.Drawing.Point(378, 19)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(641, 380)
        Me.Panel2.TabIndex = 9
        Me.Panel2.Visible = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(18, 239)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(559, 60)
        Me.Label5.TabIndex = 314
        Me.Label5.Text = "Todos los productos relacionados con los impuestos seleccionados y preparados par" &
    "a pasar a tipo de impuesto"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNombres
        '
        Me.lblNombres.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombres.ForeColor = System.Drawing.Color.Black
        Me.lblNombres.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNombres.Location = New System.Drawing.Point(101, 202)
        Me.lblNombres.Name = "lblNombres"
        Me.lblNombres.Size = New System.Drawing.Size(607, 31)
        Me.lblNombres.TabIndex = 313
        Me.lblNombres.Text = "PRODUCTOS:"
        Me.lblNombres.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCP
        '
        Me.lblCP.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCP.ForeColor = System.Drawing.Color.Black
        Me.lblCP.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCP.Location = New System.Drawing.Point(102, 171)
        Me.lblCP.Name = "lblCP"
        Me.lblCP.Size = New System.Drawing.Size(607, 31)
        Me.lblCP.TabIndex = 312
        Me.lblCP.Text = "TIPOS IMPOSITIVOS:"
        Me.lblCP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDir
        '
        Me.lblDir.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDir.ForeColor = System.Drawing.Color.Black
        Me.lblDir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDir.Location = New System.Drawing.Point(102, 139)
        Me.lblDir.Name = "lblDir"
        Me.lblDir.Size = New System.Drawing.Size(607, 31)
        Me.lblDir.TabIndex = 311
        Me.lblDir.Text = "VENTAS:"
        Me.lblDir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDni
        '
        Me.lblDni.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDni.ForeColor = System.Drawing.Color.Black
        Me.lblDni.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDni.Location = New System.Drawing.Point(102, 108)
        Me.lblDni.Name = "lblDni"
        Me.lblDni.Size = New System.Drawing.Size(607, 31)
        Me.lblDni.TabIndex = 310
        Me.lblDni.Text = "FACTURAS:"
        Me.lblDni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProductos
        '
        Me.lblProductos.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductos.ForeColor = System.Drawing.Color.Black
        Me.lblProductos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProductos.Location = New System.Drawing.Point(102, 77)
        Me.lblProductos.Name = "lblProductos"
        Me.lblProductos.Size = New System.Drawing.Size(607, 31)
        Me.lblProductos.TabIndex = 309
        Me.lblProductos.Text = "TURNOS USUARIO:"
        Me.lblProductos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(48, 302)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(548, 73)
        Me.Button1.TabIndex = 307
        Me.Button1.Text = "Volver       "
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'tmrResalto
        '
        Me.tmrResalto.Enabled = True
        Me.tmrResalto.Interval = 500
        '
        'frmActivarVF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(750, 550)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmActivarVF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmActivarVF"
        Me.Panel3.ResumeLayout(False)
        CType(Me.gridImpuestos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txt_Nuevoimpuesto As ComboBox
    Friend WithEvents bt_aceptar As Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txt_Origen As TextBox
    Friend WithEvents Cambiar As DataGridViewImageColumn
    Friend WithEvents numero As DataGridViewTextBoxColumn
    Friend WithEvents tipo As DataGridViewTextBoxColumn
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As Label
    Friend WithEvents gridImpuestos As DataGridView
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblNombres As Label
    Friend WithEvents lblCP As Label
    Friend WithEvents lblDir As Label
    Friend WithEvents lblDni As Label
    Friend WithEvents lblProductos As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents cmdVideo As Button
    Friend WithEvents tmrResalto As Timer
End Class
