<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrincipalSolver
    Inherits System.Windows.Forms.Form

    'Los estilos visuales son creados en Redimensionar(form).

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    '¡OJO! si se realiza alguna modificación, el formulario no acepta los nuevos cambios y origina errores
    'Puede modificarse con el editor de código del formulario
    'NO utilice el Diseñador de Windows Forms para modificarlo.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipalSolver))
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.picGoogleMas = New System.Windows.Forms.PictureBox()
        Me.picLinkedin = New System.Windows.Forms.PictureBox()
        Me.picFacebook = New System.Windows.Forms.PictureBox()
        Me.frPanelFechas = New System.Windows.Forms.Panel()
        Me.lblInfoMto = New System.Windows.Forms.Label()
        Me.lblFechaCad = New System.Windows.Forms.Label()
        Me.lblFechaInst = New System.Windows.Forms.Label()
        Me.lblInfoFecha2 = New System.Windows.Forms.Label()
        Me.lblInfoFecha1 = New System.Windows.Forms.Label()
        Me.lblTipoReg = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.frTPV = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.frProyectoTPV = New System.Windows.Forms.Panel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.lblUltimaActualizacion = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.frLogoTPV = New System.Windows.Forms.Panel()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.cmdCondiciones = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.cmdRegistro = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGoogleMas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLinkedin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFacebook, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frPanelFechas.SuspendLayout()
        Me.frTPV.SuspendLayout()
        Me.frProyectoTPV.SuspendLayout()
        Me.frLogoTPV.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(ExisteValorConfig(2316), ExisteValorConfig(2320), ExisteValorConfig(2324))
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.frPanelFechas)
        Me.Panel3.Controls.Add(Me.lblTipoReg)
        Me.Panel3.Controls.Add(Me.Label22)
        Me.Panel3.Controls.Add(Me.frTPV)
        Me.Panel3.Controls.Add(Me.frProyectoTPV)
        Me.Panel3.Controls.Add(Me.frLogoTPV)
        Me.Panel3.Location = New System.Drawing.Point(ExisteValorConfig(2328), ExisteValorConfig(2332))
        Me.Panel3.Name = ObtenerValorCampoString(1249)
        Me.Panel3.Size = New System.Drawing.Size(ExisteValorConfig(2336), ExisteValorConfig(2340))
        Me.Panel3.TabIndex = ExisteValorConfig(2344)
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.PictureBox1)
        Me.Panel4.Controls.Add(Me.picGoogleMas)
        Me.Panel4.Controls.Add(Me.picLinkedin)
        Me.Panel4.Controls.Add(Me.picFacebook)
        Me.Panel4.Location = New System.Drawing.Point(ExisteValorConfig(2348), ExisteValorConfig(2352))
        Me.Panel4.Name = ObtenerValorCampoString(3508)
        Me.Panel4.Size = New System.Drawing.Size(ExisteValorConfig(2356), ExisteValorConfig(2360))
        Me.Panel4.TabIndex = ExisteValorConfig(2364)
        Me.Panel4.Visible = ExisteValorConfig(2368)
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject(ObtenerValorCampoString(1333)), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(ExisteValorConfig(2372), ExisteValorConfig(2376))
        Me.PictureBox1.Name = ObtenerValorCampoString(1368)
        Me.PictureBox1.Size = New System.Drawing.Size(ExisteValorConfig(2380), ExisteValorConfig(2384))
        Me.PictureBox1.SizeMode = CType(ExisteValorConfig(2388), System.Windows.Forms.PictureBoxSizeMode)
        Me.PictureBox1.TabIndex = ExisteValorConfig(2392)
        Me.PictureBox1.TabStop = ExisteValorConfig(2396)
        '
        'picGoogleMas
        '
        Me.picGoogleMas.Image = CType(resources.GetObject(ObtenerValorCampoString(3521)), System.Drawing.Image)
        Me.picGoogleMas.Location = New System.Drawing.Point(ExisteValorConfig(2400), ExisteValorConfig(2404))
        Me.picGoogleMas.Name = ObtenerValorCampoString(3558)
        Me.picGoogleMas.Size = New System.Drawing.Size(ExisteValorConfig(2408), ExisteValorConfig(2412))
        Me.picGoogleMas.SizeMode = CType(ExisteValorConfig(2416), System.Windows.Forms.PictureBoxSizeMode)
        Me.picGoogleMas.TabIndex = ExisteValorConfig(2420)
        Me.picGoogleMas.TabStop = ExisteValorConfig(2424)
        '
        'picLinkedin
        '
        Me.picLinkedin.Image = CType(resources.GetObject(ObtenerValorCampoString(3583)), System.Drawing.Image)
        Me.picLinkedin.Location = New System.Drawing.Point(ExisteValorConfig(2428), ExisteValorConfig(2432))
        Me.picLinkedin.Name = ObtenerValorCampoString(3618)
        Me.picLinkedin.Size = New System.Drawing.Size(ExisteValorConfig(2436), ExisteValorConfig(2440))
        Me.picLinkedin.SizeMode = CType(ExisteValorConfig(2444), System.Windows.Forms.PictureBoxSizeMode)
        Me.picLinkedin.TabIndex = ExisteValorConfig(2448)
        Me.picLinkedin.TabStop = ExisteValorConfig(2452)
        '
        'picFacebook
        '
        Me.picFacebook.Image = CType(resources.GetObject(ObtenerValorCampoString(3641)), System.Drawing.Image)
        Me.picFacebook.Location = New System.Drawing.Point(ExisteValorConfig(2456), ExisteValorConfig(2460))
        Me.picFacebook.Name = ObtenerValorCampoString(3676)
        Me.picFacebook.Size = New System.Drawing.Size(ExisteValorConfig(2464), ExisteValorConfig(2468))
        Me.picFacebook.SizeMode = CType(ExisteValorConfig(2472), System.Windows.Forms.PictureBoxSizeMode)
        Me.picFacebook.TabIndex = ExisteValorConfig(2476)
        Me.picFacebook.TabStop = ExisteValorConfig(2480)
        '
        'frPanelFechas
        '
        Me.frPanelFechas.Controls.Add(Me.lblInfoMto)
        Me.frPanelFechas.Controls.Add(Me.lblFechaCad)
        Me.frPanelFechas.Controls.Add(Me.lblFechaInst)
        Me.frPanelFechas.Controls.Add(Me.lblInfoFecha2)
        Me.frPanelFechas.Controls.Add(Me.lblInfoFecha1)
        Me.frPanelFechas.Location = New System.Drawing.Point(ExisteValorConfig(2484), ExisteValorConfig(2488))
        Me.frPanelFechas.Name = ObtenerValorCampoString(2477)
        Me.frPanelFechas.Size = New System.Drawing.Size(ExisteValorConfig(2492), ExisteValorConfig(2496))
        Me.frPanelFechas.TabIndex = ExisteValorConfig(2500)
        '
        'lblInfoMto
        '
        Me.lblInfoMto.AutoSize = ExisteValorConfig(2504)
        Me.lblInfoMto.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(2508))
        Me.lblInfoMto.ImeMode = CType(ExisteValorConfig(2512), System.Windows.Forms.ImeMode)
        Me.lblInfoMto.Location = New System.Drawing.Point(ExisteValorConfig(2516), ExisteValorConfig(2520))
        Me.lblInfoMto.Name = ObtenerValorCampoString(2504)
        Me.lblInfoMto.Size = New System.Drawing.Size(ExisteValorConfig(2524), ExisteValorConfig(2528))
        Me.lblInfoMto.TabIndex = ExisteValorConfig(2532)
        Me.lblInfoMto.Text = ObtenerValorCampoString(2525)
        Me.lblInfoMto.Visible = ExisteValorConfig(2536)
        '
        'lblFechaCad
        '
        Me.lblFechaCad.AutoSize = ExisteValorConfig(2540)
        Me.lblFechaCad.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(2544), CType(ExisteValorConfig(2548), System.Drawing.FontStyle))
        Me.lblFechaCad.ImeMode = CType(ExisteValorConfig(2552), System.Windows.Forms.ImeMode)
        Me.lblFechaCad.Location = New System.Drawing.Point(ExisteValorConfig(2556), ExisteValorConfig(2560))
        Me.lblFechaCad.Name = ObtenerValorCampoString(2588)
        Me.lblFechaCad.Size = New System.Drawing.Size(ExisteValorConfig(2564), ExisteValorConfig(2568))
        Me.lblFechaCad.TabIndex = ExisteValorConfig(2572)
        Me.lblFechaCad.Text = ObtenerValorCampoString(2611)
        '
        'lblFechaInst
        '
        Me.lblFechaInst.AutoSize = ExisteValorConfig(2576)
        Me.lblFechaInst.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(2580), CType(ExisteValorConfig(2584), System.Drawing.FontStyle))
        Me.lblFechaInst.ImeMode = CType(ExisteValorConfig(2588), System.Windows.Forms.ImeMode)
        Me.lblFechaInst.Location = New System.Drawing.Point(ExisteValorConfig(2592), ExisteValorConfig(2596))
        Me.lblFechaInst.Name = ObtenerValorCampoString(2632)
        Me.lblFechaInst.Size = New System.Drawing.Size(ExisteValorConfig(2600), ExisteValorConfig(2604))
        Me.lblFechaInst.TabIndex = ExisteValorConfig(2608)
        Me.lblFechaInst.Text = ObtenerValorCampoString(2611)
        '
        'lblInfoFecha2
        '
        Me.lblInfoFecha2.AutoSize = ExisteValorConfig(2612)
        Me.lblInfoFecha2.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(2616))
        Me.lblInfoFecha2.ImeMode = CType(ExisteValorConfig(2620), System.Windows.Forms.ImeMode)
        Me.lblInfoFecha2.Location = New System.Drawing.Point(ExisteValorConfig(2624), ExisteValorConfig(2628))
        Me.lblInfoFecha2.Name = ObtenerValorCampoString(2657)
        Me.lblInfoFecha2.Size = New System.Drawing.Size(ExisteValorConfig(2632), ExisteValorConfig(2636))
        Me.lblInfoFecha2.TabIndex = ExisteValorConfig(2640)
        Me.lblInfoFecha2.Text = ObtenerValorCampoString(2684)
        '
        'lblInfoFecha1
        '
        Me.lblInfoFecha1.AutoSize = ExisteValorConfig(2644)
        Me.lblInfoFecha1.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(2648))
        Me.lblInfoFecha1.ImeMode = CType(ExisteValorConfig(2652), System.Windows.Forms.ImeMode)
        Me.lblInfoFecha1.Location = New System.Drawing.Point(ExisteValorConfig(2656), ExisteValorConfig(2660))
        Me.lblInfoFecha1.Name = ObtenerValorCampoString(2723)
        Me.lblInfoFecha1.Size = New System.Drawing.Size(ExisteValorConfig(2664), ExisteValorConfig(2668))
        Me.lblInfoFecha1.TabIndex = ExisteValorConfig(2672)
        Me.lblInfoFecha1.Text = ObtenerValorCampoString(2750)
        '
        'lblTipoReg
        '
        Me.lblTipoReg.AutoSize = ExisteValorConfig(2676)
        Me.lblTipoReg.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(2680), CType(ExisteValorConfig(2684), System.Drawing.FontStyle))
        Me.lblTipoReg.ImeMode = CType(ExisteValorConfig(2688), System.Windows.Forms.ImeMode)
        Me.lblTipoReg.Location = New System.Drawing.Point(ExisteValorConfig(2692), ExisteValorConfig(2696))
        Me.lblTipoReg.Name = ObtenerValorCampoString(2793)
        Me.lblTipoReg.Size = New System.Drawing.Size(ExisteValorConfig(2700), ExisteValorConfig(2704))
        Me.lblTipoReg.TabIndex = ExisteValorConfig(2708)
        Me.lblTipoReg.Text = ObtenerValorCampoString(309)
        '
        'Label22
        '
        Me.Label22.AutoSize = ExisteValorConfig(2712)
        Me.Label22.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(2716))
        Me.Label22.ImeMode = CType(ExisteValorConfig(2720), System.Windows.Forms.ImeMode)
        Me.Label22.Location = New System.Drawing.Point(ExisteValorConfig(2724), ExisteValorConfig(2728))
        Me.Label22.Name = ObtenerValorCampoString(2814)
        Me.Label22.Size = New System.Drawing.Size(ExisteValorConfig(2732), ExisteValorConfig(2736))
        Me.Label22.TabIndex = ExisteValorConfig(2740)
        Me.Label22.Text = ObtenerValorCampoString(2829)
        '
        'frTPV
        '
        Me.frTPV.BackColor = System.Drawing.Color.FromArgb(ExisteValorConfig(2744), ExisteValorConfig(2748), ExisteValorConfig(2752))
        Me.frTPV.Controls.Add(Me.Panel9)
        Me.frTPV.Controls.Add(Me.Panel8)
        Me.frTPV.Controls.Add(Me.Panel7)
        Me.frTPV.Controls.Add(Me.Panel6)
        Me.frTPV.Controls.Add(Me.Label28)
        Me.frTPV.Controls.Add(Me.Label29)
        Me.frTPV.Controls.Add(Me.Label20)
        Me.frTPV.Controls.Add(Me.Label21)
        Me.frTPV.Controls.Add(Me.Label18)
        Me.frTPV.Controls.Add(Me.Label19)
        Me.frTPV.Controls.Add(Me.Label16)
        Me.frTPV.Controls.Add(Me.Label17)
        Me.frTPV.Controls.Add(Me.Label10)
        Me.frTPV.Controls.Add(Me.Label11)
        Me.frTPV.Controls.Add(Me.Label12)
        Me.frTPV.Controls.Add(Me.Label13)
        Me.frTPV.Controls.Add(Me.Label14)
        Me.frTPV.Controls.Add(Me.Label15)
        Me.frTPV.Controls.Add(Me.Label8)
        Me.frTPV.Controls.Add(Me.Label9)
        Me.frTPV.Controls.Add(Me.Panel5)
        Me.frTPV.Controls.Add(Me.Label6)
        Me.frTPV.Controls.Add(Me.Label7)
        Me.frTPV.Controls.Add(Me.Label40)
        Me.frTPV.Controls.Add(Me.Label23)
        Me.frTPV.Controls.Add(Me.Label24)
        Me.frTPV.Location = New System.Drawing.Point(ExisteValorConfig(2756), ExisteValorConfig(2760))
        Me.frTPV.Name = ObtenerValorCampoString(1391)
        Me.frTPV.Size = New System.Drawing.Size(ExisteValorConfig(2764), ExisteValorConfig(2768))
        Me.frTPV.TabIndex = ExisteValorConfig(2772)
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.White
        Me.Panel9.Location = New System.Drawing.Point(ExisteValorConfig(2776), ExisteValorConfig(2780))
        Me.Panel9.Name = ObtenerValorCampoString(1402)
        Me.Panel9.Size = New System.Drawing.Size(ExisteValorConfig(2784), ExisteValorConfig(2788))
        Me.Panel9.TabIndex = ExisteValorConfig(2792)
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.White
        Me.Panel8.Location = New System.Drawing.Point(ExisteValorConfig(2796), ExisteValorConfig(2800))
        Me.Panel8.Name = ObtenerValorCampoString(1415)
        Me.Panel8.Size = New System.Drawing.Size(ExisteValorConfig(2804), ExisteValorConfig(2808))
        Me.Panel8.TabIndex = ExisteValorConfig(2812)
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.White
        Me.Panel7.Location = New System.Drawing.Point(ExisteValorConfig(2816), ExisteValorConfig(2820))
        Me.Panel7.Name = ObtenerValorCampoString(1428)
        Me.Panel7.Size = New System.Drawing.Size(ExisteValorConfig(2824), ExisteValorConfig(2828))
        Me.Panel7.TabIndex = ExisteValorConfig(2832)
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.Location = New System.Drawing.Point(ExisteValorConfig(2836), ExisteValorConfig(2840))
        Me.Panel6.Name = ObtenerValorCampoString(1441)
        Me.Panel6.Size = New System.Drawing.Size(ExisteValorConfig(2844), ExisteValorConfig(2848))
        Me.Panel6.TabIndex = ExisteValorConfig(2852)
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(2856))
        Me.Label28.ImeMode = CType(ExisteValorConfig(2860), System.Windows.Forms.ImeMode)
        Me.Label28.Location = New System.Drawing.Point(ExisteValorConfig(2864), ExisteValorConfig(2868))
        Me.Label28.Name = ObtenerValorCampoString(1454)
        Me.Label28.Size = New System.Drawing.Size(ExisteValorConfig(2872), ExisteValorConfig(2876))
        Me.Label28.TabIndex = ExisteValorConfig(2880)
        Me.Label28.Text = ObtenerValorCampoString(1469)
        Me.Label28.TextAlign = CType(ExisteValorConfig(2884), System.Drawing.ContentAlignment)
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(2888))
        Me.Label29.ImeMode = CType(ExisteValorConfig(2892), System.Windows.Forms.ImeMode)
        Me.Label29.Location = New System.Drawing.Point(ExisteValorConfig(2896), ExisteValorConfig(2900))
        Me.Label29.Name = ObtenerValorCampoString(1500)
        Me.Label29.Size = New System.Drawing.Size(ExisteValorConfig(2904), ExisteValorConfig(2908))
        Me.Label29.TabIndex = ExisteValorConfig(2912)
        Me.Label29.Text = ObtenerValorCampoString(1515)
        Me.Label29.TextAlign = CType(ExisteValorConfig(2916), System.Drawing.ContentAlignment)
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(2920))
        Me.Label20.ImeMode = CType(ExisteValorConfig(2924), System.Windows.Forms.ImeMode)
        Me.Label20.Location = New System.Drawing.Point(ExisteValorConfig(2928), ExisteValorConfig(2932))
        Me.Label20.Name = ObtenerValorCampoString(1550)
        Me.Label20.Size = New System.Drawing.Size(ExisteValorConfig(2936), ExisteValorConfig(2940))
        Me.Label20.TabIndex = ExisteValorConfig(2944)
        Me.Label20.Text = ObtenerValorCampoString(1565)
        Me.Label20.TextAlign = CType(ExisteValorConfig(2948), System.Drawing.ContentAlignment)
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(2952))
        Me.Label21.ImeMode = CType(ExisteValorConfig(2956), System.Windows.Forms.ImeMode)
        Me.Label21.Location = New System.Drawing.Point(ExisteValorConfig(2960), ExisteValorConfig(2964))
        Me.Label21.Name = ObtenerValorCampoString(1600)
        Me.Label21.Size = New System.Drawing.Size(ExisteValorConfig(2968), ExisteValorConfig(2972))
        Me.Label21.TabIndex = ExisteValorConfig(2976)
        Me.Label21.Text = ObtenerValorCampoString(1615)
        Me.Label21.TextAlign = CType(ExisteValorConfig(2980), System.Drawing.ContentAlignment)
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(2984))
        Me.Label18.ImeMode = CType(ExisteValorConfig(2988), System.Windows.Forms.ImeMode)
        Me.Label18.Location = New System.Drawing.Point(ExisteValorConfig(2992), ExisteValorConfig(2996))
        Me.Label18.Name = ObtenerValorCampoString(1646)
        Me.Label18.Size = New System.Drawing.Size(ExisteValorConfig(3000), ExisteValorConfig(3004))
        Me.Label18.TabIndex = ExisteValorConfig(3008)
        Me.Label18.Text = ObtenerValorCampoString(1661)
        Me.Label18.TextAlign = CType(ExisteValorConfig(3012), System.Drawing.ContentAlignment)
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3016))
        Me.Label19.ImeMode = CType(ExisteValorConfig(3020), System.Windows.Forms.ImeMode)
        Me.Label19.Location = New System.Drawing.Point(ExisteValorConfig(3024), ExisteValorConfig(3028))
        Me.Label19.Name = ObtenerValorCampoString(1696)
        Me.Label19.Size = New System.Drawing.Size(ExisteValorConfig(3032), ExisteValorConfig(3036))
        Me.Label19.TabIndex = ExisteValorConfig(3040)
        Me.Label19.Text = ObtenerValorCampoString(1711)
        Me.Label19.TextAlign = CType(ExisteValorConfig(3044), System.Drawing.ContentAlignment)
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3048))
        Me.Label16.ImeMode = CType(ExisteValorConfig(3052), System.Windows.Forms.ImeMode)
        Me.Label16.Location = New System.Drawing.Point(ExisteValorConfig(3056), ExisteValorConfig(3060))
        Me.Label16.Name = ObtenerValorCampoString(1734)
        Me.Label16.Size = New System.Drawing.Size(ExisteValorConfig(3064), ExisteValorConfig(3068))
        Me.Label16.TabIndex = ExisteValorConfig(3072)
        Me.Label16.Text = ObtenerValorCampoString(1749)
        Me.Label16.TextAlign = CType(ExisteValorConfig(3076), System.Drawing.ContentAlignment)
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3080))
        Me.Label17.ImeMode = CType(ExisteValorConfig(3084), System.Windows.Forms.ImeMode)
        Me.Label17.Location = New System.Drawing.Point(ExisteValorConfig(3088), ExisteValorConfig(3092))
        Me.Label17.Name = ObtenerValorCampoString(1786)
        Me.Label17.Size = New System.Drawing.Size(ExisteValorConfig(3096), ExisteValorConfig(3100))
        Me.Label17.TabIndex = ExisteValorConfig(3104)
        Me.Label17.Text = ObtenerValorCampoString(1801)
        Me.Label17.TextAlign = CType(ExisteValorConfig(3108), System.Drawing.ContentAlignment)
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3112))
        Me.Label10.ImeMode = CType(ExisteValorConfig(3116), System.Windows.Forms.ImeMode)
        Me.Label10.Location = New System.Drawing.Point(ExisteValorConfig(3120), ExisteValorConfig(3124))
        Me.Label10.Name = ObtenerValorCampoString(1822)
        Me.Label10.Size = New System.Drawing.Size(ExisteValorConfig(3128), ExisteValorConfig(3132))
        Me.Label10.TabIndex = ExisteValorConfig(3136)
        Me.Label10.Text = ObtenerValorCampoString(1837)
        Me.Label10.TextAlign = CType(ExisteValorConfig(3140), System.Drawing.ContentAlignment)
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3144))
        Me.Label11.ImeMode = CType(ExisteValorConfig(3148), System.Windows.Forms.ImeMode)
        Me.Label11.Location = New System.Drawing.Point(ExisteValorConfig(3152), ExisteValorConfig(3156))
        Me.Label11.Name = ObtenerValorCampoString(1872)
        Me.Label11.Size = New System.Drawing.Size(ExisteValorConfig(3160), ExisteValorConfig(3164))
        Me.Label11.TabIndex = ExisteValorConfig(3168)
        Me.Label11.Text = ObtenerValorCampoString(3699)
        Me.Label11.TextAlign = CType(ExisteValorConfig(3172), System.Drawing.ContentAlignment)
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3176))
        Me.Label12.ImeMode = CType(ExisteValorConfig(3180), System.Windows.Forms.ImeMode)
        Me.Label12.Location = New System.Drawing.Point(ExisteValorConfig(3184), ExisteValorConfig(3188))
        Me.Label12.Name = ObtenerValorCampoString(1918)
        Me.Label12.Size = New System.Drawing.Size(ExisteValorConfig(3192), ExisteValorConfig(3196))
        Me.Label12.TabIndex = ExisteValorConfig(3200)
        Me.Label12.Text = ObtenerValorCampoString(3732)
        Me.Label12.TextAlign = CType(ExisteValorConfig(3204), System.Drawing.ContentAlignment)
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3208))
        Me.Label13.ImeMode = CType(ExisteValorConfig(3212), System.Windows.Forms.ImeMode)
        Me.Label13.Location = New System.Drawing.Point(ExisteValorConfig(3216), ExisteValorConfig(3220))
        Me.Label13.Name = ObtenerValorCampoString(1964)
        Me.Label13.Size = New System.Drawing.Size(ExisteValorConfig(3224), ExisteValorConfig(3228))
        Me.Label13.TabIndex = ExisteValorConfig(3232)
        Me.Label13.Text = ObtenerValorCampoString(1979)
        Me.Label13.TextAlign = CType(ExisteValorConfig(3236), System.Drawing.ContentAlignment)
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3240))
        Me.Label14.ImeMode = CType(ExisteValorConfig(3244), System.Windows.Forms.ImeMode)
        Me.Label14.Location = New System.Drawing.Point(ExisteValorConfig(3248), ExisteValorConfig(3252))
        Me.Label14.Name = ObtenerValorCampoString(2008)
        Me.Label14.Size = New System.Drawing.Size(ExisteValorConfig(3256), ExisteValorConfig(3260))
        Me.Label14.TabIndex = ExisteValorConfig(3264)
        Me.Label14.Text = ObtenerValorCampoString(2023)
        Me.Label14.TextAlign = CType(ExisteValorConfig(3268), System.Drawing.ContentAlignment)
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3272))
        Me.Label15.ImeMode = CType(ExisteValorConfig(3276), System.Windows.Forms.ImeMode)
        Me.Label15.Location = New System.Drawing.Point(ExisteValorConfig(3280), ExisteValorConfig(3284))
        Me.Label15.Name = ObtenerValorCampoString(2058)
        Me.Label15.Size = New System.Drawing.Size(ExisteValorConfig(3288), ExisteValorConfig(3292))
        Me.Label15.TabIndex = ExisteValorConfig(3296)
        Me.Label15.Text = ObtenerValorCampoString(2073)
        Me.Label15.TextAlign = CType(ExisteValorConfig(3300), System.Drawing.ContentAlignment)
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3304))
        Me.Label8.ImeMode = CType(ExisteValorConfig(3308), System.Windows.Forms.ImeMode)
        Me.Label8.Location = New System.Drawing.Point(ExisteValorConfig(3312), ExisteValorConfig(3316))
        Me.Label8.Name = ObtenerValorCampoString(2096)
        Me.Label8.Size = New System.Drawing.Size(ExisteValorConfig(3320), ExisteValorConfig(3324))
        Me.Label8.TabIndex = ExisteValorConfig(3328)
        Me.Label8.Text = ObtenerValorCampoString(2109)
        Me.Label8.TextAlign = CType(ExisteValorConfig(3332), System.Drawing.ContentAlignment)
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3336))
        Me.Label9.ImeMode = CType(ExisteValorConfig(3340), System.Windows.Forms.ImeMode)
        Me.Label9.Location = New System.Drawing.Point(ExisteValorConfig(3344), ExisteValorConfig(3348))
        Me.Label9.Name = ObtenerValorCampoString(2144)
        Me.Label9.Size = New System.Drawing.Size(ExisteValorConfig(3352), ExisteValorConfig(3356))
        Me.Label9.TabIndex = ExisteValorConfig(3360)
        Me.Label9.Text = ObtenerValorCampoString(2157)
        Me.Label9.TextAlign = CType(ExisteValorConfig(3364), System.Drawing.ContentAlignment)
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Location = New System.Drawing.Point(ExisteValorConfig(3368), ExisteValorConfig(3372))
        Me.Panel5.Name = ObtenerValorCampoString(2206)
        Me.Panel5.Size = New System.Drawing.Size(ExisteValorConfig(3376), ExisteValorConfig(3380))
        Me.Panel5.TabIndex = ExisteValorConfig(3384)
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3388))
        Me.Label6.ImeMode = CType(ExisteValorConfig(3392), System.Windows.Forms.ImeMode)
        Me.Label6.Location = New System.Drawing.Point(ExisteValorConfig(3396), ExisteValorConfig(3400))
        Me.Label6.Name = ObtenerValorCampoString(2219)
        Me.Label6.Size = New System.Drawing.Size(ExisteValorConfig(3404), ExisteValorConfig(3408))
        Me.Label6.TabIndex = ExisteValorConfig(3412)
        Me.Label6.Text = ObtenerValorCampoString(2232)
        Me.Label6.TextAlign = CType(ExisteValorConfig(3416), System.Drawing.ContentAlignment)
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3420))
        Me.Label7.ImeMode = CType(ExisteValorConfig(3424), System.Windows.Forms.ImeMode)
        Me.Label7.Location = New System.Drawing.Point(ExisteValorConfig(3428), ExisteValorConfig(3432))
        Me.Label7.Name = ObtenerValorCampoString(2257)
        Me.Label7.Size = New System.Drawing.Size(ExisteValorConfig(3436), ExisteValorConfig(3440))
        Me.Label7.TabIndex = ExisteValorConfig(3444)
        Me.Label7.Text = ObtenerValorCampoString(2270)
        Me.Label7.TextAlign = CType(ExisteValorConfig(3448), System.Drawing.ContentAlignment)
        '
        'Label40
        '
        Me.Label40.AutoSize = ExisteValorConfig(3452)
        Me.Label40.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3456))
        Me.Label40.ImeMode = CType(ExisteValorConfig(3460), System.Windows.Forms.ImeMode)
        Me.Label40.Location = New System.Drawing.Point(ExisteValorConfig(3464), ExisteValorConfig(3468))
        Me.Label40.Name = ObtenerValorCampoString(3763)
        Me.Label40.Size = New System.Drawing.Size(ExisteValorConfig(3472), ExisteValorConfig(3476))
        Me.Label40.TabIndex = ExisteValorConfig(3480)
        Me.Label40.Text = ObtenerValorCampoString(3778)
        '
        'Label23
        '
        Me.Label23.AutoSize = ExisteValorConfig(3484)
        Me.Label23.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3488))
        Me.Label23.ImeMode = CType(ExisteValorConfig(3492), System.Windows.Forms.ImeMode)
        Me.Label23.Location = New System.Drawing.Point(ExisteValorConfig(3496), ExisteValorConfig(3500))
        Me.Label23.Name = ObtenerValorCampoString(3889)
        Me.Label23.Size = New System.Drawing.Size(ExisteValorConfig(3504), ExisteValorConfig(3508))
        Me.Label23.TabIndex = ExisteValorConfig(3512)
        Me.Label23.Text = ObtenerValorCampoString(3904)
        '
        'Label24
        '
        Me.Label24.AutoSize = ExisteValorConfig(3516)
        Me.Label24.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3520))
        Me.Label24.ImeMode = CType(ExisteValorConfig(3524), System.Windows.Forms.ImeMode)
        Me.Label24.Location = New System.Drawing.Point(ExisteValorConfig(3528), ExisteValorConfig(3532))
        Me.Label24.Name = ObtenerValorCampoString(3955)
        Me.Label24.Size = New System.Drawing.Size(ExisteValorConfig(3536), ExisteValorConfig(3540))
        Me.Label24.TabIndex = ExisteValorConfig(3544)
        Me.Label24.Text = ObtenerValorCampoString(2430)
        '
        'frProyectoTPV
        '
        Me.frProyectoTPV.BackColor = System.Drawing.Color.FromArgb(ExisteValorConfig(3548), ExisteValorConfig(3552), ExisteValorConfig(3556))
        Me.frProyectoTPV.Controls.Add(Me.Label42)
        Me.frProyectoTPV.Controls.Add(Me.lblUltimaActualizacion)
        Me.frProyectoTPV.Controls.Add(Me.Label44)
        Me.frProyectoTPV.Controls.Add(Me.lblVersion)
        Me.frProyectoTPV.Location = New System.Drawing.Point(ExisteValorConfig(3560), ExisteValorConfig(3564))
        Me.frProyectoTPV.Name = ObtenerValorCampoString(2900)
        Me.frProyectoTPV.Size = New System.Drawing.Size(ExisteValorConfig(3568), ExisteValorConfig(3572))
        Me.frProyectoTPV.TabIndex = ExisteValorConfig(3576)
        '
        'Label42
        '
        Me.Label42.AutoSize = ExisteValorConfig(3580)
        Me.Label42.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3584))
        Me.Label42.ImeMode = CType(ExisteValorConfig(3588), System.Windows.Forms.ImeMode)
        Me.Label42.Location = New System.Drawing.Point(ExisteValorConfig(3592), ExisteValorConfig(3596))
        Me.Label42.Name = ObtenerValorCampoString(2927)
        Me.Label42.Size = New System.Drawing.Size(ExisteValorConfig(3600), ExisteValorConfig(3604))
        Me.Label42.TabIndex = ExisteValorConfig(3608)
        Me.Label42.Text = ObtenerValorCampoString(3970)
        '
        'lblUltimaActualizacion
        '
        Me.lblUltimaActualizacion.AutoSize = ExisteValorConfig(3612)
        Me.lblUltimaActualizacion.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3616))
        Me.lblUltimaActualizacion.ImeMode = CType(ExisteValorConfig(3620), System.Windows.Forms.ImeMode)
        Me.lblUltimaActualizacion.Location = New System.Drawing.Point(ExisteValorConfig(3624), ExisteValorConfig(3628))
        Me.lblUltimaActualizacion.Name = ObtenerValorCampoString(3023)
        Me.lblUltimaActualizacion.Size = New System.Drawing.Size(ExisteValorConfig(3632), ExisteValorConfig(3636))
        Me.lblUltimaActualizacion.TabIndex = ExisteValorConfig(3640)
        Me.lblUltimaActualizacion.Text = ObtenerValorCampoString(3068)
        '
        'Label44
        '
        Me.Label44.AutoSize = ExisteValorConfig(3644)
        Me.Label44.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3648))
        Me.Label44.ImeMode = CType(ExisteValorConfig(3652), System.Windows.Forms.ImeMode)
        Me.Label44.Location = New System.Drawing.Point(ExisteValorConfig(3656), ExisteValorConfig(3660))
        Me.Label44.Name = ObtenerValorCampoString(3119)
        Me.Label44.Size = New System.Drawing.Size(ExisteValorConfig(3664), ExisteValorConfig(3668))
        Me.Label44.TabIndex = ExisteValorConfig(3672)
        Me.Label44.Text = ObtenerValorCampoString(4049)
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = ExisteValorConfig(3676)
        Me.lblVersion.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3680))
        Me.lblVersion.ImeMode = CType(ExisteValorConfig(3684), System.Windows.Forms.ImeMode)
        Me.lblVersion.Location = New System.Drawing.Point(ExisteValorConfig(3688), ExisteValorConfig(3692))
        Me.lblVersion.Name = ObtenerValorCampoString(3193)
        Me.lblVersion.Size = New System.Drawing.Size(ExisteValorConfig(3696), ExisteValorConfig(3700))
        Me.lblVersion.TabIndex = ExisteValorConfig(3704)
        Me.lblVersion.Text = ObtenerValorCampoString(4118)
        '
        'frLogoTPV
        '
        Me.frLogoTPV.BackColor = System.Drawing.Color.FromArgb(ExisteValorConfig(3708), ExisteValorConfig(3712), ExisteValorConfig(3716))
        Me.frLogoTPV.Controls.Add(Me.Label41)
        Me.frLogoTPV.Controls.Add(Me.PictureBox2)
        Me.frLogoTPV.Location = New System.Drawing.Point(ExisteValorConfig(3720), ExisteValorConfig(3724))
        Me.frLogoTPV.Name = ObtenerValorCampoString(3293)
        Me.frLogoTPV.Size = New System.Drawing.Size(ExisteValorConfig(3728), ExisteValorConfig(3732))
        Me.frLogoTPV.TabIndex = ExisteValorConfig(3736)
        '
        'Label41
        '
        Me.Label41.AutoSize = ExisteValorConfig(3740)
        Me.Label41.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3744), CType(ExisteValorConfig(3748), System.Drawing.FontStyle))
        Me.Label41.ForeColor = System.Drawing.Color.Black
        Me.Label41.ImeMode = CType(ExisteValorConfig(3752), System.Windows.Forms.ImeMode)
        Me.Label41.Location = New System.Drawing.Point(ExisteValorConfig(3756), ExisteValorConfig(3760))
        Me.Label41.Name = ObtenerValorCampoString(3312)
        Me.Label41.Size = New System.Drawing.Size(ExisteValorConfig(3764), ExisteValorConfig(3768))
        Me.Label41.TabIndex = ExisteValorConfig(3772)
        Me.Label41.Text = ObtenerValorCampoString(4189)
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject(ObtenerValorCampoString(3327)), System.Drawing.Image)
        Me.PictureBox2.ImeMode = CType(ExisteValorConfig(3776), System.Windows.Forms.ImeMode)
        Me.PictureBox2.Location = New System.Drawing.Point(ExisteValorConfig(3780), ExisteValorConfig(3784))
        Me.PictureBox2.Name = ObtenerValorCampoString(3362)
        Me.PictureBox2.Size = New System.Drawing.Size(ExisteValorConfig(3788), ExisteValorConfig(3792))
        Me.PictureBox2.SizeMode = CType(ExisteValorConfig(3796), System.Windows.Forms.PictureBoxSizeMode)
        Me.PictureBox2.TabIndex = ExisteValorConfig(3800)
        Me.PictureBox2.TabStop = ExisteValorConfig(3804)
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(ExisteValorConfig(3808), ExisteValorConfig(3812), ExisteValorConfig(3816))
        Me.Panel2.Controls.Add(Me.cmdYoutube)
        Me.Panel2.Controls.Add(Me.cmdCondiciones)
        Me.Panel2.Controls.Add(Me.cmd_Salir)
        Me.Panel2.Controls.Add(Me.cmdRegistro)
        Me.Panel2.Location = New System.Drawing.Point(ExisteValorConfig(3820), ExisteValorConfig(3824))
        Me.Panel2.Name = ObtenerValorCampoString(931)
        Me.Panel2.Size = New System.Drawing.Size(ExisteValorConfig(3828), ExisteValorConfig(3832))
        Me.Panel2.TabIndex = ExisteValorConfig(3836)
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = CType(ExisteValorConfig(3840), System.Windows.Forms.FlatStyle)
        Me.cmdYoutube.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3844), CType(ExisteValorConfig(3848), System.Drawing.FontStyle), CType(ExisteValorConfig(3852), System.Drawing.GraphicsUnit), CByte(ExisteValorConfig(3856)))
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject(ObtenerValorCampoString(4212)), System.Drawing.Image)
        Me.cmdYoutube.Location = New System.Drawing.Point(ExisteValorConfig(3860), ExisteValorConfig(3864))
        Me.cmdYoutube.Name = ObtenerValorCampoString(4245)
        Me.cmdYoutube.Size = New System.Drawing.Size(ExisteValorConfig(3868), ExisteValorConfig(3872))
        Me.cmdYoutube.TabIndex = ExisteValorConfig(3876)
        Me.cmdYoutube.UseVisualStyleBackColor = ExisteValorConfig(3880)
        Me.cmdYoutube.Visible = ExisteValorConfig(3884)
        '
        'cmdCondiciones
        '
        Me.cmdCondiciones.BackColor = System.Drawing.Color.White
        Me.cmdCondiciones.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCondiciones.FlatStyle = CType(ExisteValorConfig(3888), System.Windows.Forms.FlatStyle)
        Me.cmdCondiciones.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3892), CType(ExisteValorConfig(3896), System.Drawing.FontStyle), CType(ExisteValorConfig(3900), System.Drawing.GraphicsUnit), CByte(ExisteValorConfig(3904)))
        Me.cmdCondiciones.Image = CType(resources.GetObject(ObtenerValorCampoString(944)), System.Drawing.Image)
        Me.cmdCondiciones.ImageAlign = CType(ExisteValorConfig(3908), System.Drawing.ContentAlignment)
        Me.cmdCondiciones.ImeMode = CType(ExisteValorConfig(3912), System.Windows.Forms.ImeMode)
        Me.cmdCondiciones.Location = New System.Drawing.Point(ExisteValorConfig(3916), ExisteValorConfig(3920))
        Me.cmdCondiciones.Name = ObtenerValorCampoString(985)
        Me.cmdCondiciones.Size = New System.Drawing.Size(ExisteValorConfig(3924), ExisteValorConfig(3928))
        Me.cmdCondiciones.TabIndex = ExisteValorConfig(3932)
        Me.cmdCondiciones.Text = ObtenerValorCampoString(1014)
        Me.cmdCondiciones.TextAlign = CType(ExisteValorConfig(3936), System.Drawing.ContentAlignment)
        Me.cmdCondiciones.UseVisualStyleBackColor = ExisteValorConfig(3940)
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Salir.FlatStyle = CType(ExisteValorConfig(3944), System.Windows.Forms.FlatStyle)
        Me.cmd_Salir.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(3948), CType(ExisteValorConfig(3952), System.Drawing.FontStyle), CType(ExisteValorConfig(3956), System.Drawing.GraphicsUnit), CByte(ExisteValorConfig(3960)))
        Me.cmd_Salir.Image = CType(resources.GetObject(ObtenerValorCampoString(1037)), System.Drawing.Image)
        Me.cmd_Salir.ImeMode = CType(ExisteValorConfig(3964), System.Windows.Forms.ImeMode)
        Me.cmd_Salir.Location = New System.Drawing.Point(ExisteValorConfig(3968), ExisteValorConfig(3972))
        Me.cmd_Salir.Name = ObtenerValorCampoString(1068)
        Me.cmd_Salir.Size = New System.Drawing.Size(ExisteValorConfig(3976), ExisteValorConfig(3980))
        Me.cmd_Salir.TabIndex = ExisteValorConfig(3984)
        Me.cmd_Salir.Text = ObtenerValorCampoString(1087)
        Me.cmd_Salir.TextAlign = CType(ExisteValorConfig(3988), System.Drawing.ContentAlignment)
        Me.cmd_Salir.TextImageRelation = CType(ExisteValorConfig(3992), System.Windows.Forms.TextImageRelation)
        Me.cmd_Salir.UseVisualStyleBackColor = ExisteValorConfig(3996)
        '
        'cmdRegistro
        '
        Me.cmdRegistro.BackColor = System.Drawing.Color.White
        Me.cmdRegistro.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdRegistro.FlatStyle = CType(ExisteValorConfig(4000), System.Windows.Forms.FlatStyle)
        Me.cmdRegistro.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(4004), CType(ExisteValorConfig(4008), System.Drawing.FontStyle), CType(ExisteValorConfig(4012), System.Drawing.GraphicsUnit), CByte(ExisteValorConfig(4016)))
        Me.cmdRegistro.Image = CType(resources.GetObject(ObtenerValorCampoString(1148)), System.Drawing.Image)
        Me.cmdRegistro.ImageAlign = CType(ExisteValorConfig(4020), System.Drawing.ContentAlignment)
        Me.cmdRegistro.ImeMode = CType(ExisteValorConfig(4024), System.Windows.Forms.ImeMode)
        Me.cmdRegistro.Location = New System.Drawing.Point(ExisteValorConfig(4028), ExisteValorConfig(4032))
        Me.cmdRegistro.Name = ObtenerValorCampoString(1183)
        Me.cmdRegistro.Size = New System.Drawing.Size(ExisteValorConfig(4036), ExisteValorConfig(4040))
        Me.cmdRegistro.TabIndex = ExisteValorConfig(4044)
        Me.cmdRegistro.Text = ObtenerValorCampoString(1206)
        Me.cmdRegistro.TextAlign = CType(ExisteValorConfig(4048), System.Drawing.ContentAlignment)
        Me.cmdRegistro.UseVisualStyleBackColor = ExisteValorConfig(4052)
        Me.cmdRegistro.Visible = ExisteValorConfig(4056)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(ExisteValorConfig(4060), ExisteValorConfig(4064), ExisteValorConfig(4068))
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(ExisteValorConfig(4072), ExisteValorConfig(4076))
        Me.Panel1.Name = ObtenerValorCampoString(871)
        Me.Panel1.Size = New System.Drawing.Size(ExisteValorConfig(4080), ExisteValorConfig(4084))
        Me.Panel1.TabIndex = ExisteValorConfig(4088)
        '
        'Label1
        '
        Me.Label1.AutoSize = ExisteValorConfig(4092)
        Me.Label1.Font = New System.Drawing.Font(ObtenerValorCampoString(884), ObtenerValorCampoSingle(4096), CType(ExisteValorConfig(4100), System.Drawing.FontStyle), CType(ExisteValorConfig(4104), System.Drawing.GraphicsUnit), CByte(ExisteValorConfig(4108)))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(ExisteValorConfig(4112), ExisteValorConfig(4116), ExisteValorConfig(4120))
        Me.Label1.Location = New System.Drawing.Point(ExisteValorConfig(4124), ExisteValorConfig(4128))
        Me.Label1.Name = ObtenerValorCampoString(899)
        Me.Label1.Size = New System.Drawing.Size(ExisteValorConfig(4132), ExisteValorConfig(4136))
        Me.Label1.TabIndex = ExisteValorConfig(4140)
        Me.Label1.Text = ObtenerValorCampoString(912)
        '
        'frmPrincipalSolver
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(ObtenerValorCampoSingle(4144), ObtenerValorCampoSingle(4148))
        Me.AutoScaleMode = CType(ExisteValorConfig(4152), System.Windows.Forms.AutoScaleMode)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(ExisteValorConfig(4156), ExisteValorConfig(4160))
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject(ObtenerValorCampoString(4266)), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(ExisteValorConfig(4164), ExisteValorConfig(4168))
        Me.Name = ObtenerValorCampoString(4287)
        Me.StartPosition = CType(ExisteValorConfig(4172), System.Windows.Forms.FormStartPosition)
        Me.Text = ObtenerValorCampoString(4324)
        Me.WindowState = CType(ExisteValorConfig(4176), System.Windows.Forms.FormWindowState)
        Me.Panel3.ResumeLayout(ExisteValorConfig(4180))
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(ExisteValorConfig(4184))
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGoogleMas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLinkedin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFacebook, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frPanelFechas.ResumeLayout(ExisteValorConfig(4188))
        Me.frPanelFechas.PerformLayout()
        Me.frTPV.ResumeLayout(ExisteValorConfig(4192))
        Me.frTPV.PerformLayout()
        Me.frProyectoTPV.ResumeLayout(ExisteValorConfig(4196))
        Me.frProyectoTPV.PerformLayout()
        Me.frLogoTPV.ResumeLayout(ExisteValorConfig(4200))
        Me.frLogoTPV.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(ExisteValorConfig(4204))
        Me.Panel1.ResumeLayout(ExisteValorConfig(4208))
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(ExisteValorConfig(4212))

    End Sub

    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblInfoMto As System.Windows.Forms.Label
    Friend WithEvents lblFechaCad As System.Windows.Forms.Label
    Friend WithEvents lblFechaInst As System.Windows.Forms.Label
    Friend WithEvents lblInfoFecha2 As System.Windows.Forms.Label
    Friend WithEvents lblInfoFecha1 As System.Windows.Forms.Label
    Friend WithEvents lblTipoReg As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents frTPV As System.Windows.Forms.Panel
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents frProyectoTPV As System.Windows.Forms.Panel
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents lblUltimaActualizacion As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents frLogoTPV As System.Windows.Forms.Panel
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdCondiciones As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents cmdRegistro As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents frPanelFechas As System.Windows.Forms.Panel
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents picGoogleMas As System.Windows.Forms.PictureBox
    Friend WithEvents picLinkedin As System.Windows.Forms.PictureBox
    Friend WithEvents picFacebook As System.Windows.Forms.PictureBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
End Class
