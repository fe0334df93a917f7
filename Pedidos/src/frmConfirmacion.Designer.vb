Imports OrderDispatch

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfirmacion
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfirmacion))
        Me.fr_botones = New System.Windows.Forms.Panel
        Me.fr_cabecera = New System.Windows.Forms.Panel
        Me.lblTitulo = New System.Windows.Forms.Label
        Me.frBorrar = New System.Windows.Forms.Panel
        Me.frCerrarPedido = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label24 = New System.Windows.Forms.Label
        Me.frEliminarPago = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.frEnvio = New System.Windows.Forms.Panel
        Me.lblEmail = New System.Windows.Forms.Label
        Me.lblDestinatario = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdEnviar = New System.Windows.Forms.Button
        Me.cmdCancelar = New System.Windows.Forms.Button
        Me.lblNumPedidoBorrar = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.fr_cabecera.SuspendLayout()
        Me.frBorrar.SuspendLayout()
        Me.frCerrarPedido.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.frEliminarPago.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.frEnvio.SuspendLayout()
        Me.SuspendLayout()
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(BinaryDataReader.ReadInt32(4), BinaryDataReader.ReadInt32(8), BinaryDataReader.ReadInt32(12))
        Me.fr_botones.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(16), BinaryDataReader.ReadInt32(20))
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(24), BinaryDataReader.ReadInt32(28))
        Me.fr_botones.TabIndex = BinaryDataReader.ReadInt32(32)
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.Color.FromArgb(BinaryDataReader.ReadInt32(36), BinaryDataReader.ReadInt32(40), BinaryDataReader.ReadInt32(44))
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(48), BinaryDataReader.ReadInt32(52))
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(56), BinaryDataReader.ReadInt32(60))
        Me.fr_cabecera.TabIndex = BinaryDataReader.ReadInt32(64)
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(68))
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = CType(BinaryDataReader.ReadInt32(72), System.Windows.Forms.ImeMode)
        Me.lblTitulo.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(76), BinaryDataReader.ReadInt32(80))
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(84), BinaryDataReader.ReadInt32(88))
        Me.lblTitulo.TabIndex = BinaryDataReader.ReadInt32(92)
        Me.lblTitulo.Text = "¿Borrar Pedido?"
        Me.lblTitulo.TextAlign = CType(BinaryDataReader.ReadInt32(96), System.Drawing.ContentAlignment)
        '
        'frBorrar
        '
        Me.frBorrar.BackColor = System.Drawing.Color.FromArgb(BinaryDataReader.ReadInt32(100), BinaryDataReader.ReadInt32(104), BinaryDataReader.ReadInt32(108))
        Me.frBorrar.Controls.Add(Me.frCerrarPedido)
        Me.frBorrar.Controls.Add(Me.frEliminarPago)
        Me.frBorrar.Controls.Add(Me.frEnvio)
        Me.frBorrar.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(112), BinaryDataReader.ReadInt32(116))
        Me.frBorrar.Name = "frBorrar"
        Me.frBorrar.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(120), BinaryDataReader.ReadInt32(124))
        Me.frBorrar.TabIndex = BinaryDataReader.ReadInt32(128)
        '
        'frCerrarPedido
        '
        Me.frCerrarPedido.BackColor = System.Drawing.Color.FromArgb(BinaryDataReader.ReadInt32(132), BinaryDataReader.ReadInt32(136), BinaryDataReader.ReadInt32(140))
        Me.frCerrarPedido.Controls.Add(Me.Panel3)
        Me.frCerrarPedido.Controls.Add(Me.Button3)
        Me.frCerrarPedido.Controls.Add(Me.Button4)
        Me.frCerrarPedido.Controls.Add(Me.Label24)
        Me.frCerrarPedido.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(144), BinaryDataReader.ReadInt32(148))
        Me.frCerrarPedido.Name = "frCerrarPedido"
        Me.frCerrarPedido.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(152), BinaryDataReader.ReadInt32(156))
        Me.frCerrarPedido.TabIndex = BinaryDataReader.ReadInt32(160)
        Me.frCerrarPedido.Visible = BinaryDataReader.ReadInt32(164) <> 0
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel3.Controls.Add(Me.Label21)
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.Label22)
        Me.Panel3.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(168), BinaryDataReader.ReadInt32(172))
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(176), BinaryDataReader.ReadInt32(180))
        Me.Panel3.TabIndex = BinaryDataReader.ReadInt32(184)
        '
        'Label21
        '
        Me.Label21.AutoSize = BinaryDataReader.ReadInt32(188) <> 0
        Me.Label21.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(192), CType(BinaryDataReader.ReadInt32(196), System.Drawing.FontStyle))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.ImeMode = CType(BinaryDataReader.ReadInt32(200), System.Windows.Forms.ImeMode)
        Me.Label21.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(204), BinaryDataReader.ReadInt32(208))
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(212), BinaryDataReader.ReadInt32(216))
        Me.Label21.TabIndex = BinaryDataReader.ReadInt32(220)
        Me.Label21.Text = "Label2"
        Me.Label21.TextAlign = CType(BinaryDataReader.ReadInt32(224), System.Drawing.ContentAlignment)
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(228), CType(BinaryDataReader.ReadInt32(232), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(236), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(240), Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.ImeMode = CType(BinaryDataReader.ReadInt32(244), System.Windows.Forms.ImeMode)
        Me.Label20.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(248), BinaryDataReader.ReadInt32(252))
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(256), BinaryDataReader.ReadInt32(260))
        Me.Label20.TabIndex = BinaryDataReader.ReadInt32(264)
        Me.Label20.Text = "Label3"
        Me.Label20.TextAlign = CType(BinaryDataReader.ReadInt32(268), System.Drawing.ContentAlignment)
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(272), CType(BinaryDataReader.ReadInt32(276), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(280), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(284), Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.ImeMode = CType(BinaryDataReader.ReadInt32(288), System.Windows.Forms.ImeMode)
        Me.Label13.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(292), BinaryDataReader.ReadInt32(296))
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(300), BinaryDataReader.ReadInt32(304))
        Me.Label13.TabIndex = BinaryDataReader.ReadInt32(308)
        Me.Label13.Text = "Nº Pedido:"
        '
        'Label12
        '
        Me.Label12.AutoSize = BinaryDataReader.ReadInt32(312) <> 0
        Me.Label12.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(316), CType(BinaryDataReader.ReadInt32(320), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(324), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(328), Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.ImeMode = CType(BinaryDataReader.ReadInt32(332), System.Windows.Forms.ImeMode)
        Me.Label12.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(336), BinaryDataReader.ReadInt32(340))
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(344), BinaryDataReader.ReadInt32(348))
        Me.Label12.TabIndex = BinaryDataReader.ReadInt32(352)
        Me.Label12.Text = "21"
        Me.Label12.TextAlign = CType(BinaryDataReader.ReadInt32(356), System.Drawing.ContentAlignment)
        '
        'Label22
        '
        Me.Label22.AutoSize = BinaryDataReader.ReadInt32(360) <> 0
        Me.Label22.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(364), CType(BinaryDataReader.ReadInt32(368), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(372), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(376), Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.ImeMode = CType(BinaryDataReader.ReadInt32(380), System.Windows.Forms.ImeMode)
        Me.Label22.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(384), BinaryDataReader.ReadInt32(388))
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(392), BinaryDataReader.ReadInt32(396))
        Me.Label22.TabIndex = BinaryDataReader.ReadInt32(400)
        Me.Label22.Text = "Pedido:"
        Me.Label22.TextAlign = CType(BinaryDataReader.ReadInt32(404), System.Drawing.ContentAlignment)
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = CType(BinaryDataReader.ReadInt32(408), System.Windows.Forms.FlatStyle)
        Me.Button3.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(412), CType(BinaryDataReader.ReadInt32(416), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(420), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(424), Byte))
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = CType(BinaryDataReader.ReadInt32(428), System.Drawing.ContentAlignment)
        Me.Button3.ImeMode = CType(BinaryDataReader.ReadInt32(432), System.Windows.Forms.ImeMode)
        Me.Button3.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(436), BinaryDataReader.ReadInt32(440))
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(444), BinaryDataReader.ReadInt32(448))
        Me.Button3.TabIndex = BinaryDataReader.ReadInt32(452)
        Me.Button3.Text = "Cerrar Pedido"
        Me.Button3.TextImageRelation = CType(BinaryDataReader.ReadInt32(456), System.Windows.Forms.TextImageRelation)
        Me.Button3.UseVisualStyleBackColor = BinaryDataReader.ReadInt32(460) <> 0
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.FlatStyle = CType(BinaryDataReader.ReadInt32(464), System.Windows.Forms.FlatStyle)
        Me.Button4.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(468), CType(BinaryDataReader.ReadInt32(472), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(476), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(480), Byte))
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImageAlign = CType(BinaryDataReader.ReadInt32(484), System.Drawing.ContentAlignment)
        Me.Button4.ImeMode = CType(BinaryDataReader.ReadInt32(488), System.Windows.Forms.ImeMode)
        Me.Button4.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(492), BinaryDataReader.ReadInt32(496))
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(500), BinaryDataReader.ReadInt32(504))
        Me.Button4.TabIndex = BinaryDataReader.ReadInt32(508)
        Me.Button4.Text = "Cancelar"
        Me.Button4.TextImageRelation = CType(BinaryDataReader.ReadInt32(512), System.Windows.Forms.TextImageRelation)
        Me.Button4.UseVisualStyleBackColor = BinaryDataReader.ReadInt32(516) <> 0
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(520), CType(BinaryDataReader.ReadInt32(524), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(528), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(532), Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.ImeMode = CType(BinaryDataReader.ReadInt32(536), System.Windows.Forms.ImeMode)
        Me.Label24.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(540), BinaryDataReader.ReadInt32(544))
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(548), BinaryDataReader.ReadInt32(552))
        Me.Label24.TabIndex = BinaryDataReader.ReadInt32(556)
        Me.Label24.Text = "¿Borrar Pago:"
        Me.Label24.TextAlign = CType(BinaryDataReader.ReadInt32(560), System.Drawing.ContentAlignment)
        '
        'frEliminarPago
        '
        Me.frEliminarPago.BackColor = System.Drawing.Color.FromArgb(BinaryDataReader.ReadInt32(564), BinaryDataReader.ReadInt32(568), BinaryDataReader.ReadInt32(572))
        Me.frEliminarPago.Controls.Add(Me.Panel1)
        Me.frEliminarPago.Controls.Add(Me.Button1)
        Me.frEliminarPago.Controls.Add(Me.Button2)
        Me.frEliminarPago.Controls.Add(Me.Label7)
        Me.frEliminarPago.Controls.Add(Me.Label8)
        Me.frEliminarPago.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(576), BinaryDataReader.ReadInt32(580))
        Me.frEliminarPago.Name = "frEliminarPago"
        Me.frEliminarPago.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(584), BinaryDataReader.ReadInt32(588))
        Me.frEliminarPago.TabIndex = BinaryDataReader.ReadInt32(592)
        Me.frEliminarPago.Visible = BinaryDataReader.ReadInt32(596) <> 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(600), BinaryDataReader.ReadInt32(604))
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(608), BinaryDataReader.ReadInt32(612))
        Me.Panel1.TabIndex = BinaryDataReader.ReadInt32(616)
        '
        'Label4
        '
        Me.Label4.AutoSize = BinaryDataReader.ReadInt32(620) <> 0
        Me.Label4.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(624), CType(BinaryDataReader.ReadInt32(628), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(632), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(636), Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.ImeMode = CType(BinaryDataReader.ReadInt32(640), System.Windows.Forms.ImeMode)
        Me.Label4.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(644), BinaryDataReader.ReadInt32(648))
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(652), BinaryDataReader.ReadInt32(656))
        Me.Label4.TabIndex = BinaryDataReader.ReadInt32(660)
        Me.Label4.Text = "21"
        Me.Label4.TextAlign = CType(BinaryDataReader.ReadInt32(664), System.Drawing.ContentAlignment)
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(668), CType(BinaryDataReader.ReadInt32(672), System.Drawing.FontStyle))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.ImeMode = CType(BinaryDataReader.ReadInt32(676), System.Windows.Forms.ImeMode)
        Me.Label10.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(680), BinaryDataReader.ReadInt32(684))
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(688), BinaryDataReader.ReadInt32(692))
        Me.Label10.TabIndex = BinaryDataReader.ReadInt32(696)
        Me.Label10.Text = "Label10"
        Me.Label10.TextAlign = CType(BinaryDataReader.ReadInt32(700), System.Drawing.ContentAlignment)
        '
        'Label11
        '
        Me.Label11.AutoSize = BinaryDataReader.ReadInt32(704) <> 0
        Me.Label11.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(708), CType(BinaryDataReader.ReadInt32(712), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(716), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(720), Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.ImeMode = CType(BinaryDataReader.ReadInt32(724), System.Windows.Forms.ImeMode)
        Me.Label11.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(728), BinaryDataReader.ReadInt32(732))
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(736), BinaryDataReader.ReadInt32(740))
        Me.Label11.TabIndex = BinaryDataReader.ReadInt32(744)
        Me.Label11.Text = "Fecha:"
        Me.Label11.TextAlign = CType(BinaryDataReader.ReadInt32(748), System.Drawing.ContentAlignment)
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(752), CType(BinaryDataReader.ReadInt32(756), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(760), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(764), Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = CType(BinaryDataReader.ReadInt32(768), System.Windows.Forms.ImeMode)
        Me.Label2.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(772), BinaryDataReader.ReadInt32(776))
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(780), BinaryDataReader.ReadInt32(784))
        Me.Label2.TabIndex = BinaryDataReader.ReadInt32(788)
        Me.Label2.Text = "Importe:"
        Me.Label2.TextAlign = CType(BinaryDataReader.ReadInt32(792), System.Drawing.ContentAlignment)
        '
        'Label9
        '
        Me.Label9.AutoSize = BinaryDataReader.ReadInt32(796) <> 0
        Me.Label9.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(800), CType(BinaryDataReader.ReadInt32(804), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(808), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(812), Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.ImeMode = CType(BinaryDataReader.ReadInt32(816), System.Windows.Forms.ImeMode)
        Me.Label9.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(820), BinaryDataReader.ReadInt32(824))
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(828), BinaryDataReader.ReadInt32(832))
        Me.Label9.TabIndex = BinaryDataReader.ReadInt32(836)
        Me.Label9.Text = "Proveedor:"
        Me.Label9.TextAlign = CType(BinaryDataReader.ReadInt32(840), System.Drawing.ContentAlignment)
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(844), CType(BinaryDataReader.ReadInt32(848), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(852), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(856), Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.ImeMode = CType(BinaryDataReader.ReadInt32(860), System.Windows.Forms.ImeMode)
        Me.Label3.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(864), BinaryDataReader.ReadInt32(868))
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(872), BinaryDataReader.ReadInt32(876))
        Me.Label3.TabIndex = BinaryDataReader.ReadInt32(880)
        Me.Label3.Text = "Label3"
        Me.Label3.TextAlign = CType(BinaryDataReader.ReadInt32(884), System.Drawing.ContentAlignment)
        '
        'Label5
        '
        Me.Label5.AutoSize = BinaryDataReader.ReadInt32(888) <> 0
        Me.Label5.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(892), CType(BinaryDataReader.ReadInt32(896), System.Drawing.FontStyle))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = CType(BinaryDataReader.ReadInt32(900), System.Windows.Forms.ImeMode)
        Me.Label5.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(904), BinaryDataReader.ReadInt32(908))
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(912), BinaryDataReader.ReadInt32(916))
        Me.Label5.TabIndex = BinaryDataReader.ReadInt32(920)
        Me.Label5.Text = "Label2"
        Me.Label5.TextAlign = CType(BinaryDataReader.ReadInt32(924), System.Drawing.ContentAlignment)
        '
        'Label6
        '
        Me.Label6.AutoSize = BinaryDataReader.ReadInt32(928) <> 0
        Me.Label6.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(932), CType(BinaryDataReader.ReadInt32(936), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(940), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(944), Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = CType(BinaryDataReader.ReadInt32(948), System.Windows.Forms.ImeMode)
        Me.Label6.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(952), BinaryDataReader.ReadInt32(956))
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(960), BinaryDataReader.ReadInt32(964))
        Me.Label6.TabIndex = BinaryDataReader.ReadInt32(968)
        Me.Label6.Text = "Pedido:"
        Me.Label6.TextAlign = CType(BinaryDataReader.ReadInt32(972), System.Drawing.ContentAlignment)
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = CType(BinaryDataReader.ReadInt32(976), System.Windows.Forms.FlatStyle)
        Me.Button1.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(980), CType(BinaryDataReader.ReadInt32(984), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(988), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(992), Byte))
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = CType(BinaryDataReader.ReadInt32(996), System.Drawing.ContentAlignment)
        Me.Button1.ImeMode = CType(BinaryDataReader.ReadInt32(1000), System.Windows.Forms.ImeMode)
        Me.Button1.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(1004), BinaryDataReader.ReadInt32(1008))
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(1012), BinaryDataReader.ReadInt32(1016))
        Me.Button1.TabIndex = BinaryDataReader.ReadInt32(1020)
        Me.Button1.Text = "Borrar Pago"
        Me.Button1.TextImageRelation = CType(BinaryDataReader.ReadInt32(1024), System.Windows.Forms.TextImageRelation)
        Me.Button1.UseVisualStyleBackColor = BinaryDataReader.ReadInt32(1028) <> 0
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = CType(BinaryDataReader.ReadInt32(1032), System.Windows.Forms.FlatStyle)
        Me.Button2.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(1036), CType(BinaryDataReader.ReadInt32(1040), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(1044), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(1048), Byte))
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = CType(BinaryDataReader.ReadInt32(1052), System.Drawing.ContentAlignment)
        Me.Button2.ImeMode = CType(BinaryDataReader.ReadInt32(1056), System.Windows.Forms.ImeMode)
        Me.Button2.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(1060), BinaryDataReader.ReadInt32(1064))
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(1068), BinaryDataReader.ReadInt32(1072))
        Me.Button2.TabIndex = BinaryDataReader.ReadInt32(1076)
        Me.Button2.Text = "Cancelar"
        Me.Button2.TextImageRelation = CType(BinaryDataReader.ReadInt32(1080), System.Windows.Forms.TextImageRelation)
        Me.Button2.UseVisualStyleBackColor = BinaryDataReader.ReadInt32(1084) <> 0
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(1088), CType(BinaryDataReader.ReadInt32(1092), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(1096), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(1100), Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.ImeMode = CType(BinaryDataReader.ReadInt32(1104), System.Windows.Forms.ImeMode)
        Me.Label7.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(1108), BinaryDataReader.ReadInt32(1112))
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(1116), BinaryDataReader.ReadInt32(1120))
        Me.Label7.TabIndex = BinaryDataReader.ReadInt32(1124)
        Me.Label7.Text = "¿Borrar Pago:"
        Me.Label7.TextAlign = CType(BinaryDataReader.ReadInt32(1128), System.Drawing.ContentAlignment)
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(1132), CType(BinaryDataReader.ReadInt32(1136), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(1140), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(1144), Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.ImeMode = CType(BinaryDataReader.ReadInt32(1148), System.Windows.Forms.ImeMode)
        Me.Label8.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(1152), BinaryDataReader.ReadInt32(1156))
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(1160), BinaryDataReader.ReadInt32(1164))
        Me.Label8.TabIndex = BinaryDataReader.ReadInt32(1168)
        Me.Label8.Text = "El sistema eliminara toda la información referente a este pago."
        Me.Label8.TextAlign = CType(BinaryDataReader.ReadInt32(1172), System.Drawing.ContentAlignment)
        '
        'frEnvio
        '
        Me.frEnvio.BackColor = System.Drawing.Color.FromArgb(BinaryDataReader.ReadInt32(1176), BinaryDataReader.ReadInt32(1180), BinaryDataReader.ReadInt32(1184))
        Me.frEnvio.Controls.Add(Me.lblEmail)
        Me.frEnvio.Controls.Add(Me.lblDestinatario)
        Me.frEnvio.Controls.Add(Me.Label1)
        Me.frEnvio.Controls.Add(Me.cmdEnviar)
        Me.frEnvio.Controls.Add(Me.cmdCancelar)
        Me.frEnvio.Controls.Add(Me.lblNumPedidoBorrar)
        Me.frEnvio.Controls.Add(Me.Label19)
        Me.frEnvio.Controls.Add(Me.Label18)
        Me.frEnvio.Controls.Add(Me.Label17)
        Me.frEnvio.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(1188), BinaryDataReader.ReadInt32(1192))
        Me.frEnvio.Name = "frEnvio"
        Me.frEnvio.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(1196), BinaryDataReader.ReadInt32(1200))
        Me.frEnvio.TabIndex = BinaryDataReader.ReadInt32(1204)
        Me.frEnvio.Visible = BinaryDataReader.ReadInt32(1208) <> 0
        '
        'lblEmail
        '
        Me.lblEmail.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(1212), CType(BinaryDataReader.ReadInt32(1216), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(1220), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(1224), Byte))
        Me.lblEmail.ForeColor = System.Drawing.Color.Black
        Me.lblEmail.ImeMode = CType(BinaryDataReader.ReadInt32(1228), System.Windows.Forms.ImeMode)
        Me.lblEmail.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(1232), BinaryDataReader.ReadInt32(1236))
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(1240), BinaryDataReader.ReadInt32(1244))
        Me.lblEmail.TabIndex = BinaryDataReader.ReadInt32(1248)
        Me.lblEmail.Text = "Email"
        Me.lblEmail.TextAlign = CType(BinaryDataReader.ReadInt32(1252), System.Drawing.ContentAlignment)
        '
        'lblDestinatario
        '
        Me.lblDestinatario.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(1256), CType(BinaryDataReader.ReadInt32(1260), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(1264), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(1268), Byte))
        Me.lblDestinatario.ForeColor = System.Drawing.Color.Black
        Me.lblDestinatario.ImeMode = CType(BinaryDataReader.ReadInt32(1272), System.Windows.Forms.ImeMode)
        Me.lblDestinatario.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(1276), BinaryDataReader.ReadInt32(1280))
        Me.lblDestinatario.Name = "lblDestinatario"
        Me.lblDestinatario.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(1284), BinaryDataReader.ReadInt32(1288))
        Me.lblDestinatario.TabIndex = BinaryDataReader.ReadInt32(1292)
        Me.lblDestinatario.Text = "Label3"
        Me.lblDestinatario.TextAlign = CType(BinaryDataReader.ReadInt32(1296), System.Drawing.ContentAlignment)
        '
        'Label1
        '
        Me.Label1.AutoSize = BinaryDataReader.ReadInt32(1300) <> 0
        Me.Label1.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(1304), CType(BinaryDataReader.ReadInt32(1308), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(1312), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(1316), Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.ImeMode = CType(BinaryDataReader.ReadInt32(1320), System.Windows.Forms.ImeMode)
        Me.Label1.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(1324), BinaryDataReader.ReadInt32(1328))
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(1332), BinaryDataReader.ReadInt32(1336))
        Me.Label1.TabIndex = BinaryDataReader.ReadInt32(1340)
        Me.Label1.Text = "Se enviara a:"
        Me.Label1.TextAlign = CType(BinaryDataReader.ReadInt32(1344), System.Drawing.ContentAlignment)
        '
        'cmdEnviar
        '
        Me.cmdEnviar.BackColor = System.Drawing.Color.White
        Me.cmdEnviar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEnviar.FlatStyle = CType(BinaryDataReader.ReadInt32(1348), System.Windows.Forms.FlatStyle)
        Me.cmdEnviar.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(1352), CType(BinaryDataReader.ReadInt32(1356), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(1360), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(1364), Byte))
        Me.cmdEnviar.Image = CType(resources.GetObject("cmdEnviar.Image"), System.Drawing.Image)
        Me.cmdEnviar.ImageAlign = CType(BinaryDataReader.ReadInt32(1368), System.Drawing.ContentAlignment)
        Me.cmdEnviar.ImeMode = CType(BinaryDataReader.ReadInt32(1372), System.Windows.Forms.ImeMode)
        Me.cmdEnviar.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(1376), BinaryDataReader.ReadInt32(1380))
        Me.cmdEnviar.Name = "cmdEnviar"
        Me.cmdEnviar.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(1384), BinaryDataReader.ReadInt32(1388))
        Me.cmdEnviar.TabIndex = BinaryDataReader.ReadInt32(1392)
        Me.cmdEnviar.Text = "Borrar Pedido"
        Me.cmdEnviar.TextImageRelation = CType(BinaryDataReader.ReadInt32(1396), System.Windows.Forms.TextImageRelation)
        Me.cmdEnviar.UseVisualStyleBackColor = BinaryDataReader.ReadInt32(1400) <> 0
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.Color.White
        Me.cmdCancelar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelar.FlatStyle = CType(BinaryDataReader.ReadInt32(1404), System.Windows.Forms.FlatStyle)
        Me.cmdCancelar.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(1408), CType(BinaryDataReader.ReadInt32(1412), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(1416), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(1420), Byte))
        Me.cmdCancelar.Image = CType(resources.GetObject("cmdCancelar.Image"), System.Drawing.Image)
        Me.cmdCancelar.ImageAlign = CType(BinaryDataReader.ReadInt32(1424), System.Drawing.ContentAlignment)
        Me.cmdCancelar.ImeMode = CType(BinaryDataReader.ReadInt32(1428), System.Windows.Forms.ImeMode)
        Me.cmdCancelar.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(1432), BinaryDataReader.ReadInt32(1436))
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(1440), BinaryDataReader.ReadInt32(1444))
        Me.cmdCancelar.TabIndex = BinaryDataReader.ReadInt32(1448)
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.TextImageRelation = CType(BinaryDataReader.ReadInt32(1452), System.Windows.Forms.TextImageRelation)
        Me.cmdCancelar.UseVisualStyleBackColor = BinaryDataReader.ReadInt32(1456) <> 0
        '
        'lblNumPedidoBorrar
        '
        Me.lblNumPedidoBorrar.AutoSize = BinaryDataReader.ReadInt32(1460) <> 0
        Me.lblNumPedidoBorrar.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(1464), CType(BinaryDataReader.ReadInt32(1468), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(1472), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(1476), Byte))
        Me.lblNumPedidoBorrar.ForeColor = System.Drawing.Color.Black
        Me.lblNumPedidoBorrar.ImeMode = CType(BinaryDataReader.ReadInt32(1480), System.Windows.Forms.ImeMode)
        Me.lblNumPedidoBorrar.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(1484), BinaryDataReader.ReadInt32(1488))
        Me.lblNumPedidoBorrar.Name = "lblNumPedidoBorrar"
        Me.lblNumPedidoBorrar.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(1492), BinaryDataReader.ReadInt32(1496))
        Me.lblNumPedidoBorrar.TabIndex = BinaryDataReader.ReadInt32(1500)
        Me.lblNumPedidoBorrar.Text = "Label2"
        Me.lblNumPedidoBorrar.TextAlign = CType(BinaryDataReader.ReadInt32(1504), System.Drawing.ContentAlignment)
        '
        'Label19
        '
        Me.Label19.AutoSize = BinaryDataReader.ReadInt32(1508) <> 0
        Me.Label19.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(1512), CType(BinaryDataReader.ReadInt32(1516), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(1520), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(1524), Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.ImeMode = CType(BinaryDataReader.ReadInt32(1528), System.Windows.Forms.ImeMode)
        Me.Label19.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(1532), BinaryDataReader.ReadInt32(1536))
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(1540), BinaryDataReader.ReadInt32(1544))
        Me.Label19.TabIndex = BinaryDataReader.ReadInt32(1548)
        Me.Label19.Text = "Pedido:"
        Me.Label19.TextAlign = CType(BinaryDataReader.ReadInt32(1552), System.Drawing.ContentAlignment)
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(1556), CType(BinaryDataReader.ReadInt32(1560), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(1564), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(1568), Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.ImeMode = CType(BinaryDataReader.ReadInt32(1572), System.Windows.Forms.ImeMode)
        Me.Label18.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(1576), BinaryDataReader.ReadInt32(1580))
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(1584), BinaryDataReader.ReadInt32(1588))
        Me.Label18.TabIndex = BinaryDataReader.ReadInt32(1592)
        Me.Label18.Text = "Dicho pedido constara como borrado, por lo que no se mostrará en el listado que c" & _
            "onozca el proveedor."
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Arial", BinaryDataReader.ReadSingle(1596), CType(BinaryDataReader.ReadInt32(1600), System.Drawing.FontStyle), CType(BinaryDataReader.ReadInt32(1604), System.Drawing.GraphicsUnit), CType(BinaryDataReader.ReadInt32(1608), Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.ImeMode = CType(BinaryDataReader.ReadInt32(1612), System.Windows.Forms.ImeMode)
        Me.Label17.Location = New System.Drawing.Point(BinaryDataReader.ReadInt32(1616), BinaryDataReader.ReadInt32(1620))
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(BinaryDataReader.ReadInt32(1624), BinaryDataReader.ReadInt32(1628))
        Me.Label17.TabIndex = BinaryDataReader.ReadInt32(1632)
        Me.Label17.Text = "El sistema creara un mail para informarle de que se va a borrar el pedido. El mail" & _
            " pasara al por correo a la bandeja de salida. Se demorara su envio unas horas."
        Me.Label17.TextAlign = CType(BinaryDataReader.ReadInt32(1636), System.Drawing.ContentAlignment)
        '
        'frmConfirmacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(BinaryDataReader.ReadSingle(1640), BinaryDataReader.ReadSingle(1644))
        Me.AutoScaleMode = CType(BinaryDataReader.ReadInt32(1648), System.Windows.Forms.AutoScaleMode)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(BinaryDataReader.ReadInt32(1652), BinaryDataReader.ReadInt32(1656))
        Me.Controls.Add(Me.frBorrar)
        Me.Controls.Add(Me.fr_botones)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(BinaryDataReader.ReadInt32(1660), BinaryDataReader.ReadInt32(1664))
        Me.Name = "frmConfirmacion"
        Me.ShowInTaskbar = BinaryDataReader.ReadInt32(1668) <> 0
        Me.StartPosition = CType(BinaryDataReader.ReadInt32(1672), System.Windows.Forms.FormStartPosition)
        Me.Text = "Confirmacion"
        Me.WindowState = CType(BinaryDataReader.ReadInt32(1676), System.Windows.Forms.FormWindowState)
        Me.fr_cabecera.ResumeLayout(BinaryDataReader.ReadInt32(1680) <> 0)
        Me.frBorrar.ResumeLayout(BinaryDataReader.ReadInt32(1684) <> 0)
        Me.frCerrarPedido.ResumeLayout(BinaryDataReader.ReadInt32(1688) <> 0)
        Me.Panel3.ResumeLayout(BinaryDataReader.ReadInt32(1692) <> 0)
        Me.Panel3.PerformLayout()
        Me.frEliminarPago.ResumeLayout(BinaryDataReader.ReadInt32(1696) <> 0)
        Me.Panel1.ResumeLayout(BinaryDataReader.ReadInt32(1700) <> 0)
        Me.Panel1.PerformLayout()
        Me.frEnvio.ResumeLayout(BinaryDataReader.ReadInt32(1704) <> 0)
        Me.frEnvio.PerformLayout()
        Me.ResumeLayout(BinaryDataReader.ReadInt32(1708) <> 0)

    End Sub
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents frBorrar As System.Windows.Forms.Panel
    Friend WithEvents frEnvio As System.Windows.Forms.Panel
    Friend WithEvents cmdEnviar As System.Windows.Forms.Button
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents lblNumPedidoBorrar As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblDestinatario As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents frEliminarPago As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents frCerrarPedido As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
End Class
