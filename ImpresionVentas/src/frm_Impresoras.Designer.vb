Imports Lookups

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Impresoras
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Impresoras))
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.fm_boton = New System.Windows.Forms.Panel()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.cmdEliminar = New System.Windows.Forms.Button()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.fr_AltaImpresora = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblTitAlta = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.cbTipoLetra = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.frTipo = New System.Windows.Forms.Panel()
        Me.cmdMatricial = New System.Windows.Forms.Button()
        Me.cmdTermica = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.frModelo = New System.Windows.Forms.Panel()
        Me.cmdOtros = New System.Windows.Forms.Button()
        Me.cmdSamsung = New System.Windows.Forms.Button()
        Me.cmdEpson = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtImpresora = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lb_Impresoras = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTit = New System.Windows.Forms.Label()
        Me.frSeleccion = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdEtiquetas = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdListados = New System.Windows.Forms.Button()
        Me.cmdTickets = New System.Windows.Forms.Button()
        Me.fr_cabecera.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fr_botones.SuspendLayout()
        Me.fm_boton.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.fr_AltaImpresora.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.frTipo.SuspendLayout()
        Me.frModelo.SuspendLayout()
        Me.frSeleccion.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.Color.FromArgb(NumericConstants.GetInt32(21952), NumericConstants.GetInt32(21956), NumericConstants.GetInt32(21960))
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(21964), CType(NumericConstants.GetInt32(21968), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(21972), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(21976)))
        Me.fr_cabecera.Location = New System.Drawing.Point(NumericConstants.GetInt32(21980), NumericConstants.GetInt32(21984))
        Me.fr_cabecera.Name = StringTable.String_Encriptado(2015)
        Me.fr_cabecera.Size = New System.Drawing.Size(NumericConstants.GetInt32(21988), NumericConstants.GetInt32(21992))
        Me.fr_cabecera.TabIndex = NumericConstants.GetInt32(21996)
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject(StringTable.String_Encriptado(2038)), System.Drawing.Image)
        Me.Bandera.ImeMode = CType(NumericConstants.GetInt32(22000), System.Windows.Forms.ImeMode)
        Me.Bandera.Location = New System.Drawing.Point(NumericConstants.GetInt32(22004), NumericConstants.GetInt32(22008))
        Me.Bandera.Name = StringTable.String_Encriptado(843)
        Me.Bandera.Size = New System.Drawing.Size(NumericConstants.GetInt32(22012), NumericConstants.GetInt32(22016))
        Me.Bandera.SizeMode = CType(NumericConstants.GetInt32(22020), System.Windows.Forms.PictureBoxSizeMode)
        Me.Bandera.TabIndex = NumericConstants.GetInt32(22024)
        Me.Bandera.TabStop = NumericConstants.GetInt32(22028) <> 0
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = NumericConstants.GetInt32(22032) <> 0
        Me.lblTitulo.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(22036))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(NumericConstants.GetInt32(22040), NumericConstants.GetInt32(22044), NumericConstants.GetInt32(22048))
        Me.lblTitulo.ImeMode = CType(NumericConstants.GetInt32(22052), System.Windows.Forms.ImeMode)
        Me.lblTitulo.Location = New System.Drawing.Point(NumericConstants.GetInt32(22056), NumericConstants.GetInt32(22060))
        Me.lblTitulo.Name = StringTable.String_Encriptado(2065)
        Me.lblTitulo.Size = New System.Drawing.Size(NumericConstants.GetInt32(22064), NumericConstants.GetInt32(22068))
        Me.lblTitulo.TabIndex = NumericConstants.GetInt32(22072)
        Me.lblTitulo.Text = StringTable.String_Encriptado(2084)
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(NumericConstants.GetInt32(22076), NumericConstants.GetInt32(22080), NumericConstants.GetInt32(22084))
        Me.fr_botones.Controls.Add(Me.fm_boton)
        Me.fr_botones.Controls.Add(Me.cmdAyuda)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Controls.Add(Me.cmdEliminar)
        Me.fr_botones.Controls.Add(Me.cmdYoutube)
        Me.fr_botones.Location = New System.Drawing.Point(NumericConstants.GetInt32(22088), NumericConstants.GetInt32(22092))
        Me.fr_botones.Name = StringTable.String_Encriptado(1994)
        Me.fr_botones.Size = New System.Drawing.Size(NumericConstants.GetInt32(22096), NumericConstants.GetInt32(22100))
        Me.fr_botones.TabIndex = NumericConstants.GetInt32(22104)
        '
        'fm_boton
        '
        Me.fm_boton.BackColor = System.Drawing.Color.FromArgb(NumericConstants.GetInt32(22108), NumericConstants.GetInt32(22112), NumericConstants.GetInt32(22116))
        Me.fm_boton.Controls.Add(Me.cmdCancelar)
        Me.fm_boton.Controls.Add(Me.cmdAceptar)
        Me.fm_boton.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(22120), CType(NumericConstants.GetInt32(22124), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22128), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22132)))
        Me.fm_boton.Location = New System.Drawing.Point(NumericConstants.GetInt32(22136), NumericConstants.GetInt32(22140))
        Me.fm_boton.Name = StringTable.String_Encriptado(41510)
        Me.fm_boton.Size = New System.Drawing.Size(NumericConstants.GetInt32(22144), NumericConstants.GetInt32(22148))
        Me.fm_boton.TabIndex = NumericConstants.GetInt32(22152)
        Me.fm_boton.Visible = NumericConstants.GetInt32(22156) <> 0
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.Color.White
        Me.cmdCancelar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelar.FlatStyle = CType(NumericConstants.GetInt32(22160), System.Windows.Forms.FlatStyle)
        Me.cmdCancelar.Image = CType(resources.GetObject(StringTable.String_Encriptado(14930)), System.Drawing.Image)
        Me.cmdCancelar.ImeMode = CType(NumericConstants.GetInt32(22164), System.Windows.Forms.ImeMode)
        Me.cmdCancelar.Location = New System.Drawing.Point(NumericConstants.GetInt32(22168), NumericConstants.GetInt32(22172))
        Me.cmdCancelar.Name = StringTable.String_Encriptado(14965)
        Me.cmdCancelar.Size = New System.Drawing.Size(NumericConstants.GetInt32(22176), NumericConstants.GetInt32(22180))
        Me.cmdCancelar.TabIndex = NumericConstants.GetInt32(22184)
        Me.cmdCancelar.Text = StringTable.String_Encriptado(14988)
        Me.cmdCancelar.TextAlign = CType(NumericConstants.GetInt32(22188), System.Drawing.ContentAlignment)
        Me.cmdCancelar.TextImageRelation = CType(NumericConstants.GetInt32(22192), System.Windows.Forms.TextImageRelation)
        Me.cmdCancelar.UseVisualStyleBackColor = NumericConstants.GetInt32(22196) <> 0
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.White
        Me.cmdAceptar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAceptar.FlatStyle = CType(NumericConstants.GetInt32(22200), System.Windows.Forms.FlatStyle)
        Me.cmdAceptar.Image = CType(resources.GetObject(StringTable.String_Encriptado(14861)), System.Drawing.Image)
        Me.cmdAceptar.ImeMode = CType(NumericConstants.GetInt32(22204), System.Windows.Forms.ImeMode)
        Me.cmdAceptar.Location = New System.Drawing.Point(NumericConstants.GetInt32(22208), NumericConstants.GetInt32(22212))
        Me.cmdAceptar.Name = StringTable.String_Encriptado(14894)
        Me.cmdAceptar.Size = New System.Drawing.Size(NumericConstants.GetInt32(22216), NumericConstants.GetInt32(22220))
        Me.cmdAceptar.TabIndex = NumericConstants.GetInt32(22224)
        Me.cmdAceptar.Text = StringTable.String_Encriptado(14915)
        Me.cmdAceptar.TextAlign = CType(NumericConstants.GetInt32(22228), System.Drawing.ContentAlignment)
        Me.cmdAceptar.TextImageRelation = CType(NumericConstants.GetInt32(22232), System.Windows.Forms.TextImageRelation)
        Me.cmdAceptar.UseVisualStyleBackColor = NumericConstants.GetInt32(22236) <> 0
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyuda.FlatStyle = CType(NumericConstants.GetInt32(22240), System.Windows.Forms.FlatStyle)
        Me.cmdAyuda.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(22244), CType(NumericConstants.GetInt32(22248), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22252), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22256)))
        Me.cmdAyuda.Image = CType(resources.GetObject(StringTable.String_Encriptado(41527)), System.Drawing.Image)
        Me.cmdAyuda.ImeMode = CType(NumericConstants.GetInt32(22260), System.Windows.Forms.ImeMode)
        Me.cmdAyuda.Location = New System.Drawing.Point(NumericConstants.GetInt32(22264), NumericConstants.GetInt32(22268))
        Me.cmdAyuda.Name = StringTable.String_Encriptado(18735)
        Me.cmdAyuda.Size = New System.Drawing.Size(NumericConstants.GetInt32(22272), NumericConstants.GetInt32(22276))
        Me.cmdAyuda.TabIndex = NumericConstants.GetInt32(22280)
        Me.cmdAyuda.Text = StringTable.String_Encriptado(41556)
        Me.cmdAyuda.TextAlign = CType(NumericConstants.GetInt32(22284), System.Drawing.ContentAlignment)
        Me.cmdAyuda.TextImageRelation = CType(NumericConstants.GetInt32(22288), System.Windows.Forms.TextImageRelation)
        Me.cmdAyuda.UseVisualStyleBackColor = NumericConstants.GetInt32(22292) <> 0
        Me.cmdAyuda.Visible = NumericConstants.GetInt32(22296) <> 0
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Salir.FlatStyle = CType(NumericConstants.GetInt32(22300), System.Windows.Forms.FlatStyle)
        Me.cmd_Salir.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(22304), CType(NumericConstants.GetInt32(22308), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22312), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22316)))
        Me.cmd_Salir.Image = CType(resources.GetObject(StringTable.String_Encriptado(1415)), System.Drawing.Image)
        Me.cmd_Salir.ImeMode = CType(NumericConstants.GetInt32(22320), System.Windows.Forms.ImeMode)
        Me.cmd_Salir.Location = New System.Drawing.Point(NumericConstants.GetInt32(22324), NumericConstants.GetInt32(22328))
        Me.cmd_Salir.Name = StringTable.String_Encriptado(1446)
        Me.cmd_Salir.Size = New System.Drawing.Size(NumericConstants.GetInt32(22332), NumericConstants.GetInt32(22336))
        Me.cmd_Salir.TabIndex = NumericConstants.GetInt32(22340)
        Me.cmd_Salir.Text = StringTable.String_Encriptado(1465)
        Me.cmd_Salir.TextAlign = CType(NumericConstants.GetInt32(22344), System.Drawing.ContentAlignment)
        Me.cmd_Salir.TextImageRelation = CType(NumericConstants.GetInt32(22348), System.Windows.Forms.TextImageRelation)
        Me.cmd_Salir.UseVisualStyleBackColor = NumericConstants.GetInt32(22352) <> 0
        '
        'cmdEliminar
        '
        Me.cmdEliminar.BackColor = System.Drawing.Color.White
        Me.cmdEliminar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEliminar.FlatStyle = CType(NumericConstants.GetInt32(22356), System.Windows.Forms.FlatStyle)
        Me.cmdEliminar.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(22360), CType(NumericConstants.GetInt32(22364), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22368), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22372)))
        Me.cmdEliminar.Image = CType(resources.GetObject(StringTable.String_Encriptado(1801)), System.Drawing.Image)
        Me.cmdEliminar.ImageAlign = CType(NumericConstants.GetInt32(22376), System.Drawing.ContentAlignment)
        Me.cmdEliminar.ImeMode = CType(NumericConstants.GetInt32(22380), System.Windows.Forms.ImeMode)
        Me.cmdEliminar.Location = New System.Drawing.Point(NumericConstants.GetInt32(22384), NumericConstants.GetInt32(22388))
        Me.cmdEliminar.Name = StringTable.String_Encriptado(1836)
        Me.cmdEliminar.Size = New System.Drawing.Size(NumericConstants.GetInt32(22392), NumericConstants.GetInt32(22396))
        Me.cmdEliminar.TabIndex = NumericConstants.GetInt32(22400)
        Me.cmdEliminar.Text = StringTable.String_Encriptado(41567)
        Me.cmdEliminar.TextAlign = CType(NumericConstants.GetInt32(22404), System.Drawing.ContentAlignment)
        Me.cmdEliminar.TextImageRelation = CType(NumericConstants.GetInt32(22408), System.Windows.Forms.TextImageRelation)
        Me.cmdEliminar.UseVisualStyleBackColor = NumericConstants.GetInt32(22412) <> 0
        Me.cmdEliminar.Visible = NumericConstants.GetInt32(22416) <> 0
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = CType(NumericConstants.GetInt32(22420), System.Windows.Forms.FlatStyle)
        Me.cmdYoutube.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(22424), CType(NumericConstants.GetInt32(22428), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22432), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22436)))
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject(StringTable.String_Encriptado(41584)), System.Drawing.Image)
        Me.cmdYoutube.Location = New System.Drawing.Point(NumericConstants.GetInt32(22440), NumericConstants.GetInt32(22444))
        Me.cmdYoutube.Name = StringTable.String_Encriptado(18752)
        Me.cmdYoutube.Size = New System.Drawing.Size(NumericConstants.GetInt32(22448), NumericConstants.GetInt32(22452))
        Me.cmdYoutube.TabIndex = NumericConstants.GetInt32(22456)
        Me.cmdYoutube.UseVisualStyleBackColor = NumericConstants.GetInt32(22460) <> 0
        Me.cmdYoutube.Visible = NumericConstants.GetInt32(22464) <> 0
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(NumericConstants.GetInt32(22468), NumericConstants.GetInt32(22472), NumericConstants.GetInt32(22476))
        Me.frHijo.Controls.Add(Me.fr_AltaImpresora)
        Me.frHijo.Controls.Add(Me.frSeleccion)
        Me.frHijo.Location = New System.Drawing.Point(NumericConstants.GetInt32(22480), NumericConstants.GetInt32(22484))
        Me.frHijo.Name = StringTable.String_Encriptado(2105)
        Me.frHijo.Size = New System.Drawing.Size(NumericConstants.GetInt32(22488), NumericConstants.GetInt32(22492))
        Me.frHijo.TabIndex = NumericConstants.GetInt32(22496)
        '
        'fr_AltaImpresora
        '
        Me.fr_AltaImpresora.BackColor = System.Drawing.Color.FromArgb(NumericConstants.GetInt32(22500), NumericConstants.GetInt32(22504), NumericConstants.GetInt32(22508))
        Me.fr_AltaImpresora.Controls.Add(Me.Label2)
        Me.fr_AltaImpresora.Controls.Add(Me.lblTitAlta)
        Me.fr_AltaImpresora.Controls.Add(Me.Label8)
        Me.fr_AltaImpresora.Controls.Add(Me.Panel4)
        Me.fr_AltaImpresora.Controls.Add(Me.frTipo)
        Me.fr_AltaImpresora.Controls.Add(Me.frModelo)
        Me.fr_AltaImpresora.Controls.Add(Me.txtImpresora)
        Me.fr_AltaImpresora.Controls.Add(Me.Label4)
        Me.fr_AltaImpresora.Controls.Add(Me.lb_Impresoras)
        Me.fr_AltaImpresora.Controls.Add(Me.Label3)
        Me.fr_AltaImpresora.Controls.Add(Me.lblTit)
        Me.fr_AltaImpresora.Location = New System.Drawing.Point(NumericConstants.GetInt32(22512), NumericConstants.GetInt32(22516))
        Me.fr_AltaImpresora.Name = StringTable.String_Encriptado(41617)
        Me.fr_AltaImpresora.Size = New System.Drawing.Size(NumericConstants.GetInt32(22520), NumericConstants.GetInt32(22524))
        Me.fr_AltaImpresora.TabIndex = NumericConstants.GetInt32(22528)
        Me.fr_AltaImpresora.Visible = NumericConstants.GetInt32(22532) <> 0
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(22536), CType(NumericConstants.GetInt32(22540), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22544), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22548)))
        Me.Label2.Location = New System.Drawing.Point(NumericConstants.GetInt32(22552), NumericConstants.GetInt32(22556))
        Me.Label2.Name = StringTable.String_Encriptado(6067)
        Me.Label2.Size = New System.Drawing.Size(NumericConstants.GetInt32(22560), NumericConstants.GetInt32(22564))
        Me.Label2.TabIndex = NumericConstants.GetInt32(22568)
        Me.Label2.Text = StringTable.String_Encriptado(41650)
        Me.Label2.Visible = NumericConstants.GetInt32(22572) <> 0
        '
        'lblTitAlta
        '
        Me.lblTitAlta.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(22576), CType(NumericConstants.GetInt32(22580), System.Drawing.FontStyle))
        Me.lblTitAlta.ForeColor = System.Drawing.Color.Black
        Me.lblTitAlta.ImeMode = CType(NumericConstants.GetInt32(22584), System.Windows.Forms.ImeMode)
        Me.lblTitAlta.Location = New System.Drawing.Point(NumericConstants.GetInt32(22588), NumericConstants.GetInt32(22592))
        Me.lblTitAlta.Name = StringTable.String_Encriptado(41984)
        Me.lblTitAlta.Size = New System.Drawing.Size(NumericConstants.GetInt32(22596), NumericConstants.GetInt32(22600))
        Me.lblTitAlta.TabIndex = NumericConstants.GetInt32(22604)
        Me.lblTitAlta.Text = StringTable.String_Encriptado(42005)
        Me.lblTitAlta.TextAlign = CType(NumericConstants.GetInt32(22608), System.Drawing.ContentAlignment)
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(22612), CType(NumericConstants.GetInt32(22616), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22620), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22624)))
        Me.Label8.Location = New System.Drawing.Point(NumericConstants.GetInt32(22628), NumericConstants.GetInt32(22632))
        Me.Label8.Name = StringTable.String_Encriptado(18223)
        Me.Label8.Size = New System.Drawing.Size(NumericConstants.GetInt32(22636), NumericConstants.GetInt32(22640))
        Me.Label8.TabIndex = NumericConstants.GetInt32(22644)
        Me.Label8.Text = StringTable.String_Encriptado(42048)
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel4.Controls.Add(Me.cbTipoLetra)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Location = New System.Drawing.Point(NumericConstants.GetInt32(22648), NumericConstants.GetInt32(22652))
        Me.Panel4.Name = StringTable.String_Encriptado(8173)
        Me.Panel4.Size = New System.Drawing.Size(NumericConstants.GetInt32(22656), NumericConstants.GetInt32(22660))
        Me.Panel4.TabIndex = NumericConstants.GetInt32(22664)
        Me.Panel4.Visible = NumericConstants.GetInt32(22668) <> 0
        '
        'cbTipoLetra
        '
        Me.cbTipoLetra.FlatStyle = CType(NumericConstants.GetInt32(22672), System.Windows.Forms.FlatStyle)
        Me.cbTipoLetra.FormattingEnabled = NumericConstants.GetInt32(22676) <> 0
        Me.cbTipoLetra.Location = New System.Drawing.Point(NumericConstants.GetInt32(22680), NumericConstants.GetInt32(22684))
        Me.cbTipoLetra.Name = StringTable.String_Encriptado(42278)
        Me.cbTipoLetra.Size = New System.Drawing.Size(NumericConstants.GetInt32(22688), NumericConstants.GetInt32(22692))
        Me.cbTipoLetra.TabIndex = NumericConstants.GetInt32(22696)
        '
        'Label7
        '
        Me.Label7.AutoSize = NumericConstants.GetInt32(22700) <> 0
        Me.Label7.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(22704), CType(NumericConstants.GetInt32(22708), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22712), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22716)))
        Me.Label7.Location = New System.Drawing.Point(NumericConstants.GetInt32(22720), NumericConstants.GetInt32(22724))
        Me.Label7.Name = StringTable.String_Encriptado(18253)
        Me.Label7.Size = New System.Drawing.Size(NumericConstants.GetInt32(22728), NumericConstants.GetInt32(22732))
        Me.Label7.TabIndex = NumericConstants.GetInt32(22736)
        Me.Label7.Text = StringTable.String_Encriptado(42301)
        '
        'frTipo
        '
        Me.frTipo.BackColor = System.Drawing.Color.Gainsboro
        Me.frTipo.Controls.Add(Me.cmdMatricial)
        Me.frTipo.Controls.Add(Me.cmdTermica)
        Me.frTipo.Controls.Add(Me.Label6)
        Me.frTipo.Location = New System.Drawing.Point(NumericConstants.GetInt32(22740), NumericConstants.GetInt32(22744))
        Me.frTipo.Name = StringTable.String_Encriptado(42330)
        Me.frTipo.Size = New System.Drawing.Size(NumericConstants.GetInt32(22748), NumericConstants.GetInt32(22752))
        Me.frTipo.TabIndex = NumericConstants.GetInt32(22756)
        Me.frTipo.Visible = NumericConstants.GetInt32(22760) <> 0
        '
        'cmdMatricial
        '
        Me.cmdMatricial.FlatStyle = CType(NumericConstants.GetInt32(22764), System.Windows.Forms.FlatStyle)
        Me.cmdMatricial.Location = New System.Drawing.Point(NumericConstants.GetInt32(22768), NumericConstants.GetInt32(22772))
        Me.cmdMatricial.Name = StringTable.String_Encriptado(42343)
        Me.cmdMatricial.Size = New System.Drawing.Size(NumericConstants.GetInt32(22776), NumericConstants.GetInt32(22780))
        Me.cmdMatricial.TabIndex = NumericConstants.GetInt32(22784)
        Me.cmdMatricial.Text = StringTable.String_Encriptado(42368)
        Me.cmdMatricial.UseVisualStyleBackColor = NumericConstants.GetInt32(22788) <> 0
        '
        'cmdTermica
        '
        Me.cmdTermica.FlatStyle = CType(NumericConstants.GetInt32(22792), System.Windows.Forms.FlatStyle)
        Me.cmdTermica.Location = New System.Drawing.Point(NumericConstants.GetInt32(22796), NumericConstants.GetInt32(22800))
        Me.cmdTermica.Name = StringTable.String_Encriptado(42387)
        Me.cmdTermica.Size = New System.Drawing.Size(NumericConstants.GetInt32(22804), NumericConstants.GetInt32(22808))
        Me.cmdTermica.TabIndex = NumericConstants.GetInt32(22812)
        Me.cmdTermica.Text = StringTable.String_Encriptado(42408)
        Me.cmdTermica.UseVisualStyleBackColor = NumericConstants.GetInt32(22816) <> 0
        '
        'Label6
        '
        Me.Label6.AutoSize = NumericConstants.GetInt32(22820) <> 0
        Me.Label6.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(22824), CType(NumericConstants.GetInt32(22828), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22832), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22836)))
        Me.Label6.Location = New System.Drawing.Point(NumericConstants.GetInt32(22840), NumericConstants.GetInt32(22844))
        Me.Label6.Name = StringTable.String_Encriptado(18283)
        Me.Label6.Size = New System.Drawing.Size(NumericConstants.GetInt32(22848), NumericConstants.GetInt32(22852))
        Me.Label6.TabIndex = NumericConstants.GetInt32(22856)
        Me.Label6.Text = StringTable.String_Encriptado(42423)
        '
        'frModelo
        '
        Me.frModelo.BackColor = System.Drawing.Color.Gainsboro
        Me.frModelo.Controls.Add(Me.cmdOtros)
        Me.frModelo.Controls.Add(Me.cmdSamsung)
        Me.frModelo.Controls.Add(Me.cmdEpson)
        Me.frModelo.Controls.Add(Me.Label5)
        Me.frModelo.Location = New System.Drawing.Point(NumericConstants.GetInt32(22860), NumericConstants.GetInt32(22864))
        Me.frModelo.Name = StringTable.String_Encriptado(42480)
        Me.frModelo.Size = New System.Drawing.Size(NumericConstants.GetInt32(22868), NumericConstants.GetInt32(22872))
        Me.frModelo.TabIndex = NumericConstants.GetInt32(22876)
        Me.frModelo.Visible = NumericConstants.GetInt32(22880) <> 0
        '
        'cmdOtros
        '
        Me.cmdOtros.FlatStyle = CType(NumericConstants.GetInt32(22884), System.Windows.Forms.FlatStyle)
        Me.cmdOtros.Location = New System.Drawing.Point(NumericConstants.GetInt32(22888), NumericConstants.GetInt32(22892))
        Me.cmdOtros.Name = StringTable.String_Encriptado(42497)
        Me.cmdOtros.Size = New System.Drawing.Size(NumericConstants.GetInt32(22896), NumericConstants.GetInt32(22900))
        Me.cmdOtros.TabIndex = NumericConstants.GetInt32(22904)
        Me.cmdOtros.Text = StringTable.String_Encriptado(42514)
        Me.cmdOtros.UseVisualStyleBackColor = NumericConstants.GetInt32(22908) <> 0
        '
        'cmdSamsung
        '
        Me.cmdSamsung.FlatStyle = CType(NumericConstants.GetInt32(22912), System.Windows.Forms.FlatStyle)
        Me.cmdSamsung.Location = New System.Drawing.Point(NumericConstants.GetInt32(22916), NumericConstants.GetInt32(22920))
        Me.cmdSamsung.Name = StringTable.String_Encriptado(42543)
        Me.cmdSamsung.Size = New System.Drawing.Size(NumericConstants.GetInt32(22924), NumericConstants.GetInt32(22928))
        Me.cmdSamsung.TabIndex = NumericConstants.GetInt32(22932)
        Me.cmdSamsung.Text = StringTable.String_Encriptado(21519)
        Me.cmdSamsung.UseVisualStyleBackColor = NumericConstants.GetInt32(22936) <> 0
        '
        'cmdEpson
        '
        Me.cmdEpson.FlatStyle = CType(NumericConstants.GetInt32(22940), System.Windows.Forms.FlatStyle)
        Me.cmdEpson.Location = New System.Drawing.Point(NumericConstants.GetInt32(22944), NumericConstants.GetInt32(22948))
        Me.cmdEpson.Name = StringTable.String_Encriptado(42564)
        Me.cmdEpson.Size = New System.Drawing.Size(NumericConstants.GetInt32(22952), NumericConstants.GetInt32(22956))
        Me.cmdEpson.TabIndex = NumericConstants.GetInt32(22960)
        Me.cmdEpson.Text = StringTable.String_Encriptado(20386)
        Me.cmdEpson.UseVisualStyleBackColor = NumericConstants.GetInt32(22964) <> 0
        '
        'Label5
        '
        Me.Label5.AutoSize = NumericConstants.GetInt32(22968) <> 0
        Me.Label5.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(22972), CType(NumericConstants.GetInt32(22976), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22980), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22984)))
        Me.Label5.Location = New System.Drawing.Point(NumericConstants.GetInt32(22988), NumericConstants.GetInt32(22992))
        Me.Label5.Name = StringTable.String_Encriptado(7290)
        Me.Label5.Size = New System.Drawing.Size(NumericConstants.GetInt32(22996), NumericConstants.GetInt32(23000))
        Me.Label5.TabIndex = NumericConstants.GetInt32(23004)
        Me.Label5.Text = StringTable.String_Encriptado(42581)
        '
        'txtImpresora
        '
        Me.txtImpresora.BorderStyle = CType(NumericConstants.GetInt32(23008), System.Windows.Forms.BorderStyle)
        Me.txtImpresora.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(23012), CType(NumericConstants.GetInt32(23016), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(23020), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(23024)))
        Me.txtImpresora.Location = New System.Drawing.Point(NumericConstants.GetInt32(23028), NumericConstants.GetInt32(23032))
        Me.txtImpresora.Name = StringTable.String_Encriptado(42648)
        Me.txtImpresora.ReadOnly = NumericConstants.GetInt32(23036) <> 0
        Me.txtImpresora.Size = New System.Drawing.Size(NumericConstants.GetInt32(23040), NumericConstants.GetInt32(23044))
        Me.txtImpresora.TabIndex = NumericConstants.GetInt32(23048)
        '
        'Label4
        '
        Me.Label4.AutoSize = NumericConstants.GetInt32(23052) <> 0
        Me.Label4.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(23056), CType(NumericConstants.GetInt32(23060), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(23064), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(23068)))
        Me.Label4.Location = New System.Drawing.Point(NumericConstants.GetInt32(23072), NumericConstants.GetInt32(23076))
        Me.Label4.Name = StringTable.String_Encriptado(7679)
        Me.Label4.Size = New System.Drawing.Size(NumericConstants.GetInt32(23080), NumericConstants.GetInt32(23084))
        Me.Label4.TabIndex = NumericConstants.GetInt32(23088)
        Me.Label4.Text = StringTable.String_Encriptado(42673)
        '
        'lb_Impresoras
        '
        Me.lb_Impresoras.BorderStyle = CType(NumericConstants.GetInt32(23092), System.Windows.Forms.BorderStyle)
        Me.lb_Impresoras.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(23096), CType(NumericConstants.GetInt32(23100), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(23104), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(23108)))
        Me.lb_Impresoras.FormattingEnabled = NumericConstants.GetInt32(23112) <> 0
        Me.lb_Impresoras.ItemHeight = NumericConstants.GetInt32(23116)
        Me.lb_Impresoras.Location = New System.Drawing.Point(NumericConstants.GetInt32(23120), NumericConstants.GetInt32(23124))
        Me.lb_Impresoras.Name = StringTable.String_Encriptado(42712)
        Me.lb_Impresoras.Size = New System.Drawing.Size(NumericConstants.GetInt32(23128), NumericConstants.GetInt32(23132))
        Me.lb_Impresoras.TabIndex = NumericConstants.GetInt32(23136)
        '
        'Label3
        '
        Me.Label3.AutoSize = NumericConstants.GetInt32(23140) <> 0
        Me.Label3.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(23144), CType(NumericConstants.GetInt32(23148), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(23152), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(23156)))
        Me.Label3.Location = New System.Drawing.Point(NumericConstants.GetInt32(23160), NumericConstants.GetInt32(23164))
        Me.Label3.Name = StringTable.String_Encriptado(6105)
        Me.Label3.Size = New System.Drawing.Size(NumericConstants.GetInt32(23168), NumericConstants.GetInt32(23172))
        Me.Label3.TabIndex = NumericConstants.GetInt32(23176)
        Me.Label3.Text = StringTable.String_Encriptado(42739)
        '
        'lblTit
        '
        Me.lblTit.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(23180), CType(NumericConstants.GetInt32(23184), System.Drawing.FontStyle))
        Me.lblTit.ForeColor = System.Drawing.Color.Black
        Me.lblTit.ImeMode = CType(NumericConstants.GetInt32(23188), System.Windows.Forms.ImeMode)
        Me.lblTit.Location = New System.Drawing.Point(NumericConstants.GetInt32(23192), NumericConstants.GetInt32(23196))
        Me.lblTit.Name = StringTable.String_Encriptado(42873)
        Me.lblTit.Size = New System.Drawing.Size(NumericConstants.GetInt32(23200), NumericConstants.GetInt32(23204))
        Me.lblTit.TabIndex = NumericConstants.GetInt32(23208)
        Me.lblTit.Text = StringTable.String_Encriptado(42005)
        Me.lblTit.TextAlign = CType(NumericConstants.GetInt32(23212), System.Drawing.ContentAlignment)
        '
        'frSeleccion
        '
        Me.frSeleccion.BackColor = System.Drawing.Color.FromArgb(NumericConstants.GetInt32(23216), NumericConstants.GetInt32(23220), NumericConstants.GetInt32(23224))
        Me.frSeleccion.Controls.Add(Me.Panel1)
        Me.frSeleccion.Location = New System.Drawing.Point(NumericConstants.GetInt32(23228), NumericConstants.GetInt32(23232))
        Me.frSeleccion.Name = StringTable.String_Encriptado(42886)
        Me.frSeleccion.Size = New System.Drawing.Size(NumericConstants.GetInt32(23236), NumericConstants.GetInt32(23240))
        Me.frSeleccion.TabIndex = NumericConstants.GetInt32(23244)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(NumericConstants.GetInt32(23248), NumericConstants.GetInt32(23252), NumericConstants.GetInt32(23256))
        Me.Panel1.Controls.Add(Me.cmdEtiquetas)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cmdListados)
        Me.Panel1.Controls.Add(Me.cmdTickets)
        Me.Panel1.Location = New System.Drawing.Point(NumericConstants.GetInt32(23260), NumericConstants.GetInt32(23264))
        Me.Panel1.Name = StringTable.String_Encriptado(6377)
        Me.Panel1.Size = New System.Drawing.Size(NumericConstants.GetInt32(23268), NumericConstants.GetInt32(23272))
        Me.Panel1.TabIndex = NumericConstants.GetInt32(23276)
        '
        'cmdEtiquetas
        '
        Me.cmdEtiquetas.BackColor = System.Drawing.Color.White
        Me.cmdEtiquetas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEtiquetas.FlatStyle = CType(NumericConstants.GetInt32(23280), System.Windows.Forms.FlatStyle)
        Me.cmdEtiquetas.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(23284))
        Me.cmdEtiquetas.Image = CType(resources.GetObject(StringTable.String_Encriptado(42909)), System.Drawing.Image)
        Me.cmdEtiquetas.ImageAlign = CType(NumericConstants.GetInt32(23288), System.Drawing.ContentAlignment)
        Me.cmdEtiquetas.ImeMode = CType(NumericConstants.GetInt32(23292), System.Windows.Forms.ImeMode)
        Me.cmdEtiquetas.Location = New System.Drawing.Point(NumericConstants.GetInt32(23296), NumericConstants.GetInt32(23300))
        Me.cmdEtiquetas.Name = StringTable.String_Encriptado(42946)
        Me.cmdEtiquetas.Size = New System.Drawing.Size(NumericConstants.GetInt32(23304), NumericConstants.GetInt32(23308))
        Me.cmdEtiquetas.TabIndex = NumericConstants.GetInt32(23312)
        Me.cmdEtiquetas.Text = StringTable.String_Encriptado(42971)
        Me.cmdEtiquetas.TextAlign = CType(NumericConstants.GetInt32(23316), System.Drawing.ContentAlignment)
        Me.cmdEtiquetas.TextImageRelation = CType(NumericConstants.GetInt32(23320), System.Windows.Forms.TextImageRelation)
        Me.cmdEtiquetas.UseVisualStyleBackColor = NumericConstants.GetInt32(23324) <> 0
        Me.cmdEtiquetas.Visible = NumericConstants.GetInt32(23328) <> 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(23332), CType(NumericConstants.GetInt32(23336), System.Drawing.FontStyle))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.ImeMode = CType(NumericConstants.GetInt32(23340), System.Windows.Forms.ImeMode)
        Me.Label1.Location = New System.Drawing.Point(NumericConstants.GetInt32(23344), NumericConstants.GetInt32(23348))
        Me.Label1.Name = StringTable.String_Encriptado(1347)
        Me.Label1.Size = New System.Drawing.Size(NumericConstants.GetInt32(23352), NumericConstants.GetInt32(23356))
        Me.Label1.TabIndex = NumericConstants.GetInt32(23360)
        Me.Label1.Text = StringTable.String_Encriptado(43060)
        Me.Label1.TextAlign = CType(NumericConstants.GetInt32(23364), System.Drawing.ContentAlignment)
        '
        'cmdListados
        '
        Me.cmdListados.BackColor = System.Drawing.Color.White
        Me.cmdListados.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdListados.FlatStyle = CType(NumericConstants.GetInt32(23368), System.Windows.Forms.FlatStyle)
        Me.cmdListados.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(23372))
        Me.cmdListados.Image = CType(resources.GetObject(StringTable.String_Encriptado(43125)), System.Drawing.Image)
        Me.cmdListados.ImageAlign = CType(NumericConstants.GetInt32(23376), System.Drawing.ContentAlignment)
        Me.cmdListados.ImeMode = CType(NumericConstants.GetInt32(23380), System.Windows.Forms.ImeMode)
        Me.cmdListados.Location = New System.Drawing.Point(NumericConstants.GetInt32(23384), NumericConstants.GetInt32(23388))
        Me.cmdListados.Name = StringTable.String_Encriptado(43160)
        Me.cmdListados.Size = New System.Drawing.Size(NumericConstants.GetInt32(23392), NumericConstants.GetInt32(23396))
        Me.cmdListados.TabIndex = NumericConstants.GetInt32(23400)
        Me.cmdListados.Text = StringTable.String_Encriptado(43183)
        Me.cmdListados.TextAlign = CType(NumericConstants.GetInt32(23404), System.Drawing.ContentAlignment)
        Me.cmdListados.UseVisualStyleBackColor = NumericConstants.GetInt32(23408) <> 0
        '
        'cmdTickets
        '
        Me.cmdTickets.BackColor = System.Drawing.Color.White
        Me.cmdTickets.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdTickets.FlatStyle = CType(NumericConstants.GetInt32(23412), System.Windows.Forms.FlatStyle)
        Me.cmdTickets.Font = New System.Drawing.Font(StringTable.String_Encriptado(101), NumericConstants.GetSingle(23416))
        Me.cmdTickets.Image = CType(resources.GetObject(StringTable.String_Encriptado(43230)), System.Drawing.Image)
        Me.cmdTickets.ImageAlign = CType(NumericConstants.GetInt32(23420), System.Drawing.ContentAlignment)
        Me.cmdTickets.ImeMode = CType(NumericConstants.GetInt32(23424), System.Windows.Forms.ImeMode)
        Me.cmdTickets.Location = New System.Drawing.Point(NumericConstants.GetInt32(23428), NumericConstants.GetInt32(23432))
        Me.cmdTickets.Name = StringTable.String_Encriptado(43263)
        Me.cmdTickets.Size = New System.Drawing.Size(NumericConstants.GetInt32(23436), NumericConstants.GetInt32(23440))
        Me.cmdTickets.TabIndex = NumericConstants.GetInt32(23444)
        Me.cmdTickets.Text = StringTable.String_Encriptado(43284)
        Me.cmdTickets.TextAlign = CType(NumericConstants.GetInt32(23448), System.Drawing.ContentAlignment)
        Me.cmdTickets.UseVisualStyleBackColor = NumericConstants.GetInt32(23452) <> 0
        '
        'frm_Impresoras
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(NumericConstants.GetSingle(23456), NumericConstants.GetSingle(23460))
        Me.AutoScaleMode = CType(NumericConstants.GetInt32(23464), System.Windows.Forms.AutoScaleMode)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(NumericConstants.GetInt32(23468), NumericConstants.GetInt32(23472))
        Me.Controls.Add(Me.fr_botones)
        Me.Controls.Add(Me.frHijo)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Icon = CType(resources.GetObject(StringTable.String_Encriptado(6799)), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(NumericConstants.GetInt32(23476), NumericConstants.GetInt32(23480))
        Me.Name = StringTable.String_Encriptado(43329)
        Me.StartPosition = CType(NumericConstants.GetInt32(23484), System.Windows.Forms.FormStartPosition)
        Me.Text = StringTable.String_Encriptado(2084)
        Me.WindowState = CType(NumericConstants.GetInt32(23488), System.Windows.Forms.FormWindowState)
        Me.fr_cabecera.ResumeLayout(NumericConstants.GetInt32(23492) <> 0)
        Me.fr_cabecera.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fr_botones.ResumeLayout(NumericConstants.GetInt32(23496) <> 0)
        Me.fm_boton.ResumeLayout(NumericConstants.GetInt32(23500) <> 0)
        Me.frHijo.ResumeLayout(NumericConstants.GetInt32(23504) <> 0)
        Me.fr_AltaImpresora.ResumeLayout(NumericConstants.GetInt32(23508) <> 0)
        Me.fr_AltaImpresora.PerformLayout()
        Me.Panel4.ResumeLayout(NumericConstants.GetInt32(23512) <> 0)
        Me.Panel4.PerformLayout()
        Me.frTipo.ResumeLayout(NumericConstants.GetInt32(23516) <> 0)
        Me.frTipo.PerformLayout()
        Me.frModelo.ResumeLayout(NumericConstants.GetInt32(23520) <> 0)
        Me.frModelo.PerformLayout()
        Me.frSeleccion.ResumeLayout(NumericConstants.GetInt32(23524) <> 0)
        Me.Panel1.ResumeLayout(NumericConstants.GetInt32(23528) <> 0)
        Me.ResumeLayout(NumericConstants.GetInt32(23532) <> 0)

    End Sub

    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents fm_boton As System.Windows.Forms.Panel
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents cmdEliminar As System.Windows.Forms.Button
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents fr_AltaImpresora As System.Windows.Forms.Panel
    Friend WithEvents lblTitAlta As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents cbTipoLetra As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents frTipo As System.Windows.Forms.Panel
    Friend WithEvents cmdMatricial As System.Windows.Forms.Button
    Friend WithEvents cmdTermica As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents frModelo As System.Windows.Forms.Panel
    Friend WithEvents cmdOtros As System.Windows.Forms.Button
    Friend WithEvents cmdSamsung As System.Windows.Forms.Button
    Friend WithEvents cmdEpson As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtImpresora As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lb_Impresoras As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTit As System.Windows.Forms.Label
    Friend WithEvents frSeleccion As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdEtiquetas As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdListados As System.Windows.Forms.Button
    Friend WithEvents cmdTickets As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button
End Class
