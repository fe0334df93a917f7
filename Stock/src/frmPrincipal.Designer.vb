Imports Globals

Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

        'CODEGEN: el Diseñador de Windows Forms requiere el siguiente procedimiento
        'Puede modificarse usando el Diseñador de Windows Forms.  
        'No lo modifique con el editor de código.
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
        Me.frFacturacion = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cmdAgenda = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.cmdProveedores = New System.Windows.Forms.Button()
        Me.cmdProductos = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdEntradaFacturacion = New System.Windows.Forms.Button()
        Me.cmdInventarioFacturacion = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdDevVentas = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PanelGrati = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.frEntrada = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.cmdDevolucionAProveedor = New System.Windows.Forms.Button()
        Me.cmdMovimientos = New System.Windows.Forms.Button()
        Me.cmdHistorico = New System.Windows.Forms.Button()
        Me.cmdPedidos = New System.Windows.Forms.Button()
        Me.cmdEntrada = New System.Windows.Forms.Button()
        Me.cmdRegularizacion = New System.Windows.Forms.Button()
        Me.cmdInventario = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.frFacturacion.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.PanelGrati.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frEntrada.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'frFacturacion
        '
        Me.frFacturacion.BackColor = System.Drawing.Color.Silver
        Me.frFacturacion.Controls.Add(Me.Label10)
        Me.frFacturacion.Controls.Add(Me.GroupBox4)
        Me.frFacturacion.Controls.Add(Me.GroupBox6)
        Me.frFacturacion.Controls.Add(Me.GroupBox5)
        Me.frFacturacion.Controls.Add(Me.GroupBox3)
        Me.frFacturacion.Controls.Add(Me.GroupBox2)
        Me.frFacturacion.Controls.Add(Me.GroupBox1)
        Me.frFacturacion.Controls.Add(Me.Panel5)
        Me.frFacturacion.Location = New System.Drawing.Point(IntConstants.GetInt32(6180), IntConstants.GetInt32(6184))
        Me.frFacturacion.Name = StringTable.GetString(13025)
        Me.frFacturacion.Size = New System.Drawing.Size(IntConstants.GetInt32(6188), IntConstants.GetInt32(6192))
        Me.frFacturacion.TabIndex = IntConstants.GetInt32(6196)
        Me.frFacturacion.Visible = IntConstants.GetInt32(6200) <> 0
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(6204))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.ImeMode = CType(IntConstants.GetInt32(6208), System.Windows.Forms.ImeMode)
        Me.Label10.Location = New System.Drawing.Point(IntConstants.GetInt32(6212), IntConstants.GetInt32(6216))
        Me.Label10.Name = StringTable.GetString(13052)
        Me.Label10.Size = New System.Drawing.Size(IntConstants.GetInt32(6220), IntConstants.GetInt32(6224))
        Me.Label10.TabIndex = IntConstants.GetInt32(6228)
        Me.Label10.Text = StringTable.GetString(13067)
        Me.Label10.Visible = IntConstants.GetInt32(6232) <> 0
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.Button7)
        Me.GroupBox4.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(6236))
        Me.GroupBox4.Location = New System.Drawing.Point(IntConstants.GetInt32(6240), IntConstants.GetInt32(6244))
        Me.GroupBox4.Name = StringTable.GetString(13102)
        Me.GroupBox4.Size = New System.Drawing.Size(IntConstants.GetInt32(6248), IntConstants.GetInt32(6252))
        Me.GroupBox4.TabIndex = IntConstants.GetInt32(6256)
        Me.GroupBox4.TabStop = IntConstants.GetInt32(6260) <> 0
        Me.GroupBox4.Text = StringTable.GetString(13121)
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.White
        Me.Button7.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button7.FlatStyle = CType(IntConstants.GetInt32(6264), System.Windows.Forms.FlatStyle)
        Me.Button7.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(6268), CType(IntConstants.GetInt32(6272), System.Drawing.FontStyle), CType(IntConstants.GetInt32(6276), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(6280)))
        Me.Button7.ForeColor = System.Drawing.Color.Black
        Me.Button7.Image = CType(resources.GetObject(StringTable.GetString(5730)), System.Drawing.Image)
        Me.Button7.ImageAlign = CType(IntConstants.GetInt32(6284), System.Drawing.ContentAlignment)
        Me.Button7.Location = New System.Drawing.Point(IntConstants.GetInt32(6288), IntConstants.GetInt32(6292))
        Me.Button7.Name = StringTable.GetString(5757)
        Me.Button7.Size = New System.Drawing.Size(IntConstants.GetInt32(6296), IntConstants.GetInt32(6300))
        Me.Button7.TabIndex = IntConstants.GetInt32(6304)
        Me.Button7.Text = StringTable.GetString(6354)
        Me.Button7.TextAlign = CType(IntConstants.GetInt32(6308), System.Drawing.ContentAlignment)
        Me.Button7.UseVisualStyleBackColor = IntConstants.GetInt32(6312) <> 0
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cmdAgenda)
        Me.GroupBox6.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(6316), CType(IntConstants.GetInt32(6320), System.Drawing.FontStyle), CType(IntConstants.GetInt32(6324), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(6328)))
        Me.GroupBox6.Location = New System.Drawing.Point(IntConstants.GetInt32(6332), IntConstants.GetInt32(6336))
        Me.GroupBox6.Name = StringTable.GetString(13138)
        Me.GroupBox6.Size = New System.Drawing.Size(IntConstants.GetInt32(6340), IntConstants.GetInt32(6344))
        Me.GroupBox6.TabIndex = IntConstants.GetInt32(6348)
        Me.GroupBox6.TabStop = IntConstants.GetInt32(6352) <> 0
        Me.GroupBox6.Text = StringTable.GetString(13157)
        '
        'cmdAgenda
        '
        Me.cmdAgenda.BackColor = System.Drawing.Color.White
        Me.cmdAgenda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAgenda.FlatStyle = CType(IntConstants.GetInt32(6356), System.Windows.Forms.FlatStyle)
        Me.cmdAgenda.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(6360), CType(IntConstants.GetInt32(6364), System.Drawing.FontStyle), CType(IntConstants.GetInt32(6368), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(6372)))
        Me.cmdAgenda.ForeColor = System.Drawing.Color.Black
        Me.cmdAgenda.Image = CType(resources.GetObject(StringTable.GetString(13170)), System.Drawing.Image)
        Me.cmdAgenda.ImageAlign = CType(IntConstants.GetInt32(6376), System.Drawing.ContentAlignment)
        Me.cmdAgenda.Location = New System.Drawing.Point(IntConstants.GetInt32(6380), IntConstants.GetInt32(6384))
        Me.cmdAgenda.Name = StringTable.GetString(13201)
        Me.cmdAgenda.Size = New System.Drawing.Size(IntConstants.GetInt32(6388), IntConstants.GetInt32(6392))
        Me.cmdAgenda.TabIndex = IntConstants.GetInt32(6396)
        Me.cmdAgenda.Text = StringTable.GetString(13157)
        Me.cmdAgenda.TextAlign = CType(IntConstants.GetInt32(6400), System.Drawing.ContentAlignment)
        Me.cmdAgenda.UseVisualStyleBackColor = IntConstants.GetInt32(6404) <> 0
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button14)
        Me.GroupBox5.Controls.Add(Me.Button13)
        Me.GroupBox5.Controls.Add(Me.cmdProveedores)
        Me.GroupBox5.Controls.Add(Me.cmdProductos)
        Me.GroupBox5.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(6408))
        Me.GroupBox5.Location = New System.Drawing.Point(IntConstants.GetInt32(6412), IntConstants.GetInt32(6416))
        Me.GroupBox5.Name = StringTable.GetString(4679)
        Me.GroupBox5.Size = New System.Drawing.Size(IntConstants.GetInt32(6420), IntConstants.GetInt32(6424))
        Me.GroupBox5.TabIndex = IntConstants.GetInt32(6428)
        Me.GroupBox5.TabStop = IntConstants.GetInt32(6432) <> 0
        Me.GroupBox5.Text = StringTable.GetString(13220)
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.Color.White
        Me.Button14.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button14.FlatStyle = CType(IntConstants.GetInt32(6436), System.Windows.Forms.FlatStyle)
        Me.Button14.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(6440), CType(IntConstants.GetInt32(6444), System.Drawing.FontStyle), CType(IntConstants.GetInt32(6448), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(6452)))
        Me.Button14.ForeColor = System.Drawing.Color.Black
        Me.Button14.Image = CType(resources.GetObject(StringTable.GetString(4743)), System.Drawing.Image)
        Me.Button14.ImageAlign = CType(IntConstants.GetInt32(6456), System.Drawing.ContentAlignment)
        Me.Button14.Location = New System.Drawing.Point(IntConstants.GetInt32(6460), IntConstants.GetInt32(6464))
        Me.Button14.Name = StringTable.GetString(4772)
        Me.Button14.Size = New System.Drawing.Size(IntConstants.GetInt32(6468), IntConstants.GetInt32(6472))
        Me.Button14.TabIndex = IntConstants.GetInt32(6476)
        Me.Button14.Text = StringTable.GetString(4789)
        Me.Button14.TextAlign = CType(IntConstants.GetInt32(6480), System.Drawing.ContentAlignment)
        Me.Button14.UseVisualStyleBackColor = IntConstants.GetInt32(6484) <> 0
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.Color.White
        Me.Button13.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button13.FlatStyle = CType(IntConstants.GetInt32(6488), System.Windows.Forms.FlatStyle)
        Me.Button13.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(6492), CType(IntConstants.GetInt32(6496), System.Drawing.FontStyle), CType(IntConstants.GetInt32(6500), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(6504)))
        Me.Button13.ForeColor = System.Drawing.Color.Black
        Me.Button13.Image = CType(resources.GetObject(StringTable.GetString(4818)), System.Drawing.Image)
        Me.Button13.ImageAlign = CType(IntConstants.GetInt32(6508), System.Drawing.ContentAlignment)
        Me.Button13.Location = New System.Drawing.Point(IntConstants.GetInt32(6512), IntConstants.GetInt32(6516))
        Me.Button13.Name = StringTable.GetString(4847)
        Me.Button13.Size = New System.Drawing.Size(IntConstants.GetInt32(6520), IntConstants.GetInt32(6524))
        Me.Button13.TabIndex = IntConstants.GetInt32(6528)
        Me.Button13.Text = StringTable.GetString(4864)
        Me.Button13.TextAlign = CType(IntConstants.GetInt32(6532), System.Drawing.ContentAlignment)
        Me.Button13.UseVisualStyleBackColor = IntConstants.GetInt32(6536) <> 0
        '
        'cmdProveedores
        '
        Me.cmdProveedores.BackColor = System.Drawing.Color.White
        Me.cmdProveedores.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdProveedores.FlatStyle = CType(IntConstants.GetInt32(6540), System.Windows.Forms.FlatStyle)
        Me.cmdProveedores.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(6544), CType(IntConstants.GetInt32(6548), System.Drawing.FontStyle), CType(IntConstants.GetInt32(6552), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(6556)))
        Me.cmdProveedores.ForeColor = System.Drawing.Color.Black
        Me.cmdProveedores.Image = CType(resources.GetObject(StringTable.GetString(4887)), System.Drawing.Image)
        Me.cmdProveedores.ImageAlign = CType(IntConstants.GetInt32(6560), System.Drawing.ContentAlignment)
        Me.cmdProveedores.Location = New System.Drawing.Point(IntConstants.GetInt32(6564), IntConstants.GetInt32(6568))
        Me.cmdProveedores.Name = StringTable.GetString(4928)
        Me.cmdProveedores.Size = New System.Drawing.Size(IntConstants.GetInt32(6572), IntConstants.GetInt32(6576))
        Me.cmdProveedores.TabIndex = IntConstants.GetInt32(6580)
        Me.cmdProveedores.Text = StringTable.GetString(4957)
        Me.cmdProveedores.TextAlign = CType(IntConstants.GetInt32(6584), System.Drawing.ContentAlignment)
        Me.cmdProveedores.UseVisualStyleBackColor = IntConstants.GetInt32(6588) <> 0
        '
        'cmdProductos
        '
        Me.cmdProductos.BackColor = System.Drawing.Color.White
        Me.cmdProductos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdProductos.FlatStyle = CType(IntConstants.GetInt32(6592), System.Windows.Forms.FlatStyle)
        Me.cmdProductos.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(6596), CType(IntConstants.GetInt32(6600), System.Drawing.FontStyle), CType(IntConstants.GetInt32(6604), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(6608)))
        Me.cmdProductos.ForeColor = System.Drawing.Color.Black
        Me.cmdProductos.Image = CType(resources.GetObject(StringTable.GetString(4980)), System.Drawing.Image)
        Me.cmdProductos.ImageAlign = CType(IntConstants.GetInt32(6612), System.Drawing.ContentAlignment)
        Me.cmdProductos.Location = New System.Drawing.Point(IntConstants.GetInt32(6616), IntConstants.GetInt32(6620))
        Me.cmdProductos.Name = StringTable.GetString(5017)
        Me.cmdProductos.Size = New System.Drawing.Size(IntConstants.GetInt32(6624), IntConstants.GetInt32(6628))
        Me.cmdProductos.TabIndex = IntConstants.GetInt32(6632)
        Me.cmdProductos.Text = StringTable.GetString(5042)
        Me.cmdProductos.TextAlign = CType(IntConstants.GetInt32(6636), System.Drawing.ContentAlignment)
        Me.cmdProductos.UseVisualStyleBackColor = IntConstants.GetInt32(6640) <> 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button6)
        Me.GroupBox3.Controls.Add(Me.Button8)
        Me.GroupBox3.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(6644))
        Me.GroupBox3.Location = New System.Drawing.Point(IntConstants.GetInt32(6648), IntConstants.GetInt32(6652))
        Me.GroupBox3.Name = StringTable.GetString(5061)
        Me.GroupBox3.Size = New System.Drawing.Size(IntConstants.GetInt32(6656), IntConstants.GetInt32(6660))
        Me.GroupBox3.TabIndex = IntConstants.GetInt32(6664)
        Me.GroupBox3.TabStop = IntConstants.GetInt32(6668) <> 0
        Me.GroupBox3.Text = StringTable.GetString(5080)
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button6.FlatStyle = CType(IntConstants.GetInt32(6672), System.Windows.Forms.FlatStyle)
        Me.Button6.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(6676), CType(IntConstants.GetInt32(6680), System.Drawing.FontStyle), CType(IntConstants.GetInt32(6684), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(6688)))
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.Image = CType(resources.GetObject(StringTable.GetString(13247)), System.Drawing.Image)
        Me.Button6.ImageAlign = CType(IntConstants.GetInt32(6692), System.Drawing.ContentAlignment)
        Me.Button6.Location = New System.Drawing.Point(IntConstants.GetInt32(6696), IntConstants.GetInt32(6700))
        Me.Button6.Name = StringTable.GetString(13274)
        Me.Button6.Size = New System.Drawing.Size(IntConstants.GetInt32(6704), IntConstants.GetInt32(6708))
        Me.Button6.TabIndex = IntConstants.GetInt32(6712)
        Me.Button6.Text = StringTable.GetString(13289)
        Me.Button6.TextAlign = CType(IntConstants.GetInt32(6716), System.Drawing.ContentAlignment)
        Me.Button6.UseVisualStyleBackColor = IntConstants.GetInt32(6720) <> 0
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.White
        Me.Button8.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button8.FlatStyle = CType(IntConstants.GetInt32(6724), System.Windows.Forms.FlatStyle)
        Me.Button8.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(6728), CType(IntConstants.GetInt32(6732), System.Drawing.FontStyle), CType(IntConstants.GetInt32(6736), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(6740)))
        Me.Button8.ForeColor = System.Drawing.Color.Black
        Me.Button8.Image = CType(resources.GetObject(StringTable.GetString(13326)), System.Drawing.Image)
        Me.Button8.ImageAlign = CType(IntConstants.GetInt32(6744), System.Drawing.ContentAlignment)
        Me.Button8.Location = New System.Drawing.Point(IntConstants.GetInt32(6748), IntConstants.GetInt32(6752))
        Me.Button8.Name = StringTable.GetString(13353)
        Me.Button8.Size = New System.Drawing.Size(IntConstants.GetInt32(6756), IntConstants.GetInt32(6760))
        Me.Button8.TabIndex = IntConstants.GetInt32(6764)
        Me.Button8.Text = StringTable.GetString(13368)
        Me.Button8.TextAlign = CType(IntConstants.GetInt32(6768), System.Drawing.ContentAlignment)
        Me.Button8.UseVisualStyleBackColor = IntConstants.GetInt32(6772) <> 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(6776))
        Me.GroupBox2.Location = New System.Drawing.Point(IntConstants.GetInt32(6780), IntConstants.GetInt32(6784))
        Me.GroupBox2.Name = StringTable.GetString(5305)
        Me.GroupBox2.Size = New System.Drawing.Size(IntConstants.GetInt32(6788), IntConstants.GetInt32(6792))
        Me.GroupBox2.TabIndex = IntConstants.GetInt32(6796)
        Me.GroupBox2.TabStop = IntConstants.GetInt32(6800) <> 0
        Me.GroupBox2.Text = StringTable.GetString(5324)
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button5.FlatStyle = CType(IntConstants.GetInt32(6804), System.Windows.Forms.FlatStyle)
        Me.Button5.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(6808), CType(IntConstants.GetInt32(6812), System.Drawing.FontStyle), CType(IntConstants.GetInt32(6816), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(6820)))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.Image = CType(resources.GetObject(StringTable.GetString(13419)), System.Drawing.Image)
        Me.Button5.ImageAlign = CType(IntConstants.GetInt32(6824), System.Drawing.ContentAlignment)
        Me.Button5.Location = New System.Drawing.Point(IntConstants.GetInt32(6828), IntConstants.GetInt32(6832))
        Me.Button5.Name = StringTable.GetString(13446)
        Me.Button5.Size = New System.Drawing.Size(IntConstants.GetInt32(6836), IntConstants.GetInt32(6840))
        Me.Button5.TabIndex = IntConstants.GetInt32(6844)
        Me.Button5.Text = StringTable.GetString(13461)
        Me.Button5.TextAlign = CType(IntConstants.GetInt32(6848), System.Drawing.ContentAlignment)
        Me.Button5.UseVisualStyleBackColor = IntConstants.GetInt32(6852) <> 0
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = CType(IntConstants.GetInt32(6856), System.Windows.Forms.FlatStyle)
        Me.Button2.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(6860), CType(IntConstants.GetInt32(6864), System.Drawing.FontStyle), CType(IntConstants.GetInt32(6868), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(6872)))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Image = CType(resources.GetObject(StringTable.GetString(13528)), System.Drawing.Image)
        Me.Button2.ImageAlign = CType(IntConstants.GetInt32(6876), System.Drawing.ContentAlignment)
        Me.Button2.Location = New System.Drawing.Point(IntConstants.GetInt32(6880), IntConstants.GetInt32(6884))
        Me.Button2.Name = StringTable.GetString(13555)
        Me.Button2.Size = New System.Drawing.Size(IntConstants.GetInt32(6888), IntConstants.GetInt32(6892))
        Me.Button2.TabIndex = IntConstants.GetInt32(6896)
        Me.Button2.Text = StringTable.GetString(13570)
        Me.Button2.TextAlign = CType(IntConstants.GetInt32(6900), System.Drawing.ContentAlignment)
        Me.Button2.UseVisualStyleBackColor = IntConstants.GetInt32(6904) <> 0
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = CType(IntConstants.GetInt32(6908), System.Windows.Forms.FlatStyle)
        Me.Button3.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(6912), CType(IntConstants.GetInt32(6916), System.Drawing.FontStyle), CType(IntConstants.GetInt32(6920), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(6924)))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Image = CType(resources.GetObject(StringTable.GetString(13639)), System.Drawing.Image)
        Me.Button3.ImageAlign = CType(IntConstants.GetInt32(6928), System.Drawing.ContentAlignment)
        Me.Button3.Location = New System.Drawing.Point(IntConstants.GetInt32(6932), IntConstants.GetInt32(6936))
        Me.Button3.Name = StringTable.GetString(13666)
        Me.Button3.Size = New System.Drawing.Size(IntConstants.GetInt32(6940), IntConstants.GetInt32(6944))
        Me.Button3.TabIndex = IntConstants.GetInt32(6948)
        Me.Button3.Text = StringTable.GetString(13681)
        Me.Button3.TextAlign = CType(IntConstants.GetInt32(6952), System.Drawing.ContentAlignment)
        Me.Button3.UseVisualStyleBackColor = IntConstants.GetInt32(6956) <> 0
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.FlatStyle = CType(IntConstants.GetInt32(6960), System.Windows.Forms.FlatStyle)
        Me.Button4.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(6964), CType(IntConstants.GetInt32(6968), System.Drawing.FontStyle), CType(IntConstants.GetInt32(6972), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(6976)))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.Image = CType(resources.GetObject(StringTable.GetString(5444)), System.Drawing.Image)
        Me.Button4.ImageAlign = CType(IntConstants.GetInt32(6980), System.Drawing.ContentAlignment)
        Me.Button4.Location = New System.Drawing.Point(IntConstants.GetInt32(6984), IntConstants.GetInt32(6988))
        Me.Button4.Name = StringTable.GetString(5471)
        Me.Button4.Size = New System.Drawing.Size(IntConstants.GetInt32(6992), IntConstants.GetInt32(6996))
        Me.Button4.TabIndex = IntConstants.GetInt32(7000)
        Me.Button4.Text = StringTable.GetString(5486)
        Me.Button4.TextAlign = CType(IntConstants.GetInt32(7004), System.Drawing.ContentAlignment)
        Me.Button4.UseVisualStyleBackColor = IntConstants.GetInt32(7008) <> 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdEntradaFacturacion)
        Me.GroupBox1.Controls.Add(Me.cmdInventarioFacturacion)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(7012))
        Me.GroupBox1.Location = New System.Drawing.Point(IntConstants.GetInt32(7016), IntConstants.GetInt32(7020))
        Me.GroupBox1.Name = StringTable.GetString(5527)
        Me.GroupBox1.Size = New System.Drawing.Size(IntConstants.GetInt32(7024), IntConstants.GetInt32(7028))
        Me.GroupBox1.TabIndex = IntConstants.GetInt32(7032)
        Me.GroupBox1.TabStop = IntConstants.GetInt32(7036) <> 0
        Me.GroupBox1.Text = StringTable.GetString(5546)
        '
        'cmdEntradaFacturacion
        '
        Me.cmdEntradaFacturacion.BackColor = System.Drawing.Color.White
        Me.cmdEntradaFacturacion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEntradaFacturacion.FlatStyle = CType(IntConstants.GetInt32(7040), System.Windows.Forms.FlatStyle)
        Me.cmdEntradaFacturacion.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(7044), CType(IntConstants.GetInt32(7048), System.Drawing.FontStyle), CType(IntConstants.GetInt32(7052), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(7056)))
        Me.cmdEntradaFacturacion.ForeColor = System.Drawing.Color.Black
        Me.cmdEntradaFacturacion.Image = CType(resources.GetObject(StringTable.GetString(13726)), System.Drawing.Image)
        Me.cmdEntradaFacturacion.ImageAlign = CType(IntConstants.GetInt32(7060), System.Drawing.ContentAlignment)
        Me.cmdEntradaFacturacion.Location = New System.Drawing.Point(IntConstants.GetInt32(7064), IntConstants.GetInt32(7068))
        Me.cmdEntradaFacturacion.Name = StringTable.GetString(13781)
        Me.cmdEntradaFacturacion.Size = New System.Drawing.Size(IntConstants.GetInt32(7072), IntConstants.GetInt32(7076))
        Me.cmdEntradaFacturacion.TabIndex = IntConstants.GetInt32(7080)
        Me.cmdEntradaFacturacion.Text = StringTable.GetString(8491)
        Me.cmdEntradaFacturacion.TextAlign = CType(IntConstants.GetInt32(7084), System.Drawing.ContentAlignment)
        Me.cmdEntradaFacturacion.UseVisualStyleBackColor = IntConstants.GetInt32(7088) <> 0
        '
        'cmdInventarioFacturacion
        '
        Me.cmdInventarioFacturacion.BackColor = System.Drawing.Color.White
        Me.cmdInventarioFacturacion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdInventarioFacturacion.FlatStyle = CType(IntConstants.GetInt32(7092), System.Windows.Forms.FlatStyle)
        Me.cmdInventarioFacturacion.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(7096), CType(IntConstants.GetInt32(7100), System.Drawing.FontStyle), CType(IntConstants.GetInt32(7104), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(7108)))
        Me.cmdInventarioFacturacion.ForeColor = System.Drawing.Color.Black
        Me.cmdInventarioFacturacion.Image = CType(resources.GetObject(StringTable.GetString(13824)), System.Drawing.Image)
        Me.cmdInventarioFacturacion.ImageAlign = CType(IntConstants.GetInt32(7112), System.Drawing.ContentAlignment)
        Me.cmdInventarioFacturacion.Location = New System.Drawing.Point(IntConstants.GetInt32(7116), IntConstants.GetInt32(7120))
        Me.cmdInventarioFacturacion.Name = StringTable.GetString(13885)
        Me.cmdInventarioFacturacion.Size = New System.Drawing.Size(IntConstants.GetInt32(7124), IntConstants.GetInt32(7128))
        Me.cmdInventarioFacturacion.TabIndex = IntConstants.GetInt32(7132)
        Me.cmdInventarioFacturacion.Text = StringTable.GetString(13934)
        Me.cmdInventarioFacturacion.TextAlign = CType(IntConstants.GetInt32(7136), System.Drawing.ContentAlignment)
        Me.cmdInventarioFacturacion.UseVisualStyleBackColor = IntConstants.GetInt32(7140) <> 0
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = CType(IntConstants.GetInt32(7144), System.Windows.Forms.FlatStyle)
        Me.Button1.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(7148), CType(IntConstants.GetInt32(7152), System.Drawing.FontStyle), CType(IntConstants.GetInt32(7156), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(7160)))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Image = CType(resources.GetObject(StringTable.GetString(640)), System.Drawing.Image)
        Me.Button1.ImageAlign = CType(IntConstants.GetInt32(7164), System.Drawing.ContentAlignment)
        Me.Button1.Location = New System.Drawing.Point(IntConstants.GetInt32(7168), IntConstants.GetInt32(7172))
        Me.Button1.Name = StringTable.GetString(667)
        Me.Button1.Size = New System.Drawing.Size(IntConstants.GetInt32(7176), IntConstants.GetInt32(7180))
        Me.Button1.TabIndex = IntConstants.GetInt32(7184)
        Me.Button1.Text = StringTable.GetString(13955)
        Me.Button1.TextAlign = CType(IntConstants.GetInt32(7188), System.Drawing.ContentAlignment)
        Me.Button1.UseVisualStyleBackColor = IntConstants.GetInt32(7192) <> 0
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(IntConstants.GetInt32(7196), IntConstants.GetInt32(7200), IntConstants.GetInt32(7204))
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.PictureBox1)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Location = New System.Drawing.Point(IntConstants.GetInt32(7208), IntConstants.GetInt32(7212))
        Me.Panel5.Name = StringTable.GetString(5926)
        Me.Panel5.Size = New System.Drawing.Size(IntConstants.GetInt32(7216), IntConstants.GetInt32(7220))
        Me.Panel5.TabIndex = IntConstants.GetInt32(7224)
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(7228))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = CType(IntConstants.GetInt32(7232), System.Windows.Forms.ImeMode)
        Me.Label5.Location = New System.Drawing.Point(IntConstants.GetInt32(7236), IntConstants.GetInt32(7240))
        Me.Label5.Name = StringTable.GetString(1062)
        Me.Label5.Size = New System.Drawing.Size(IntConstants.GetInt32(7244), IntConstants.GetInt32(7248))
        Me.Label5.TabIndex = IntConstants.GetInt32(7252)
        Me.Label5.Text = StringTable.GetString(5939)
        Me.Label5.TextAlign = CType(IntConstants.GetInt32(7256), System.Drawing.ContentAlignment)
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject(StringTable.GetString(5970)), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(IntConstants.GetInt32(7260), IntConstants.GetInt32(7264))
        Me.PictureBox1.Name = StringTable.GetString(6005)
        Me.PictureBox1.Size = New System.Drawing.Size(IntConstants.GetInt32(7268), IntConstants.GetInt32(7272))
        Me.PictureBox1.SizeMode = CType(IntConstants.GetInt32(7276), System.Windows.Forms.PictureBoxSizeMode)
        Me.PictureBox1.TabIndex = IntConstants.GetInt32(7280)
        Me.PictureBox1.TabStop = IntConstants.GetInt32(7284) <> 0
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(7288))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.ImeMode = CType(IntConstants.GetInt32(7292), System.Windows.Forms.ImeMode)
        Me.Label7.Location = New System.Drawing.Point(IntConstants.GetInt32(7296), IntConstants.GetInt32(7300))
        Me.Label7.Name = StringTable.GetString(6028)
        Me.Label7.Size = New System.Drawing.Size(IntConstants.GetInt32(7304), IntConstants.GetInt32(7308))
        Me.Label7.TabIndex = IntConstants.GetInt32(7312)
        Me.Label7.Text = StringTable.GetString(6041)
        Me.Label7.TextAlign = CType(IntConstants.GetInt32(7316), System.Drawing.ContentAlignment)
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(7320))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.ImeMode = CType(IntConstants.GetInt32(7324), System.Windows.Forms.ImeMode)
        Me.Label8.Location = New System.Drawing.Point(IntConstants.GetInt32(7328), IntConstants.GetInt32(7332))
        Me.Label8.Name = StringTable.GetString(6092)
        Me.Label8.Size = New System.Drawing.Size(IntConstants.GetInt32(7336), IntConstants.GetInt32(7340))
        Me.Label8.TabIndex = IntConstants.GetInt32(7344)
        Me.Label8.Text = StringTable.GetString(6105)
        Me.Label8.TextAlign = CType(IntConstants.GetInt32(7348), System.Drawing.ContentAlignment)
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(7352), CType(IntConstants.GetInt32(7356), System.Drawing.FontStyle))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = CType(IntConstants.GetInt32(7360), System.Windows.Forms.ImeMode)
        Me.Label6.Location = New System.Drawing.Point(IntConstants.GetInt32(7364), IntConstants.GetInt32(7368))
        Me.Label6.Name = StringTable.GetString(6144)
        Me.Label6.Size = New System.Drawing.Size(IntConstants.GetInt32(7372), IntConstants.GetInt32(7376))
        Me.Label6.TabIndex = IntConstants.GetInt32(7380)
        Me.Label6.Text = StringTable.GetString(6157)
        Me.Label6.TextAlign = CType(IntConstants.GetInt32(7384), System.Drawing.ContentAlignment)
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(IntConstants.GetInt32(7388), IntConstants.GetInt32(7392), IntConstants.GetInt32(7396))
        Me.Panel2.Controls.Add(Me.cmdDevVentas)
        Me.Panel2.Location = New System.Drawing.Point(IntConstants.GetInt32(7400), IntConstants.GetInt32(7404))
        Me.Panel2.Name = StringTable.GetString(2691)
        Me.Panel2.Size = New System.Drawing.Size(IntConstants.GetInt32(7408), IntConstants.GetInt32(7412))
        Me.Panel2.TabIndex = IntConstants.GetInt32(7416)
        '
        'cmdDevVentas
        '
        Me.cmdDevVentas.BackColor = System.Drawing.Color.White
        Me.cmdDevVentas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDevVentas.FlatStyle = CType(IntConstants.GetInt32(7420), System.Windows.Forms.FlatStyle)
        Me.cmdDevVentas.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(7424), CType(IntConstants.GetInt32(7428), System.Drawing.FontStyle), CType(IntConstants.GetInt32(7432), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(7436)))
        Me.cmdDevVentas.ForeColor = System.Drawing.Color.Black
        Me.cmdDevVentas.Image = CType(resources.GetObject(StringTable.GetString(8273)), System.Drawing.Image)
        Me.cmdDevVentas.ImageAlign = CType(IntConstants.GetInt32(7440), System.Drawing.ContentAlignment)
        Me.cmdDevVentas.Location = New System.Drawing.Point(IntConstants.GetInt32(7444), IntConstants.GetInt32(7448))
        Me.cmdDevVentas.Name = StringTable.GetString(8310)
        Me.cmdDevVentas.Size = New System.Drawing.Size(IntConstants.GetInt32(7452), IntConstants.GetInt32(7456))
        Me.cmdDevVentas.TabIndex = IntConstants.GetInt32(7460)
        Me.cmdDevVentas.Text = StringTable.GetString(14002)
        Me.cmdDevVentas.TextAlign = CType(IntConstants.GetInt32(7464), System.Drawing.ContentAlignment)
        Me.cmdDevVentas.TextImageRelation = CType(IntConstants.GetInt32(7468), System.Windows.Forms.TextImageRelation)
        Me.cmdDevVentas.UseVisualStyleBackColor = IntConstants.GetInt32(7472) <> 0
        Me.cmdDevVentas.Visible = IntConstants.GetInt32(7476) <> 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(IntConstants.GetInt32(7480), IntConstants.GetInt32(7484), IntConstants.GetInt32(7488))
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(IntConstants.GetInt32(7492), IntConstants.GetInt32(7496))
        Me.Panel1.Name = StringTable.GetString(32)
        Me.Panel1.Size = New System.Drawing.Size(IntConstants.GetInt32(7500), IntConstants.GetInt32(7504))
        Me.Panel1.TabIndex = IntConstants.GetInt32(7508)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(7512), CType(IntConstants.GetInt32(7516), System.Drawing.FontStyle), CType(IntConstants.GetInt32(7520), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(7524)))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(IntConstants.GetInt32(7528), IntConstants.GetInt32(7532), IntConstants.GetInt32(7536))
        Me.Label1.Location = New System.Drawing.Point(IntConstants.GetInt32(7540), IntConstants.GetInt32(7544))
        Me.Label1.Name = StringTable.GetString(1562)
        Me.Label1.Size = New System.Drawing.Size(IntConstants.GetInt32(7548), IntConstants.GetInt32(7552))
        Me.Label1.TabIndex = IntConstants.GetInt32(7556)
        Me.Label1.Text = StringTable.GetString(14073)
        Me.Label1.TextAlign = CType(IntConstants.GetInt32(7560), System.Drawing.ContentAlignment)
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(IntConstants.GetInt32(7564), IntConstants.GetInt32(7568), IntConstants.GetInt32(7572))
        Me.Panel3.Controls.Add(Me.PanelGrati)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.frEntrada)
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Controls.Add(Me.Button15)
        Me.Panel3.Location = New System.Drawing.Point(IntConstants.GetInt32(7576), IntConstants.GetInt32(7580))
        Me.Panel3.Name = StringTable.GetString(2400)
        Me.Panel3.Size = New System.Drawing.Size(IntConstants.GetInt32(7584), IntConstants.GetInt32(7588))
        Me.Panel3.TabIndex = IntConstants.GetInt32(7592)
        '
        'PanelGrati
        '
        Me.PanelGrati.BackColor = System.Drawing.Color.FromArgb(IntConstants.GetInt32(7596), IntConstants.GetInt32(7600), IntConstants.GetInt32(7604))
        Me.PanelGrati.Controls.Add(Me.Label12)
        Me.PanelGrati.Controls.Add(Me.PictureBox3)
        Me.PanelGrati.Controls.Add(Me.Label13)
        Me.PanelGrati.Controls.Add(Me.Label14)
        Me.PanelGrati.Controls.Add(Me.Label15)
        Me.PanelGrati.Location = New System.Drawing.Point(IntConstants.GetInt32(7608), IntConstants.GetInt32(7612))
        Me.PanelGrati.Name = StringTable.GetString(14104)
        Me.PanelGrati.Size = New System.Drawing.Size(IntConstants.GetInt32(7616), IntConstants.GetInt32(7620))
        Me.PanelGrati.TabIndex = IntConstants.GetInt32(7624)
        Me.PanelGrati.Visible = IntConstants.GetInt32(7628) <> 0
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(7632))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.ImeMode = CType(IntConstants.GetInt32(7636), System.Windows.Forms.ImeMode)
        Me.Label12.Location = New System.Drawing.Point(IntConstants.GetInt32(7640), IntConstants.GetInt32(7644))
        Me.Label12.Name = StringTable.GetString(14125)
        Me.Label12.Size = New System.Drawing.Size(IntConstants.GetInt32(7648), IntConstants.GetInt32(7652))
        Me.Label12.TabIndex = IntConstants.GetInt32(7656)
        Me.Label12.Text = StringTable.GetString(5939)
        Me.Label12.TextAlign = CType(IntConstants.GetInt32(7660), System.Drawing.ContentAlignment)
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.Image = CType(resources.GetObject(StringTable.GetString(14140)), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(IntConstants.GetInt32(7664), IntConstants.GetInt32(7668))
        Me.PictureBox3.Name = StringTable.GetString(14175)
        Me.PictureBox3.Size = New System.Drawing.Size(IntConstants.GetInt32(7672), IntConstants.GetInt32(7676))
        Me.PictureBox3.SizeMode = CType(IntConstants.GetInt32(7680), System.Windows.Forms.PictureBoxSizeMode)
        Me.PictureBox3.TabIndex = IntConstants.GetInt32(7684)
        Me.PictureBox3.TabStop = IntConstants.GetInt32(7688) <> 0
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(7692))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.ImeMode = CType(IntConstants.GetInt32(7696), System.Windows.Forms.ImeMode)
        Me.Label13.Location = New System.Drawing.Point(IntConstants.GetInt32(7700), IntConstants.GetInt32(7704))
        Me.Label13.Name = StringTable.GetString(2413)
        Me.Label13.Size = New System.Drawing.Size(IntConstants.GetInt32(7708), IntConstants.GetInt32(7712))
        Me.Label13.TabIndex = IntConstants.GetInt32(7716)
        Me.Label13.Text = StringTable.GetString(14198)
        Me.Label13.TextAlign = CType(IntConstants.GetInt32(7720), System.Drawing.ContentAlignment)
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(7724))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.ImeMode = CType(IntConstants.GetInt32(7728), System.Windows.Forms.ImeMode)
        Me.Label14.Location = New System.Drawing.Point(IntConstants.GetInt32(7732), IntConstants.GetInt32(7736))
        Me.Label14.Name = StringTable.GetString(14245)
        Me.Label14.Size = New System.Drawing.Size(IntConstants.GetInt32(7740), IntConstants.GetInt32(7744))
        Me.Label14.TabIndex = IntConstants.GetInt32(7748)
        Me.Label14.Text = StringTable.GetString(14260)
        Me.Label14.TextAlign = CType(IntConstants.GetInt32(7752), System.Drawing.ContentAlignment)
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(7756), CType(IntConstants.GetInt32(7760), System.Drawing.FontStyle))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.ImeMode = CType(IntConstants.GetInt32(7764), System.Windows.Forms.ImeMode)
        Me.Label15.Location = New System.Drawing.Point(IntConstants.GetInt32(7768), IntConstants.GetInt32(7772))
        Me.Label15.Name = StringTable.GetString(14295)
        Me.Label15.Size = New System.Drawing.Size(IntConstants.GetInt32(7776), IntConstants.GetInt32(7780))
        Me.Label15.TabIndex = IntConstants.GetInt32(7784)
        Me.Label15.Text = StringTable.GetString(14310)
        Me.Label15.TextAlign = CType(IntConstants.GetInt32(7788), System.Drawing.ContentAlignment)
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(IntConstants.GetInt32(7792), IntConstants.GetInt32(7796), IntConstants.GetInt32(7800))
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.PictureBox2)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Location = New System.Drawing.Point(IntConstants.GetInt32(7804), IntConstants.GetInt32(7808))
        Me.Panel4.Name = StringTable.GetString(2317)
        Me.Panel4.Size = New System.Drawing.Size(IntConstants.GetInt32(7812), IntConstants.GetInt32(7816))
        Me.Panel4.TabIndex = IntConstants.GetInt32(7820)
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(7824))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = CType(IntConstants.GetInt32(7828), System.Windows.Forms.ImeMode)
        Me.Label2.Location = New System.Drawing.Point(IntConstants.GetInt32(7832), IntConstants.GetInt32(7836))
        Me.Label2.Name = StringTable.GetString(1508)
        Me.Label2.Size = New System.Drawing.Size(IntConstants.GetInt32(7840), IntConstants.GetInt32(7844))
        Me.Label2.TabIndex = IntConstants.GetInt32(7848)
        Me.Label2.Text = StringTable.GetString(5939)
        Me.Label2.TextAlign = CType(IntConstants.GetInt32(7852), System.Drawing.ContentAlignment)
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject(StringTable.GetString(14397)), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(IntConstants.GetInt32(7856), IntConstants.GetInt32(7860))
        Me.PictureBox2.Name = StringTable.GetString(14432)
        Me.PictureBox2.Size = New System.Drawing.Size(IntConstants.GetInt32(7864), IntConstants.GetInt32(7868))
        Me.PictureBox2.SizeMode = CType(IntConstants.GetInt32(7872), System.Windows.Forms.PictureBoxSizeMode)
        Me.PictureBox2.TabIndex = IntConstants.GetInt32(7876)
        Me.PictureBox2.TabStop = IntConstants.GetInt32(7880) <> 0
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(7884))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.ImeMode = CType(IntConstants.GetInt32(7888), System.Windows.Forms.ImeMode)
        Me.Label3.Location = New System.Drawing.Point(IntConstants.GetInt32(7892), IntConstants.GetInt32(7896))
        Me.Label3.Name = StringTable.GetString(1319)
        Me.Label3.Size = New System.Drawing.Size(IntConstants.GetInt32(7900), IntConstants.GetInt32(7904))
        Me.Label3.TabIndex = IntConstants.GetInt32(7908)
        Me.Label3.Text = StringTable.GetString(6041)
        Me.Label3.TextAlign = CType(IntConstants.GetInt32(7912), System.Drawing.ContentAlignment)
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(7916))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.ImeMode = CType(IntConstants.GetInt32(7920), System.Windows.Forms.ImeMode)
        Me.Label4.Location = New System.Drawing.Point(IntConstants.GetInt32(7924), IntConstants.GetInt32(7928))
        Me.Label4.Name = StringTable.GetString(844)
        Me.Label4.Size = New System.Drawing.Size(IntConstants.GetInt32(7932), IntConstants.GetInt32(7936))
        Me.Label4.TabIndex = IntConstants.GetInt32(7940)
        Me.Label4.Text = StringTable.GetString(6105)
        Me.Label4.TextAlign = CType(IntConstants.GetInt32(7944), System.Drawing.ContentAlignment)
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(7948), CType(IntConstants.GetInt32(7952), System.Drawing.FontStyle))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.ImeMode = CType(IntConstants.GetInt32(7956), System.Windows.Forms.ImeMode)
        Me.Label9.Location = New System.Drawing.Point(IntConstants.GetInt32(7960), IntConstants.GetInt32(7964))
        Me.Label9.Name = StringTable.GetString(14455)
        Me.Label9.Size = New System.Drawing.Size(IntConstants.GetInt32(7968), IntConstants.GetInt32(7972))
        Me.Label9.TabIndex = IntConstants.GetInt32(7976)
        Me.Label9.Text = StringTable.GetString(6157)
        Me.Label9.TextAlign = CType(IntConstants.GetInt32(7980), System.Drawing.ContentAlignment)
        '
        'frEntrada
        '
        Me.frEntrada.Controls.Add(Me.Label11)
        Me.frEntrada.Controls.Add(Me.Button9)
        Me.frEntrada.Controls.Add(Me.Button10)
        Me.frEntrada.Location = New System.Drawing.Point(IntConstants.GetInt32(7984), IntConstants.GetInt32(7988))
        Me.frEntrada.Name = StringTable.GetString(14468)
        Me.frEntrada.Size = New System.Drawing.Size(IntConstants.GetInt32(7992), IntConstants.GetInt32(7996))
        Me.frEntrada.TabIndex = IntConstants.GetInt32(8000)
        Me.frEntrada.Visible = IntConstants.GetInt32(8004) <> 0
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(8008), CType(IntConstants.GetInt32(8012), System.Drawing.FontStyle), CType(IntConstants.GetInt32(8016), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(8020)))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(IntConstants.GetInt32(8024), IntConstants.GetInt32(8028))
        Me.Label11.Name = StringTable.GetString(14487)
        Me.Label11.Size = New System.Drawing.Size(IntConstants.GetInt32(8032), IntConstants.GetInt32(8036))
        Me.Label11.TabIndex = IntConstants.GetInt32(8040)
        Me.Label11.Text = StringTable.GetString(8491)
        Me.Label11.TextAlign = CType(IntConstants.GetInt32(8044), System.Drawing.ContentAlignment)
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.White
        Me.Button9.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button9.FlatStyle = CType(IntConstants.GetInt32(8048), System.Windows.Forms.FlatStyle)
        Me.Button9.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(8052), CType(IntConstants.GetInt32(8056), System.Drawing.FontStyle), CType(IntConstants.GetInt32(8060), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(8064)))
        Me.Button9.ForeColor = System.Drawing.Color.Black
        Me.Button9.Image = CType(resources.GetObject(StringTable.GetString(5829)), System.Drawing.Image)
        Me.Button9.ImageAlign = CType(IntConstants.GetInt32(8068), System.Drawing.ContentAlignment)
        Me.Button9.Location = New System.Drawing.Point(IntConstants.GetInt32(8072), IntConstants.GetInt32(8076))
        Me.Button9.Name = StringTable.GetString(5856)
        Me.Button9.Size = New System.Drawing.Size(IntConstants.GetInt32(8080), IntConstants.GetInt32(8084))
        Me.Button9.TabIndex = IntConstants.GetInt32(8088)
        Me.Button9.Text = StringTable.GetString(14502)
        Me.Button9.TextAlign = CType(IntConstants.GetInt32(8092), System.Drawing.ContentAlignment)
        Me.Button9.UseVisualStyleBackColor = IntConstants.GetInt32(8096) <> 0
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.White
        Me.Button10.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button10.FlatStyle = CType(IntConstants.GetInt32(8100), System.Windows.Forms.FlatStyle)
        Me.Button10.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(8104), CType(IntConstants.GetInt32(8108), System.Drawing.FontStyle), CType(IntConstants.GetInt32(8112), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(8116)))
        Me.Button10.ForeColor = System.Drawing.Color.Black
        Me.Button10.Image = CType(resources.GetObject(StringTable.GetString(5212)), System.Drawing.Image)
        Me.Button10.ImageAlign = CType(IntConstants.GetInt32(8120), System.Drawing.ContentAlignment)
        Me.Button10.Location = New System.Drawing.Point(IntConstants.GetInt32(8124), IntConstants.GetInt32(8128))
        Me.Button10.Name = StringTable.GetString(5241)
        Me.Button10.Size = New System.Drawing.Size(IntConstants.GetInt32(8132), IntConstants.GetInt32(8136))
        Me.Button10.TabIndex = IntConstants.GetInt32(8140)
        Me.Button10.Text = StringTable.GetString(14565)
        Me.Button10.TextAlign = CType(IntConstants.GetInt32(8144), System.Drawing.ContentAlignment)
        Me.Button10.UseVisualStyleBackColor = IntConstants.GetInt32(8148) <> 0
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Button11)
        Me.Panel6.Controls.Add(Me.cmdDevolucionAProveedor)
        Me.Panel6.Controls.Add(Me.cmdMovimientos)
        Me.Panel6.Controls.Add(Me.cmdHistorico)
        Me.Panel6.Controls.Add(Me.cmdPedidos)
        Me.Panel6.Controls.Add(Me.cmdEntrada)
        Me.Panel6.Controls.Add(Me.cmdRegularizacion)
        Me.Panel6.Controls.Add(Me.cmdInventario)
        Me.Panel6.Location = New System.Drawing.Point(IntConstants.GetInt32(8152), IntConstants.GetInt32(8156))
        Me.Panel6.Name = StringTable.GetString(14628)
        Me.Panel6.Size = New System.Drawing.Size(IntConstants.GetInt32(8160), IntConstants.GetInt32(8164))
        Me.Panel6.TabIndex = IntConstants.GetInt32(8168)
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.White
        Me.Button11.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button11.FlatStyle = CType(IntConstants.GetInt32(8172), System.Windows.Forms.FlatStyle)
        Me.Button11.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(8176))
        Me.Button11.Image = CType(resources.GetObject(StringTable.GetString(5105)), System.Drawing.Image)
        Me.Button11.ImageAlign = CType(IntConstants.GetInt32(8180), System.Drawing.ContentAlignment)
        Me.Button11.ImeMode = CType(IntConstants.GetInt32(8184), System.Windows.Forms.ImeMode)
        Me.Button11.Location = New System.Drawing.Point(IntConstants.GetInt32(8188), IntConstants.GetInt32(8192))
        Me.Button11.Name = StringTable.GetString(5134)
        Me.Button11.Size = New System.Drawing.Size(IntConstants.GetInt32(8196), IntConstants.GetInt32(8200))
        Me.Button11.TabIndex = IntConstants.GetInt32(8204)
        Me.Button11.Text = StringTable.GetString(14641)
        Me.Button11.TextAlign = CType(IntConstants.GetInt32(8208), System.Drawing.ContentAlignment)
        Me.Button11.TextImageRelation = CType(IntConstants.GetInt32(8212), System.Windows.Forms.TextImageRelation)
        Me.Button11.UseVisualStyleBackColor = IntConstants.GetInt32(8216) <> 0
        '
        'cmdDevolucionAProveedor
        '
        Me.cmdDevolucionAProveedor.BackColor = System.Drawing.Color.White
        Me.cmdDevolucionAProveedor.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDevolucionAProveedor.FlatStyle = CType(IntConstants.GetInt32(8220), System.Windows.Forms.FlatStyle)
        Me.cmdDevolucionAProveedor.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(8224), CType(IntConstants.GetInt32(8228), System.Drawing.FontStyle), CType(IntConstants.GetInt32(8232), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(8236)))
        Me.cmdDevolucionAProveedor.ForeColor = System.Drawing.Color.Black
        Me.cmdDevolucionAProveedor.Image = CType(resources.GetObject(StringTable.GetString(14748)), System.Drawing.Image)
        Me.cmdDevolucionAProveedor.ImageAlign = CType(IntConstants.GetInt32(8240), System.Drawing.ContentAlignment)
        Me.cmdDevolucionAProveedor.Location = New System.Drawing.Point(IntConstants.GetInt32(8244), IntConstants.GetInt32(8248))
        Me.cmdDevolucionAProveedor.Name = StringTable.GetString(14807)
        Me.cmdDevolucionAProveedor.Size = New System.Drawing.Size(IntConstants.GetInt32(8252), IntConstants.GetInt32(8256))
        Me.cmdDevolucionAProveedor.TabIndex = IntConstants.GetInt32(8260)
        Me.cmdDevolucionAProveedor.Text = StringTable.GetString(14854)
        Me.cmdDevolucionAProveedor.TextAlign = CType(IntConstants.GetInt32(8264), System.Drawing.ContentAlignment)
        Me.cmdDevolucionAProveedor.TextImageRelation = CType(IntConstants.GetInt32(8268), System.Windows.Forms.TextImageRelation)
        Me.cmdDevolucionAProveedor.UseVisualStyleBackColor = IntConstants.GetInt32(8272) <> 0
        Me.cmdDevolucionAProveedor.Visible = IntConstants.GetInt32(8276) <> 0
        '
        'cmdMovimientos
        '
        Me.cmdMovimientos.BackColor = System.Drawing.Color.White
        Me.cmdMovimientos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdMovimientos.FlatStyle = CType(IntConstants.GetInt32(8280), System.Windows.Forms.FlatStyle)
        Me.cmdMovimientos.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(8284), CType(IntConstants.GetInt32(8288), System.Drawing.FontStyle), CType(IntConstants.GetInt32(8292), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(8296)))
        Me.cmdMovimientos.ForeColor = System.Drawing.Color.Black
        Me.cmdMovimientos.Image = CType(resources.GetObject(StringTable.GetString(14925)), System.Drawing.Image)
        Me.cmdMovimientos.ImageAlign = CType(IntConstants.GetInt32(8300), System.Drawing.ContentAlignment)
        Me.cmdMovimientos.Location = New System.Drawing.Point(IntConstants.GetInt32(8304), IntConstants.GetInt32(8308))
        Me.cmdMovimientos.Name = StringTable.GetString(12834)
        Me.cmdMovimientos.Size = New System.Drawing.Size(IntConstants.GetInt32(8312), IntConstants.GetInt32(8316))
        Me.cmdMovimientos.TabIndex = IntConstants.GetInt32(8320)
        Me.cmdMovimientos.Text = StringTable.GetString(14966)
        Me.cmdMovimientos.TextAlign = CType(IntConstants.GetInt32(8324), System.Drawing.ContentAlignment)
        Me.cmdMovimientos.TextImageRelation = CType(IntConstants.GetInt32(8328), System.Windows.Forms.TextImageRelation)
        Me.cmdMovimientos.UseVisualStyleBackColor = IntConstants.GetInt32(8332) <> 0
        '
        'cmdHistorico
        '
        Me.cmdHistorico.BackColor = System.Drawing.Color.White
        Me.cmdHistorico.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdHistorico.FlatStyle = CType(IntConstants.GetInt32(8336), System.Windows.Forms.FlatStyle)
        Me.cmdHistorico.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(8340), CType(IntConstants.GetInt32(8344), System.Drawing.FontStyle), CType(IntConstants.GetInt32(8348), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(8352)))
        Me.cmdHistorico.Image = CType(resources.GetObject(StringTable.GetString(14989)), System.Drawing.Image)
        Me.cmdHistorico.ImageAlign = CType(IntConstants.GetInt32(8356), System.Drawing.ContentAlignment)
        Me.cmdHistorico.ImeMode = CType(IntConstants.GetInt32(8360), System.Windows.Forms.ImeMode)
        Me.cmdHistorico.Location = New System.Drawing.Point(IntConstants.GetInt32(8364), IntConstants.GetInt32(8368))
        Me.cmdHistorico.Name = StringTable.GetString(12809)
        Me.cmdHistorico.Size = New System.Drawing.Size(IntConstants.GetInt32(8372), IntConstants.GetInt32(8376))
        Me.cmdHistorico.TabIndex = IntConstants.GetInt32(8380)
        Me.cmdHistorico.Text = StringTable.GetString(5486)
        Me.cmdHistorico.TextAlign = CType(IntConstants.GetInt32(8384), System.Drawing.ContentAlignment)
        Me.cmdHistorico.TextImageRelation = CType(IntConstants.GetInt32(8388), System.Windows.Forms.TextImageRelation)
        Me.cmdHistorico.UseVisualStyleBackColor = IntConstants.GetInt32(8392) <> 0
        '
        'cmdPedidos
        '
        Me.cmdPedidos.BackColor = System.Drawing.Color.White
        Me.cmdPedidos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdPedidos.FlatStyle = CType(IntConstants.GetInt32(8396), System.Windows.Forms.FlatStyle)
        Me.cmdPedidos.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(8400), CType(IntConstants.GetInt32(8404), System.Drawing.FontStyle), CType(IntConstants.GetInt32(8408), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(8412)))
        Me.cmdPedidos.ForeColor = System.Drawing.Color.Black
        Me.cmdPedidos.Image = CType(resources.GetObject(StringTable.GetString(15026)), System.Drawing.Image)
        Me.cmdPedidos.ImageAlign = CType(IntConstants.GetInt32(8416), System.Drawing.ContentAlignment)
        Me.cmdPedidos.Location = New System.Drawing.Point(IntConstants.GetInt32(8420), IntConstants.GetInt32(8424))
        Me.cmdPedidos.Name = StringTable.GetString(12788)
        Me.cmdPedidos.Size = New System.Drawing.Size(IntConstants.GetInt32(8428), IntConstants.GetInt32(8432))
        Me.cmdPedidos.TabIndex = IntConstants.GetInt32(8436)
        Me.cmdPedidos.Text = StringTable.GetString(15059)
        Me.cmdPedidos.TextAlign = CType(IntConstants.GetInt32(8440), System.Drawing.ContentAlignment)
        Me.cmdPedidos.TextImageRelation = CType(IntConstants.GetInt32(8444), System.Windows.Forms.TextImageRelation)
        Me.cmdPedidos.UseVisualStyleBackColor = IntConstants.GetInt32(8448) <> 0
        '
        'cmdEntrada
        '
        Me.cmdEntrada.BackColor = System.Drawing.Color.White
        Me.cmdEntrada.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEntrada.FlatStyle = CType(IntConstants.GetInt32(8452), System.Windows.Forms.FlatStyle)
        Me.cmdEntrada.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(8456), CType(IntConstants.GetInt32(8460), System.Drawing.FontStyle), CType(IntConstants.GetInt32(8464), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(8468)))
        Me.cmdEntrada.ForeColor = System.Drawing.Color.Black
        Me.cmdEntrada.Image = CType(resources.GetObject(StringTable.GetString(15098)), System.Drawing.Image)
        Me.cmdEntrada.ImageAlign = CType(IntConstants.GetInt32(8472), System.Drawing.ContentAlignment)
        Me.cmdEntrada.Location = New System.Drawing.Point(IntConstants.GetInt32(8476), IntConstants.GetInt32(8480))
        Me.cmdEntrada.Name = StringTable.GetString(12767)
        Me.cmdEntrada.Size = New System.Drawing.Size(IntConstants.GetInt32(8484), IntConstants.GetInt32(8488))
        Me.cmdEntrada.TabIndex = IntConstants.GetInt32(8492)
        Me.cmdEntrada.Text = StringTable.GetString(8491)
        Me.cmdEntrada.TextAlign = CType(IntConstants.GetInt32(8496), System.Drawing.ContentAlignment)
        Me.cmdEntrada.TextImageRelation = CType(IntConstants.GetInt32(8500), System.Windows.Forms.TextImageRelation)
        Me.cmdEntrada.UseVisualStyleBackColor = IntConstants.GetInt32(8504) <> 0
        '
        'cmdRegularizacion
        '
        Me.cmdRegularizacion.BackColor = System.Drawing.Color.White
        Me.cmdRegularizacion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdRegularizacion.FlatStyle = CType(IntConstants.GetInt32(8508), System.Windows.Forms.FlatStyle)
        Me.cmdRegularizacion.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(8512), CType(IntConstants.GetInt32(8516), System.Drawing.FontStyle), CType(IntConstants.GetInt32(8520), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(8524)))
        Me.cmdRegularizacion.ForeColor = System.Drawing.Color.Black
        Me.cmdRegularizacion.Image = CType(resources.GetObject(StringTable.GetString(15131)), System.Drawing.Image)
        Me.cmdRegularizacion.ImageAlign = CType(IntConstants.GetInt32(8528), System.Drawing.ContentAlignment)
        Me.cmdRegularizacion.Location = New System.Drawing.Point(IntConstants.GetInt32(8532), IntConstants.GetInt32(8536))
        Me.cmdRegularizacion.Name = StringTable.GetString(15178)
        Me.cmdRegularizacion.Size = New System.Drawing.Size(IntConstants.GetInt32(8540), IntConstants.GetInt32(8544))
        Me.cmdRegularizacion.TabIndex = IntConstants.GetInt32(8548)
        Me.cmdRegularizacion.Text = StringTable.GetString(13955)
        Me.cmdRegularizacion.TextAlign = CType(IntConstants.GetInt32(8552), System.Drawing.ContentAlignment)
        Me.cmdRegularizacion.TextImageRelation = CType(IntConstants.GetInt32(8556), System.Windows.Forms.TextImageRelation)
        Me.cmdRegularizacion.UseVisualStyleBackColor = IntConstants.GetInt32(8560) <> 0
        '
        'cmdInventario
        '
        Me.cmdInventario.BackColor = System.Drawing.Color.White
        Me.cmdInventario.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdInventario.FlatStyle = CType(IntConstants.GetInt32(8564), System.Windows.Forms.FlatStyle)
        Me.cmdInventario.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(8568), CType(IntConstants.GetInt32(8572), System.Drawing.FontStyle), CType(IntConstants.GetInt32(8576), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(8580)))
        Me.cmdInventario.ForeColor = System.Drawing.Color.Black
        Me.cmdInventario.Image = CType(resources.GetObject(StringTable.GetString(15213)), System.Drawing.Image)
        Me.cmdInventario.ImageAlign = CType(IntConstants.GetInt32(8584), System.Drawing.ContentAlignment)
        Me.cmdInventario.Location = New System.Drawing.Point(IntConstants.GetInt32(8588), IntConstants.GetInt32(8592))
        Me.cmdInventario.Name = StringTable.GetString(15252)
        Me.cmdInventario.Size = New System.Drawing.Size(IntConstants.GetInt32(8596), IntConstants.GetInt32(8600))
        Me.cmdInventario.TabIndex = IntConstants.GetInt32(8604)
        Me.cmdInventario.Text = StringTable.GetString(13934)
        Me.cmdInventario.TextAlign = CType(IntConstants.GetInt32(8608), System.Drawing.ContentAlignment)
        Me.cmdInventario.TextImageRelation = CType(IntConstants.GetInt32(8612), System.Windows.Forms.TextImageRelation)
        Me.cmdInventario.UseVisualStyleBackColor = IntConstants.GetInt32(8616) <> 0
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.White
        Me.Button15.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button15.FlatStyle = CType(IntConstants.GetInt32(8620), System.Windows.Forms.FlatStyle)
        Me.Button15.Font = New System.Drawing.Font(StringTable.GetString(189), IntConstants.GetSingle(8624), CType(IntConstants.GetInt32(8628), System.Drawing.FontStyle), CType(IntConstants.GetInt32(8632), System.Drawing.GraphicsUnit), CByte(IntConstants.GetInt32(8636)))
        Me.Button15.ForeColor = System.Drawing.Color.Black
        Me.Button15.Image = CType(resources.GetObject(StringTable.GetString(6232)), System.Drawing.Image)
        Me.Button15.ImageAlign = CType(IntConstants.GetInt32(8640), System.Drawing.ContentAlignment)
        Me.Button15.Location = New System.Drawing.Point(IntConstants.GetInt32(8644), IntConstants.GetInt32(8648))
        Me.Button15.Name = StringTable.GetString(6261)
        Me.Button15.Size = New System.Drawing.Size(IntConstants.GetInt32(8652), IntConstants.GetInt32(8656))
        Me.Button15.TabIndex = IntConstants.GetInt32(8660)
        Me.Button15.Text = StringTable.GetString(1858)
        Me.Button15.TextImageRelation = CType(IntConstants.GetInt32(8664), System.Windows.Forms.TextImageRelation)
        Me.Button15.UseVisualStyleBackColor = IntConstants.GetInt32(8668) <> 0
        '
        'frmPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(IntConstants.GetSingle(8672), IntConstants.GetSingle(8676))
        Me.AutoScaleMode = CType(IntConstants.GetInt32(8680), System.Windows.Forms.AutoScaleMode)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(IntConstants.GetInt32(8684), IntConstants.GetInt32(8688))
        Me.Controls.Add(Me.frFacturacion)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel3)
        Me.Icon = CType(resources.GetObject(StringTable.GetString(1741)), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(IntConstants.GetInt32(8692), IntConstants.GetInt32(8696))
        Me.Name = StringTable.GetString(15279)
        Me.StartPosition = CType(IntConstants.GetInt32(8700), System.Windows.Forms.FormStartPosition)
        Me.Text = StringTable.GetString(15304)
        Me.WindowState = CType(IntConstants.GetInt32(8704), System.Windows.Forms.FormWindowState)
        Me.frFacturacion.ResumeLayout(IntConstants.GetInt32(8708) <> 0)
        Me.GroupBox4.ResumeLayout(IntConstants.GetInt32(8712) <> 0)
        Me.GroupBox6.ResumeLayout(IntConstants.GetInt32(8716) <> 0)
        Me.GroupBox5.ResumeLayout(IntConstants.GetInt32(8720) <> 0)
        Me.GroupBox3.ResumeLayout(IntConstants.GetInt32(8724) <> 0)
        Me.GroupBox2.ResumeLayout(IntConstants.GetInt32(8728) <> 0)
        Me.GroupBox1.ResumeLayout(IntConstants.GetInt32(8732) <> 0)
        Me.Panel5.ResumeLayout(IntConstants.GetInt32(8736) <> 0)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(IntConstants.GetInt32(8740) <> 0)
        Me.Panel1.ResumeLayout(IntConstants.GetInt32(8744) <> 0)
        Me.Panel3.ResumeLayout(IntConstants.GetInt32(8748) <> 0)
        Me.PanelGrati.ResumeLayout(IntConstants.GetInt32(8752) <> 0)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(IntConstants.GetInt32(8756) <> 0)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frEntrada.ResumeLayout(IntConstants.GetInt32(8760) <> 0)
        Me.Panel6.ResumeLayout(IntConstants.GetInt32(8764) <> 0)
        Me.ResumeLayout(IntConstants.GetInt32(8768) <> 0)

    End Sub
End Class
