Imports Alerts

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmModCaducadoSolver
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmModCaducadoSolver))
        Me.frPadre = New System.Windows.Forms.Panel()
        Me.frhijo = New System.Windows.Forms.Panel()
        Me.frNieto = New System.Windows.Forms.Panel()
        Me.frTPV = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.cmdComprar = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tmrResalto = New System.Windows.Forms.Timer(Me.components)
        Me.frPadre.SuspendLayout()
        Me.frhijo.SuspendLayout()
        Me.frNieto.SuspendLayout()
        Me.frTPV.SuspendLayout()
        Me.SuspendLayout()
        '
        'frPadre
        '
        Me.frPadre.BackColor = System.Drawing.Color.FromArgb(IntLookup.GetInteger(7448), IntLookup.GetInteger(7452), IntLookup.GetInteger(7456))
        Me.frPadre.Controls.Add(Me.frhijo)
        Me.frPadre.Dock = CType(IntLookup.GetInteger(7460), System.Windows.Forms.DockStyle)
        Me.frPadre.Location = New System.Drawing.Point(IntLookup.GetInteger(7464), IntLookup.GetInteger(7468))
        Me.frPadre.Name = StringTable.GetString(3321)
        Me.frPadre.Size = New System.Drawing.Size(IntLookup.GetInteger(7472), IntLookup.GetInteger(7476))
        Me.frPadre.TabIndex = IntLookup.GetInteger(7480)
        '
        'frhijo
        '
        Me.frhijo.BackColor = System.Drawing.Color.FromArgb(IntLookup.GetInteger(7484), IntLookup.GetInteger(7488), IntLookup.GetInteger(7492))
        Me.frhijo.Controls.Add(Me.frNieto)
        Me.frhijo.Location = New System.Drawing.Point(IntLookup.GetInteger(7496), IntLookup.GetInteger(7500))
        Me.frhijo.Name = StringTable.GetString(3336)
        Me.frhijo.Size = New System.Drawing.Size(IntLookup.GetInteger(7504), IntLookup.GetInteger(7508))
        Me.frhijo.TabIndex = IntLookup.GetInteger(7512)
        '
        'frNieto
        '
        Me.frNieto.BackColor = System.Drawing.Color.FromArgb(IntLookup.GetInteger(7516), IntLookup.GetInteger(7520), IntLookup.GetInteger(7524))
        Me.frNieto.Controls.Add(Me.frTPV)
        Me.frNieto.Location = New System.Drawing.Point(IntLookup.GetInteger(7528), IntLookup.GetInteger(7532))
        Me.frNieto.Name = StringTable.GetString(3349)
        Me.frNieto.Size = New System.Drawing.Size(IntLookup.GetInteger(7536), IntLookup.GetInteger(7540))
        Me.frNieto.TabIndex = IntLookup.GetInteger(7544)
        '
        'frTPV
        '
        Me.frTPV.BackColor = System.Drawing.Color.FromArgb(IntLookup.GetInteger(7548), IntLookup.GetInteger(7552), IntLookup.GetInteger(7556))
        Me.frTPV.Controls.Add(Me.Panel1)
        Me.frTPV.Controls.Add(Me.Panel8)
        Me.frTPV.Controls.Add(Me.Panel7)
        Me.frTPV.Controls.Add(Me.Panel6)
        Me.frTPV.Controls.Add(Me.Label28)
        Me.frTPV.Controls.Add(Me.Label29)
        Me.frTPV.Controls.Add(Me.Label21)
        Me.frTPV.Controls.Add(Me.Label22)
        Me.frTPV.Controls.Add(Me.Label23)
        Me.frTPV.Controls.Add(Me.Label24)
        Me.frTPV.Controls.Add(Me.Label25)
        Me.frTPV.Controls.Add(Me.Label26)
        Me.frTPV.Controls.Add(Me.Label27)
        Me.frTPV.Controls.Add(Me.Label30)
        Me.frTPV.Controls.Add(Me.Label31)
        Me.frTPV.Controls.Add(Me.Label32)
        Me.frTPV.Controls.Add(Me.Label33)
        Me.frTPV.Controls.Add(Me.Label34)
        Me.frTPV.Controls.Add(Me.Label35)
        Me.frTPV.Controls.Add(Me.Label36)
        Me.frTPV.Controls.Add(Me.Panel5)
        Me.frTPV.Controls.Add(Me.Label37)
        Me.frTPV.Controls.Add(Me.Label38)
        Me.frTPV.Controls.Add(Me.cmdComprar)
        Me.frTPV.Controls.Add(Me.cmd_Salir)
        Me.frTPV.Controls.Add(Me.Label10)
        Me.frTPV.Controls.Add(Me.Label9)
        Me.frTPV.Controls.Add(Me.Label8)
        Me.frTPV.Controls.Add(Me.Label7)
        Me.frTPV.Controls.Add(Me.Label6)
        Me.frTPV.Controls.Add(Me.Label5)
        Me.frTPV.Controls.Add(Me.Label4)
        Me.frTPV.Controls.Add(Me.Label3)
        Me.frTPV.Controls.Add(Me.Label2)
        Me.frTPV.Controls.Add(Me.Label1)
        Me.frTPV.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(7560), CType(IntLookup.GetInteger(7564), System.Drawing.FontStyle), CType(IntLookup.GetInteger(7568), System.Drawing.GraphicsUnit), CByte(IntLookup.GetInteger(7572)))
        Me.frTPV.Location = New System.Drawing.Point(IntLookup.GetInteger(7576), IntLookup.GetInteger(7580))
        Me.frTPV.Name = StringTable.GetString(5131)
        Me.frTPV.Size = New System.Drawing.Size(IntLookup.GetInteger(7584), IntLookup.GetInteger(7588))
        Me.frTPV.TabIndex = IntLookup.GetInteger(7592)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Location = New System.Drawing.Point(IntLookup.GetInteger(7596), IntLookup.GetInteger(7600))
        Me.Panel1.Name = StringTable.GetString(1612)
        Me.Panel1.Size = New System.Drawing.Size(IntLookup.GetInteger(7604), IntLookup.GetInteger(7608))
        Me.Panel1.TabIndex = IntLookup.GetInteger(7612)
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.White
        Me.Panel8.Location = New System.Drawing.Point(IntLookup.GetInteger(7616), IntLookup.GetInteger(7620))
        Me.Panel8.Name = StringTable.GetString(7038)
        Me.Panel8.Size = New System.Drawing.Size(IntLookup.GetInteger(7624), IntLookup.GetInteger(7628))
        Me.Panel8.TabIndex = IntLookup.GetInteger(7632)
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.White
        Me.Panel7.Location = New System.Drawing.Point(IntLookup.GetInteger(7636), IntLookup.GetInteger(7640))
        Me.Panel7.Name = StringTable.GetString(7051)
        Me.Panel7.Size = New System.Drawing.Size(IntLookup.GetInteger(7644), IntLookup.GetInteger(7648))
        Me.Panel7.TabIndex = IntLookup.GetInteger(7652)
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.Location = New System.Drawing.Point(IntLookup.GetInteger(7656), IntLookup.GetInteger(7660))
        Me.Panel6.Name = StringTable.GetString(7064)
        Me.Panel6.Size = New System.Drawing.Size(IntLookup.GetInteger(7664), IntLookup.GetInteger(7668))
        Me.Panel6.TabIndex = IntLookup.GetInteger(7672)
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(7676))
        Me.Label28.ImeMode = CType(IntLookup.GetInteger(7680), System.Windows.Forms.ImeMode)
        Me.Label28.Location = New System.Drawing.Point(IntLookup.GetInteger(7684), IntLookup.GetInteger(7688))
        Me.Label28.Name = StringTable.GetString(7077)
        Me.Label28.Size = New System.Drawing.Size(IntLookup.GetInteger(7692), IntLookup.GetInteger(7696))
        Me.Label28.TabIndex = IntLookup.GetInteger(7700)
        Me.Label28.Text = StringTable.GetString(8397)
        Me.Label28.TextAlign = CType(IntLookup.GetInteger(7704), System.Drawing.ContentAlignment)
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(7708))
        Me.Label29.ImeMode = CType(IntLookup.GetInteger(7712), System.Windows.Forms.ImeMode)
        Me.Label29.Location = New System.Drawing.Point(IntLookup.GetInteger(7716), IntLookup.GetInteger(7720))
        Me.Label29.Name = StringTable.GetString(7123)
        Me.Label29.Size = New System.Drawing.Size(IntLookup.GetInteger(7724), IntLookup.GetInteger(7728))
        Me.Label29.TabIndex = IntLookup.GetInteger(7732)
        Me.Label29.Text = StringTable.GetString(7138)
        Me.Label29.TextAlign = CType(IntLookup.GetInteger(7736), System.Drawing.ContentAlignment)
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(7740))
        Me.Label21.ImeMode = CType(IntLookup.GetInteger(7744), System.Windows.Forms.ImeMode)
        Me.Label21.Location = New System.Drawing.Point(IntLookup.GetInteger(7748), IntLookup.GetInteger(7752))
        Me.Label21.Name = StringTable.GetString(6435)
        Me.Label21.Size = New System.Drawing.Size(IntLookup.GetInteger(7756), IntLookup.GetInteger(7760))
        Me.Label21.TabIndex = IntLookup.GetInteger(7764)
        Me.Label21.Text = StringTable.GetString(8428)
        Me.Label21.TextAlign = CType(IntLookup.GetInteger(7768), System.Drawing.ContentAlignment)
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(7772))
        Me.Label22.ImeMode = CType(IntLookup.GetInteger(7776), System.Windows.Forms.ImeMode)
        Me.Label22.Location = New System.Drawing.Point(IntLookup.GetInteger(7780), IntLookup.GetInteger(7784))
        Me.Label22.Name = StringTable.GetString(7208)
        Me.Label22.Size = New System.Drawing.Size(IntLookup.GetInteger(7788), IntLookup.GetInteger(7792))
        Me.Label22.TabIndex = IntLookup.GetInteger(7796)
        Me.Label22.Text = StringTable.GetString(7223)
        Me.Label22.TextAlign = CType(IntLookup.GetInteger(7800), System.Drawing.ContentAlignment)
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(7804))
        Me.Label23.ImeMode = CType(IntLookup.GetInteger(7808), System.Windows.Forms.ImeMode)
        Me.Label23.Location = New System.Drawing.Point(IntLookup.GetInteger(7812), IntLookup.GetInteger(7816))
        Me.Label23.Name = StringTable.GetString(7254)
        Me.Label23.Size = New System.Drawing.Size(IntLookup.GetInteger(7820), IntLookup.GetInteger(7824))
        Me.Label23.TabIndex = IntLookup.GetInteger(7828)
        Me.Label23.Text = StringTable.GetString(7269)
        Me.Label23.TextAlign = CType(IntLookup.GetInteger(7832), System.Drawing.ContentAlignment)
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(7836))
        Me.Label24.ImeMode = CType(IntLookup.GetInteger(7840), System.Windows.Forms.ImeMode)
        Me.Label24.Location = New System.Drawing.Point(IntLookup.GetInteger(7844), IntLookup.GetInteger(7848))
        Me.Label24.Name = StringTable.GetString(7304)
        Me.Label24.Size = New System.Drawing.Size(IntLookup.GetInteger(7852), IntLookup.GetInteger(7856))
        Me.Label24.TabIndex = IntLookup.GetInteger(7860)
        Me.Label24.Text = StringTable.GetString(7319)
        Me.Label24.TextAlign = CType(IntLookup.GetInteger(7864), System.Drawing.ContentAlignment)
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(7868))
        Me.Label25.ImeMode = CType(IntLookup.GetInteger(7872), System.Windows.Forms.ImeMode)
        Me.Label25.Location = New System.Drawing.Point(IntLookup.GetInteger(7876), IntLookup.GetInteger(7880))
        Me.Label25.Name = StringTable.GetString(7342)
        Me.Label25.Size = New System.Drawing.Size(IntLookup.GetInteger(7884), IntLookup.GetInteger(7888))
        Me.Label25.TabIndex = IntLookup.GetInteger(7892)
        Me.Label25.Text = StringTable.GetString(8463)
        Me.Label25.TextAlign = CType(IntLookup.GetInteger(7896), System.Drawing.ContentAlignment)
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(7900))
        Me.Label26.ImeMode = CType(IntLookup.GetInteger(7904), System.Windows.Forms.ImeMode)
        Me.Label26.Location = New System.Drawing.Point(IntLookup.GetInteger(7908), IntLookup.GetInteger(7912))
        Me.Label26.Name = StringTable.GetString(7394)
        Me.Label26.Size = New System.Drawing.Size(IntLookup.GetInteger(7916), IntLookup.GetInteger(7920))
        Me.Label26.TabIndex = IntLookup.GetInteger(7924)
        Me.Label26.Text = StringTable.GetString(7409)
        Me.Label26.TextAlign = CType(IntLookup.GetInteger(7928), System.Drawing.ContentAlignment)
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(7932))
        Me.Label27.ImeMode = CType(IntLookup.GetInteger(7936), System.Windows.Forms.ImeMode)
        Me.Label27.Location = New System.Drawing.Point(IntLookup.GetInteger(7940), IntLookup.GetInteger(7944))
        Me.Label27.Name = StringTable.GetString(7430)
        Me.Label27.Size = New System.Drawing.Size(IntLookup.GetInteger(7948), IntLookup.GetInteger(7952))
        Me.Label27.TabIndex = IntLookup.GetInteger(7956)
        Me.Label27.Text = StringTable.GetString(8500)
        Me.Label27.TextAlign = CType(IntLookup.GetInteger(7960), System.Drawing.ContentAlignment)
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(7964))
        Me.Label30.ImeMode = CType(IntLookup.GetInteger(7968), System.Windows.Forms.ImeMode)
        Me.Label30.Location = New System.Drawing.Point(IntLookup.GetInteger(7972), IntLookup.GetInteger(7976))
        Me.Label30.Name = StringTable.GetString(7480)
        Me.Label30.Size = New System.Drawing.Size(IntLookup.GetInteger(7980), IntLookup.GetInteger(7984))
        Me.Label30.TabIndex = IntLookup.GetInteger(7988)
        Me.Label30.Text = StringTable.GetString(8535)
        Me.Label30.TextAlign = CType(IntLookup.GetInteger(7992), System.Drawing.ContentAlignment)
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(7996))
        Me.Label31.ImeMode = CType(IntLookup.GetInteger(8000), System.Windows.Forms.ImeMode)
        Me.Label31.Location = New System.Drawing.Point(IntLookup.GetInteger(8004), IntLookup.GetInteger(8008))
        Me.Label31.Name = StringTable.GetString(7526)
        Me.Label31.Size = New System.Drawing.Size(IntLookup.GetInteger(8012), IntLookup.GetInteger(8016))
        Me.Label31.TabIndex = IntLookup.GetInteger(8020)
        Me.Label31.Text = StringTable.GetString(8568)
        Me.Label31.TextAlign = CType(IntLookup.GetInteger(8024), System.Drawing.ContentAlignment)
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(8028))
        Me.Label32.ImeMode = CType(IntLookup.GetInteger(8032), System.Windows.Forms.ImeMode)
        Me.Label32.Location = New System.Drawing.Point(IntLookup.GetInteger(8036), IntLookup.GetInteger(8040))
        Me.Label32.Name = StringTable.GetString(7572)
        Me.Label32.Size = New System.Drawing.Size(IntLookup.GetInteger(8044), IntLookup.GetInteger(8048))
        Me.Label32.TabIndex = IntLookup.GetInteger(8052)
        Me.Label32.Text = StringTable.GetString(7587)
        Me.Label32.TextAlign = CType(IntLookup.GetInteger(8056), System.Drawing.ContentAlignment)
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(8060))
        Me.Label33.ImeMode = CType(IntLookup.GetInteger(8064), System.Windows.Forms.ImeMode)
        Me.Label33.Location = New System.Drawing.Point(IntLookup.GetInteger(8068), IntLookup.GetInteger(8072))
        Me.Label33.Name = StringTable.GetString(7616)
        Me.Label33.Size = New System.Drawing.Size(IntLookup.GetInteger(8076), IntLookup.GetInteger(8080))
        Me.Label33.TabIndex = IntLookup.GetInteger(8084)
        Me.Label33.Text = StringTable.GetString(7631)
        Me.Label33.TextAlign = CType(IntLookup.GetInteger(8088), System.Drawing.ContentAlignment)
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(8092))
        Me.Label34.ImeMode = CType(IntLookup.GetInteger(8096), System.Windows.Forms.ImeMode)
        Me.Label34.Location = New System.Drawing.Point(IntLookup.GetInteger(8100), IntLookup.GetInteger(8104))
        Me.Label34.Name = StringTable.GetString(7666)
        Me.Label34.Size = New System.Drawing.Size(IntLookup.GetInteger(8108), IntLookup.GetInteger(8112))
        Me.Label34.TabIndex = IntLookup.GetInteger(8116)
        Me.Label34.Text = StringTable.GetString(7681)
        Me.Label34.TextAlign = CType(IntLookup.GetInteger(8120), System.Drawing.ContentAlignment)
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(8124))
        Me.Label35.ImeMode = CType(IntLookup.GetInteger(8128), System.Windows.Forms.ImeMode)
        Me.Label35.Location = New System.Drawing.Point(IntLookup.GetInteger(8132), IntLookup.GetInteger(8136))
        Me.Label35.Name = StringTable.GetString(7704)
        Me.Label35.Size = New System.Drawing.Size(IntLookup.GetInteger(8140), IntLookup.GetInteger(8144))
        Me.Label35.TabIndex = IntLookup.GetInteger(8148)
        Me.Label35.Text = StringTable.GetString(8597)
        Me.Label35.TextAlign = CType(IntLookup.GetInteger(8152), System.Drawing.ContentAlignment)
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(8156))
        Me.Label36.ImeMode = CType(IntLookup.GetInteger(8160), System.Windows.Forms.ImeMode)
        Me.Label36.Location = New System.Drawing.Point(IntLookup.GetInteger(8164), IntLookup.GetInteger(8168))
        Me.Label36.Name = StringTable.GetString(7754)
        Me.Label36.Size = New System.Drawing.Size(IntLookup.GetInteger(8172), IntLookup.GetInteger(8176))
        Me.Label36.TabIndex = IntLookup.GetInteger(8180)
        Me.Label36.Text = StringTable.GetString(7769)
        Me.Label36.TextAlign = CType(IntLookup.GetInteger(8184), System.Drawing.ContentAlignment)
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Location = New System.Drawing.Point(IntLookup.GetInteger(8188), IntLookup.GetInteger(8192))
        Me.Panel5.Name = StringTable.GetString(3385)
        Me.Panel5.Size = New System.Drawing.Size(IntLookup.GetInteger(8196), IntLookup.GetInteger(8200))
        Me.Panel5.TabIndex = IntLookup.GetInteger(8204)
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(8208))
        Me.Label37.ImeMode = CType(IntLookup.GetInteger(8212), System.Windows.Forms.ImeMode)
        Me.Label37.Location = New System.Drawing.Point(IntLookup.GetInteger(8216), IntLookup.GetInteger(8220))
        Me.Label37.Name = StringTable.GetString(7818)
        Me.Label37.Size = New System.Drawing.Size(IntLookup.GetInteger(8224), IntLookup.GetInteger(8228))
        Me.Label37.TabIndex = IntLookup.GetInteger(8232)
        Me.Label37.Text = StringTable.GetString(7833)
        Me.Label37.TextAlign = CType(IntLookup.GetInteger(8236), System.Drawing.ContentAlignment)
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(8240))
        Me.Label38.ImeMode = CType(IntLookup.GetInteger(8244), System.Windows.Forms.ImeMode)
        Me.Label38.Location = New System.Drawing.Point(IntLookup.GetInteger(8248), IntLookup.GetInteger(8252))
        Me.Label38.Name = StringTable.GetString(3588)
        Me.Label38.Size = New System.Drawing.Size(IntLookup.GetInteger(8256), IntLookup.GetInteger(8260))
        Me.Label38.TabIndex = IntLookup.GetInteger(8264)
        Me.Label38.Text = StringTable.GetString(3149)
        Me.Label38.TextAlign = CType(IntLookup.GetInteger(8268), System.Drawing.ContentAlignment)
        '
        'cmdComprar
        '
        Me.cmdComprar.BackColor = System.Drawing.Color.White
        Me.cmdComprar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdComprar.FlatStyle = CType(IntLookup.GetInteger(8272), System.Windows.Forms.FlatStyle)
        Me.cmdComprar.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(8276))
        Me.cmdComprar.Image = CType(resources.GetObject(StringTable.GetString(572)), System.Drawing.Image)
        Me.cmdComprar.ImageAlign = CType(IntLookup.GetInteger(8280), System.Drawing.ContentAlignment)
        Me.cmdComprar.ImeMode = CType(IntLookup.GetInteger(8284), System.Windows.Forms.ImeMode)
        Me.cmdComprar.Location = New System.Drawing.Point(IntLookup.GetInteger(8288), IntLookup.GetInteger(8292))
        Me.cmdComprar.Name = StringTable.GetString(605)
        Me.cmdComprar.Size = New System.Drawing.Size(IntLookup.GetInteger(8296), IntLookup.GetInteger(8300))
        Me.cmdComprar.TabIndex = IntLookup.GetInteger(8304)
        Me.cmdComprar.Text = StringTable.GetString(626)
        Me.cmdComprar.UseVisualStyleBackColor = IntLookup.GetInteger(8308) <> 0
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Salir.FlatStyle = CType(IntLookup.GetInteger(8312), System.Windows.Forms.FlatStyle)
        Me.cmd_Salir.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(8316))
        Me.cmd_Salir.Image = CType(resources.GetObject(StringTable.GetString(5595)), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = CType(IntLookup.GetInteger(8320), System.Drawing.ContentAlignment)
        Me.cmd_Salir.ImeMode = CType(IntLookup.GetInteger(8324), System.Windows.Forms.ImeMode)
        Me.cmd_Salir.Location = New System.Drawing.Point(IntLookup.GetInteger(8328), IntLookup.GetInteger(8332))
        Me.cmd_Salir.Name = StringTable.GetString(5626)
        Me.cmd_Salir.Size = New System.Drawing.Size(IntLookup.GetInteger(8336), IntLookup.GetInteger(8340))
        Me.cmd_Salir.TabIndex = IntLookup.GetInteger(8344)
        Me.cmd_Salir.Text = StringTable.GetString(561)
        Me.cmd_Salir.UseVisualStyleBackColor = IntLookup.GetInteger(8348) <> 0
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(IntLookup.GetInteger(8352), IntLookup.GetInteger(8356))
        Me.Label10.Name = StringTable.GetString(2388)
        Me.Label10.Size = New System.Drawing.Size(IntLookup.GetInteger(8360), IntLookup.GetInteger(8364))
        Me.Label10.TabIndex = IntLookup.GetInteger(8368)
        Me.Label10.Text = StringTable.GetString(5645)
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(8372), CType(IntLookup.GetInteger(8376), System.Drawing.FontStyle), CType(IntLookup.GetInteger(8380), System.Drawing.GraphicsUnit), CByte(IntLookup.GetInteger(8384)))
        Me.Label9.Location = New System.Drawing.Point(IntLookup.GetInteger(8388), IntLookup.GetInteger(8392))
        Me.Label9.Name = StringTable.GetString(5899)
        Me.Label9.Size = New System.Drawing.Size(IntLookup.GetInteger(8396), IntLookup.GetInteger(8400))
        Me.Label9.TabIndex = IntLookup.GetInteger(8404)
        Me.Label9.Text = StringTable.GetString(5912)
        Me.Label9.TextAlign = CType(IntLookup.GetInteger(8408), System.Drawing.ContentAlignment)
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(8412), CType(IntLookup.GetInteger(8416), System.Drawing.FontStyle), CType(IntLookup.GetInteger(8420), System.Drawing.GraphicsUnit), CByte(IntLookup.GetInteger(8424)))
        Me.Label8.Location = New System.Drawing.Point(IntLookup.GetInteger(8428), IntLookup.GetInteger(8432))
        Me.Label8.Name = StringTable.GetString(5951)
        Me.Label8.Size = New System.Drawing.Size(IntLookup.GetInteger(8436), IntLookup.GetInteger(8440))
        Me.Label8.TabIndex = IntLookup.GetInteger(8444)
        Me.Label8.Text = StringTable.GetString(8667)
        Me.Label8.TextAlign = CType(IntLookup.GetInteger(8448), System.Drawing.ContentAlignment)
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(8452), CType(IntLookup.GetInteger(8456), System.Drawing.FontStyle), CType(IntLookup.GetInteger(8460), System.Drawing.GraphicsUnit), CByte(IntLookup.GetInteger(8464)))
        Me.Label7.Location = New System.Drawing.Point(IntLookup.GetInteger(8468), IntLookup.GetInteger(8472))
        Me.Label7.Name = StringTable.GetString(2846)
        Me.Label7.Size = New System.Drawing.Size(IntLookup.GetInteger(8476), IntLookup.GetInteger(8480))
        Me.Label7.TabIndex = IntLookup.GetInteger(8484)
        Me.Label7.Text = StringTable.GetString(6039)
        Me.Label7.TextAlign = CType(IntLookup.GetInteger(8488), System.Drawing.ContentAlignment)
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(8492), CType(IntLookup.GetInteger(8496), System.Drawing.FontStyle), CType(IntLookup.GetInteger(8500), System.Drawing.GraphicsUnit), CByte(IntLookup.GetInteger(8504)))
        Me.Label6.Location = New System.Drawing.Point(IntLookup.GetInteger(8508), IntLookup.GetInteger(8512))
        Me.Label6.Name = StringTable.GetString(2833)
        Me.Label6.Size = New System.Drawing.Size(IntLookup.GetInteger(8516), IntLookup.GetInteger(8520))
        Me.Label6.TabIndex = IntLookup.GetInteger(8524)
        Me.Label6.Text = StringTable.GetString(6084)
        Me.Label6.TextAlign = CType(IntLookup.GetInteger(8528), System.Drawing.ContentAlignment)
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(8532), CType(IntLookup.GetInteger(8536), System.Drawing.FontStyle), CType(IntLookup.GetInteger(8540), System.Drawing.GraphicsUnit), CByte(IntLookup.GetInteger(8544)))
        Me.Label5.Location = New System.Drawing.Point(IntLookup.GetInteger(8548), IntLookup.GetInteger(8552))
        Me.Label5.Name = StringTable.GetString(2310)
        Me.Label5.Size = New System.Drawing.Size(IntLookup.GetInteger(8556), IntLookup.GetInteger(8560))
        Me.Label5.TabIndex = IntLookup.GetInteger(8564)
        Me.Label5.Text = StringTable.GetString(6153)
        Me.Label5.TextAlign = CType(IntLookup.GetInteger(8568), System.Drawing.ContentAlignment)
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(8572), CType(IntLookup.GetInteger(8576), System.Drawing.FontStyle), CType(IntLookup.GetInteger(8580), System.Drawing.GraphicsUnit), CByte(IntLookup.GetInteger(8584)))
        Me.Label4.Location = New System.Drawing.Point(IntLookup.GetInteger(8588), IntLookup.GetInteger(8592))
        Me.Label4.Name = StringTable.GetString(876)
        Me.Label4.Size = New System.Drawing.Size(IntLookup.GetInteger(8596), IntLookup.GetInteger(8600))
        Me.Label4.TabIndex = IntLookup.GetInteger(8604)
        Me.Label4.Text = StringTable.GetString(8833)
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(8608), CType(IntLookup.GetInteger(8612), System.Drawing.FontStyle), CType(IntLookup.GetInteger(8616), System.Drawing.GraphicsUnit), CByte(IntLookup.GetInteger(8620)))
        Me.Label3.Location = New System.Drawing.Point(IntLookup.GetInteger(8624), IntLookup.GetInteger(8628))
        Me.Label3.Name = StringTable.GetString(1039)
        Me.Label3.Size = New System.Drawing.Size(IntLookup.GetInteger(8632), IntLookup.GetInteger(8636))
        Me.Label3.TabIndex = IntLookup.GetInteger(8640)
        Me.Label3.Text = StringTable.GetString(9179)
        '
        'Label2
        '
        Me.Label2.AutoSize = IntLookup.GetInteger(8644) <> 0
        Me.Label2.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(8648), CType(IntLookup.GetInteger(8652), System.Drawing.FontStyle), CType(IntLookup.GetInteger(8656), System.Drawing.GraphicsUnit), CByte(IntLookup.GetInteger(8660)))
        Me.Label2.Location = New System.Drawing.Point(IntLookup.GetInteger(8664), IntLookup.GetInteger(8668))
        Me.Label2.Name = StringTable.GetString(502)
        Me.Label2.Size = New System.Drawing.Size(IntLookup.GetInteger(8672), IntLookup.GetInteger(8676))
        Me.Label2.TabIndex = IntLookup.GetInteger(8680)
        Me.Label2.Text = StringTable.GetString(9507)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font(StringTable.GetString(362), IntLookup.GetSingle(8684), CType(IntLookup.GetInteger(8688), System.Drawing.FontStyle), CType(IntLookup.GetInteger(8692), System.Drawing.GraphicsUnit), CByte(IntLookup.GetInteger(8696)))
        Me.Label1.Location = New System.Drawing.Point(IntLookup.GetInteger(8700), IntLookup.GetInteger(8704))
        Me.Label1.Name = StringTable.GetString(1625)
        Me.Label1.Size = New System.Drawing.Size(IntLookup.GetInteger(8708), IntLookup.GetInteger(8712))
        Me.Label1.TabIndex = IntLookup.GetInteger(8716)
        Me.Label1.Text = StringTable.GetString(8366)
        Me.Label1.TextAlign = CType(IntLookup.GetInteger(8720), System.Drawing.ContentAlignment)
        '
        'tmrResalto
        '
        Me.tmrResalto.Enabled = IntLookup.GetInteger(8724) <> 0
        Me.tmrResalto.Interval = IntLookup.GetInteger(8728)
        '
        'frmModCaducadoSolver
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(IntLookup.GetSingle(8732), IntLookup.GetSingle(8736))
        Me.AutoScaleMode = CType(IntLookup.GetInteger(8740), System.Windows.Forms.AutoScaleMode)
        Me.ClientSize = New System.Drawing.Size(IntLookup.GetInteger(8744), IntLookup.GetInteger(8748))
        Me.Controls.Add(Me.frPadre)
        Me.Icon = CType(resources.GetObject(StringTable.GetString(3886)), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(IntLookup.GetInteger(8752), IntLookup.GetInteger(8756))
        Me.Name = StringTable.GetString(9665)
        Me.StartPosition = CType(IntLookup.GetInteger(8760), System.Windows.Forms.FormStartPosition)
        Me.Text = StringTable.GetString(8366)
        Me.frPadre.ResumeLayout(IntLookup.GetInteger(8764) <> 0)
        Me.frhijo.ResumeLayout(IntLookup.GetInteger(8768) <> 0)
        Me.frNieto.ResumeLayout(IntLookup.GetInteger(8772) <> 0)
        Me.frTPV.ResumeLayout(IntLookup.GetInteger(8776) <> 0)
        Me.frTPV.PerformLayout()
        Me.ResumeLayout(IntLookup.GetInteger(8780) <> 0)

    End Sub

    Friend WithEvents frPadre As System.Windows.Forms.Panel
    Friend WithEvents frhijo As System.Windows.Forms.Panel
    Friend WithEvents frNieto As System.Windows.Forms.Panel
    Friend WithEvents frTPV As System.Windows.Forms.Panel
    Friend WithEvents cmdComprar As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tmrResalto As System.Windows.Forms.Timer
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
