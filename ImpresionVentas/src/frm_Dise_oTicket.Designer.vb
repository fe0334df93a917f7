Partial Class frm_DiseñoTicket
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    '  No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_DiseñoTicket))
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.cmdPrueba = New System.Windows.Forms.Button()
        Me.frDiseñoPie = New System.Windows.Forms.Panel()
        Me.chkMostrarPUnit = New System.Windows.Forms.CheckBox()
        Me.ct_datos_18 = New System.Windows.Forms.TextBox()
        Me.ct_datos_16 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdMenos = New System.Windows.Forms.Button()
        Me.cmdMas = New System.Windows.Forms.Button()
        Me.lblNumLineas = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ct_datos_20 = New System.Windows.Forms.TextBox()
        Me.ct_datos_19 = New System.Windows.Forms.TextBox()
        Me.ct_datos_17 = New System.Windows.Forms.TextBox()
        Me.ct_datos_15 = New System.Windows.Forms.TextBox()
        Me.ct_datos_14 = New System.Windows.Forms.TextBox()
        Me.ct_datos_13 = New System.Windows.Forms.TextBox()
        Me.ct_datos_12 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ct_datos_11 = New System.Windows.Forms.TextBox()
        Me.ct_datos_10 = New System.Windows.Forms.TextBox()
        Me.frDiseñoFiscales = New System.Windows.Forms.Panel()
        Me.ct_datos_7 = New System.Windows.Forms.TextBox()
        Me.ct_datos_6 = New System.Windows.Forms.TextBox()
        Me.ct_datos_5 = New System.Windows.Forms.TextBox()
        Me.ct_datos_8 = New System.Windows.Forms.TextBox()
        Me.ct_datos_9 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.frDiseñoCabecera = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ct_datos_4 = New System.Windows.Forms.TextBox()
        Me.ct_datos_3 = New System.Windows.Forms.TextBox()
        Me.ct_datos_2 = New System.Windows.Forms.TextBox()
        Me.ct_datos_1 = New System.Windows.Forms.TextBox()
        Me.ct_datos_0 = New System.Windows.Forms.TextBox()
        Me.frDatosPie = New System.Windows.Forms.Panel()
        Me.chkCodBarras = New System.Windows.Forms.CheckBox()
        Me.lbl_datos_16 = New System.Windows.Forms.TextBox()
        Me.lbl_datos_15 = New System.Windows.Forms.TextBox()
        Me.lbl_datos_14 = New System.Windows.Forms.TextBox()
        Me.lbl_datos_13 = New System.Windows.Forms.TextBox()
        Me.lbl_datos_12 = New System.Windows.Forms.TextBox()
        Me.lbl_datos_11 = New System.Windows.Forms.TextBox()
        Me.lbl_datos_10 = New System.Windows.Forms.TextBox()
        Me.frDatosFiscales = New System.Windows.Forms.Panel()
        Me.lbl_datos_21 = New System.Windows.Forms.TextBox()
        Me.lbl_datos_20 = New System.Windows.Forms.TextBox()
        Me.lbl_datos_9 = New System.Windows.Forms.TextBox()
        Me.lbl_datos_8 = New System.Windows.Forms.TextBox()
        Me.lbl_datos_7 = New System.Windows.Forms.TextBox()
        Me.frDatosCabecera = New System.Windows.Forms.Panel()
        Me.lbl_datos_6 = New System.Windows.Forms.TextBox()
        Me.lbl_datos_5 = New System.Windows.Forms.TextBox()
        Me.lbl_datos_4 = New System.Windows.Forms.TextBox()
        Me.lbl_datos_3 = New System.Windows.Forms.TextBox()
        Me.lbl_datos_2 = New System.Windows.Forms.TextBox()
        Me.lbl_datos_1 = New System.Windows.Forms.TextBox()
        Me.lbl_datos_0 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.txtCaracteres = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdAceptarCaracteres = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdImpCaracteres = New System.Windows.Forms.Button()
        Me.cmdGuardarDiseño = New System.Windows.Forms.Button()
        Me.cmdPredefinido = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.frAvisoImpresora = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.fr_SeparacionH2 = New System.Windows.Forms.Panel()
        Me.fr_SeparacionV2 = New System.Windows.Forms.Panel()
        Me.frGrabado = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tmrResalto = New System.Windows.Forms.Timer(Me.components)
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.frHijo.SuspendLayout()
        Me.frDiseñoPie.SuspendLayout()
        Me.frDiseñoFiscales.SuspendLayout()
        Me.frDiseñoCabecera.SuspendLayout()
        Me.frDatosPie.SuspendLayout()
        Me.frDatosFiscales.SuspendLayout()
        Me.frDatosCabecera.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fr_botones.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.fr_cabecera.SuspendLayout()
        Me.frAvisoImpresora.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.frGrabado.SuspendLayout()
        Me.SuspendLayout()
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.frHijo.Controls.Add(Me.cmdPrueba)
        Me.frHijo.Controls.Add(Me.frDiseñoPie)
        Me.frHijo.Controls.Add(Me.frDiseñoFiscales)
        Me.frHijo.Controls.Add(Me.frDiseñoCabecera)
        Me.frHijo.Controls.Add(Me.frDatosPie)
        Me.frHijo.Controls.Add(Me.frDatosFiscales)
        Me.frHijo.Controls.Add(Me.frDatosCabecera)
        Me.frHijo.Controls.Add(Me.Label2)
        Me.frHijo.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.frHijo, "frHijo")
        Me.frHijo.Name = "frHijo"
        '
        'cmdPrueba
        '
        Me.cmdPrueba.BackColor = System.Drawing.Color.White
        Me.cmdPrueba.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.cmdPrueba, "cmdPrueba")
        Me.cmdPrueba.Name = "cmdPrueba"
        Me.cmdPrueba.UseVisualStyleBackColor = False
        '
        'frDiseñoPie
        '
        Me.frDiseñoPie.BackColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.frDiseñoPie.Controls.Add(Me.chkMostrarPUnit)
        Me.frDiseñoPie.Controls.Add(Me.ct_datos_18)
        Me.frDiseñoPie.Controls.Add(Me.ct_datos_16)
        Me.frDiseñoPie.Controls.Add(Me.Label15)
        Me.frDiseñoPie.Controls.Add(Me.Label14)
        Me.frDiseñoPie.Controls.Add(Me.TextBox1)
        Me.frDiseñoPie.Controls.Add(Me.TextBox8)
        Me.frDiseñoPie.Controls.Add(Me.TextBox9)
        Me.frDiseñoPie.Controls.Add(Me.Label11)
        Me.frDiseñoPie.Controls.Add(Me.Label10)
        Me.frDiseñoPie.Controls.Add(Me.Label9)
        Me.frDiseñoPie.Controls.Add(Me.cmdMenos)
        Me.frDiseñoPie.Controls.Add(Me.cmdMas)
        Me.frDiseñoPie.Controls.Add(Me.lblNumLineas)
        Me.frDiseñoPie.Controls.Add(Me.Label8)
        Me.frDiseñoPie.Controls.Add(Me.ct_datos_20)
        Me.frDiseñoPie.Controls.Add(Me.ct_datos_19)
        Me.frDiseñoPie.Controls.Add(Me.ct_datos_17)
        Me.frDiseñoPie.Controls.Add(Me.ct_datos_15)
        Me.frDiseñoPie.Controls.Add(Me.ct_datos_14)
        Me.frDiseñoPie.Controls.Add(Me.ct_datos_13)
        Me.frDiseñoPie.Controls.Add(Me.ct_datos_12)
        Me.frDiseñoPie.Controls.Add(Me.Label5)
        Me.frDiseñoPie.Controls.Add(Me.ct_datos_11)
        Me.frDiseñoPie.Controls.Add(Me.ct_datos_10)
        resources.ApplyResources(Me.frDiseñoPie, "frDiseñoPie")
        Me.frDiseñoPie.Name = "frDiseñoPie"
        Me.frDiseñoPie.Tag = "LIBRE"
        '
        'chkMostrarPUnit
        '
        resources.ApplyResources(Me.chkMostrarPUnit, "chkMostrarPUnit")
        Me.chkMostrarPUnit.Name = "chkMostrarPUnit"
        Me.chkMostrarPUnit.UseVisualStyleBackColor = False
        '
        'ct_datos_18
        '
        Me.ct_datos_18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ct_datos_18, "ct_datos_18")
        Me.ct_datos_18.Name = "ct_datos_18"
        '
        'ct_datos_16
        '
        Me.ct_datos_16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.ct_datos_16, "ct_datos_16")
        Me.ct_datos_16.Name = "ct_datos_16"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        '
        'TextBox8
        '
        Me.TextBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TextBox8, "TextBox8")
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.ReadOnly = True
        '
        'TextBox9
        '
        Me.TextBox9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TextBox9, "TextBox9")
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.ReadOnly = True
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'cmdMenos
        '
        resources.ApplyResources(Me.cmdMenos, "cmdMenos")
        Me.cmdMenos.Name = "cmdMenos"
        Me.cmdMenos.UseVisualStyleBackColor = False
        '
        'cmdMas
        '
        resources.ApplyResources(Me.cmdMas, "cmdMas")
        Me.cmdMas.Name = "cmdMas"
        Me.cmdMas.UseVisualStyleBackColor = False
        '
        'lblNumLineas
        '
        resources.ApplyResources(Me.lblNumLineas, "lblNumLineas")
        Me.lblNumLineas.Name = "lblNumLineas"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Name = "Label8"
        '
        'ct_datos_20
        '
        Me.ct_datos_20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ct_datos_20, "ct_datos_20")
        Me.ct_datos_20.Name = "ct_datos_20"
        '
        'ct_datos_19
        '
        Me.ct_datos_19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ct_datos_19, "ct_datos_19")
        Me.ct_datos_19.Name = "ct_datos_19"
        '
        'ct_datos_17
        '
        Me.ct_datos_17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.ct_datos_17, "ct_datos_17")
        Me.ct_datos_17.Name = "ct_datos_17"
        '
        'ct_datos_15
        '
        Me.ct_datos_15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.ct_datos_15, "ct_datos_15")
        Me.ct_datos_15.Name = "ct_datos_15"
        '
        'ct_datos_14
        '
        Me.ct_datos_14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.ct_datos_14, "ct_datos_14")
        Me.ct_datos_14.Name = "ct_datos_14"
        '
        'ct_datos_13
        '
        Me.ct_datos_13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.ct_datos_13, "ct_datos_13")
        Me.ct_datos_13.Name = "ct_datos_13"
        '
        'ct_datos_12
        '
        Me.ct_datos_12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.ct_datos_12, "ct_datos_12")
        Me.ct_datos_12.Name = "ct_datos_12"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'ct_datos_11
        '
        Me.ct_datos_11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.ct_datos_11, "ct_datos_11")
        Me.ct_datos_11.Name = "ct_datos_11"
        '
        'ct_datos_10
        '
        Me.ct_datos_10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.ct_datos_10, "ct_datos_10")
        Me.ct_datos_10.Name = "ct_datos_10"
        '
        'frDiseñoFiscales
        '
        Me.frDiseñoFiscales.BackColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.frDiseñoFiscales.Controls.Add(Me.ct_datos_7)
        Me.frDiseñoFiscales.Controls.Add(Me.ct_datos_6)
        Me.frDiseñoFiscales.Controls.Add(Me.ct_datos_5)
        Me.frDiseñoFiscales.Controls.Add(Me.ct_datos_8)
        Me.frDiseñoFiscales.Controls.Add(Me.ct_datos_9)
        Me.frDiseñoFiscales.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.frDiseñoFiscales, "frDiseñoFiscales")
        Me.frDiseñoFiscales.Name = "frDiseñoFiscales"
        Me.frDiseñoFiscales.Tag = "FISCAL"
        '
        'ct_datos_7
        '
        Me.ct_datos_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.ct_datos_7, "ct_datos_7")
        Me.ct_datos_7.Name = "ct_datos_7"
        '
        'ct_datos_6
        '
        Me.ct_datos_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.ct_datos_6, "ct_datos_6")
        Me.ct_datos_6.Name = "ct_datos_6"
        '
        'ct_datos_5
        '
        Me.ct_datos_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.ct_datos_5, "ct_datos_5")
        Me.ct_datos_5.Name = "ct_datos_5"
        '
        'ct_datos_8
        '
        Me.ct_datos_8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.ct_datos_8, "ct_datos_8")
        Me.ct_datos_8.Name = "ct_datos_8"
        '
        'ct_datos_9
        '
        Me.ct_datos_9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.ct_datos_9, "ct_datos_9")
        Me.ct_datos_9.Name = "ct_datos_9"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'frDiseñoCabecera
        '
        Me.frDiseñoCabecera.BackColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.frDiseñoCabecera.Controls.Add(Me.Label3)
        Me.frDiseñoCabecera.Controls.Add(Me.ct_datos_4)
        Me.frDiseñoCabecera.Controls.Add(Me.ct_datos_3)
        Me.frDiseñoCabecera.Controls.Add(Me.ct_datos_2)
        Me.frDiseñoCabecera.Controls.Add(Me.ct_datos_1)
        Me.frDiseñoCabecera.Controls.Add(Me.ct_datos_0)
        resources.ApplyResources(Me.frDiseñoCabecera, "frDiseñoCabecera")
        Me.frDiseñoCabecera.Name = "frDiseñoCabecera"
        Me.frDiseñoCabecera.Tag = "CABECERA"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
        '
        'ct_datos_4
        '
        Me.ct_datos_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.ct_datos_4, "ct_datos_4")
        Me.ct_datos_4.Name = "ct_datos_4"
        '
        'ct_datos_3
        '
        Me.ct_datos_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.ct_datos_3, "ct_datos_3")
        Me.ct_datos_3.Name = "ct_datos_3"
        '
        'ct_datos_2
        '
        Me.ct_datos_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.ct_datos_2, "ct_datos_2")
        Me.ct_datos_2.Name = "ct_datos_2"
        '
        'ct_datos_1
        '
        Me.ct_datos_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.ct_datos_1, "ct_datos_1")
        Me.ct_datos_1.Name = "ct_datos_1"
        '
        'ct_datos_0
        '
        Me.ct_datos_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.ct_datos_0, "ct_datos_0")
        Me.ct_datos_0.Name = "ct_datos_0"
        '
        'frDatosPie
        '
        Me.frDatosPie.BackColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.frDatosPie.Controls.Add(Me.chkCodBarras)
        Me.frDatosPie.Controls.Add(Me.lbl_datos_16)
        Me.frDatosPie.Controls.Add(Me.lbl_datos_15)
        Me.frDatosPie.Controls.Add(Me.lbl_datos_14)
        Me.frDatosPie.Controls.Add(Me.lbl_datos_13)
        Me.frDatosPie.Controls.Add(Me.lbl_datos_12)
        Me.frDatosPie.Controls.Add(Me.lbl_datos_11)
        Me.frDatosPie.Controls.Add(Me.lbl_datos_10)
        resources.ApplyResources(Me.frDatosPie, "frDatosPie")
        Me.frDatosPie.Name = "frDatosPie"
        Me.frDatosPie.Tag = "LIBRE"
        '
        'chkCodBarras
        '
        resources.ApplyResources(Me.chkCodBarras, "chkCodBarras")
        Me.chkCodBarras.Name = "chkCodBarras"
        Me.chkCodBarras.UseVisualStyleBackColor = False
        '
        'lbl_datos_16
        '
        Me.lbl_datos_16.BackColor = System.Drawing.Color.White
        Me.lbl_datos_16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lbl_datos_16, "lbl_datos_16")
        Me.lbl_datos_16.Name = "lbl_datos_16"
        Me.lbl_datos_16.ReadOnly = True
        '
        'lbl_datos_15
        '
        Me.lbl_datos_15.BackColor = System.Drawing.Color.White
        Me.lbl_datos_15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lbl_datos_15, "lbl_datos_15")
        Me.lbl_datos_15.Name = "lbl_datos_15"
        Me.lbl_datos_15.ReadOnly = True
        '
        'lbl_datos_14
        '
        Me.lbl_datos_14.BackColor = System.Drawing.Color.White
        Me.lbl_datos_14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lbl_datos_14, "lbl_datos_14")
        Me.lbl_datos_14.Name = "lbl_datos_14"
        Me.lbl_datos_14.ReadOnly = True
        '
        'lbl_datos_13
        '
        Me.lbl_datos_13.BackColor = System.Drawing.Color.White
        Me.lbl_datos_13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lbl_datos_13, "lbl_datos_13")
        Me.lbl_datos_13.Name = "lbl_datos_13"
        Me.lbl_datos_13.ReadOnly = True
        '
        'lbl_datos_12
        '
        Me.lbl_datos_12.BackColor = System.Drawing.Color.White
        Me.lbl_datos_12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lbl_datos_12, "lbl_datos_12")
        Me.lbl_datos_12.Name = "lbl_datos_12"
        Me.lbl_datos_12.ReadOnly = True
        '
        'lbl_datos_11
        '
        Me.lbl_datos_11.BackColor = System.Drawing.Color.White
        Me.lbl_datos_11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lbl_datos_11, "lbl_datos_11")
        Me.lbl_datos_11.Name = "lbl_datos_11"
        Me.lbl_datos_11.ReadOnly = True
        Me.lbl_datos_11.Tag = "CABECERA"
        '
        'lbl_datos_10
        '
        Me.lbl_datos_10.BackColor = System.Drawing.Color.White
        Me.lbl_datos_10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lbl_datos_10, "lbl_datos_10")
        Me.lbl_datos_10.Name = "lbl_datos_10"
        Me.lbl_datos_10.ReadOnly = True
        '
        'frDatosFiscales
        '
        Me.frDatosFiscales.BackColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.frDatosFiscales.Controls.Add(Me.lbl_datos_21)
        Me.frDatosFiscales.Controls.Add(Me.lbl_datos_20)
        Me.frDatosFiscales.Controls.Add(Me.lbl_datos_9)
        Me.frDatosFiscales.Controls.Add(Me.lbl_datos_8)
        Me.frDatosFiscales.Controls.Add(Me.lbl_datos_7)
        resources.ApplyResources(Me.frDatosFiscales, "frDatosFiscales")
        Me.frDatosFiscales.Name = "frDatosFiscales"
        Me.frDatosFiscales.Tag = "FISCAL"
        '
        'lbl_datos_21
        '
        Me.lbl_datos_21.BackColor = System.Drawing.Color.White
        Me.lbl_datos_21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lbl_datos_21, "lbl_datos_21")
        Me.lbl_datos_21.Name = "lbl_datos_21"
        Me.lbl_datos_21.ReadOnly = True
        Me.lbl_datos_21.Tag = "CABECERA"
        '
        'lbl_datos_20
        '
        Me.lbl_datos_20.BackColor = System.Drawing.Color.White
        Me.lbl_datos_20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lbl_datos_20, "lbl_datos_20")
        Me.lbl_datos_20.Name = "lbl_datos_20"
        Me.lbl_datos_20.ReadOnly = True
        Me.lbl_datos_20.Tag = "CABECERA"
        '
        'lbl_datos_9
        '
        Me.lbl_datos_9.BackColor = System.Drawing.Color.White
        Me.lbl_datos_9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lbl_datos_9, "lbl_datos_9")
        Me.lbl_datos_9.Name = "lbl_datos_9"
        Me.lbl_datos_9.ReadOnly = True
        Me.lbl_datos_9.Tag = "CABECERA"
        '
        'lbl_datos_8
        '
        Me.lbl_datos_8.BackColor = System.Drawing.Color.White
        Me.lbl_datos_8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lbl_datos_8, "lbl_datos_8")
        Me.lbl_datos_8.Name = "lbl_datos_8"
        Me.lbl_datos_8.ReadOnly = True
        Me.lbl_datos_8.Tag = "CABECERA"
        '
        'lbl_datos_7
        '
        Me.lbl_datos_7.BackColor = System.Drawing.Color.White
        Me.lbl_datos_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lbl_datos_7, "lbl_datos_7")
        Me.lbl_datos_7.Name = "lbl_datos_7"
        Me.lbl_datos_7.ReadOnly = True
        Me.lbl_datos_7.Tag = "CABECERA"
        '
        'frDatosCabecera
        '
        Me.frDatosCabecera.BackColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.frDatosCabecera.Controls.Add(Me.lbl_datos_6)
        Me.frDatosCabecera.Controls.Add(Me.lbl_datos_5)
        Me.frDatosCabecera.Controls.Add(Me.lbl_datos_4)
        Me.frDatosCabecera.Controls.Add(Me.lbl_datos_3)
        Me.frDatosCabecera.Controls.Add(Me.lbl_datos_2)
        Me.frDatosCabecera.Controls.Add(Me.lbl_datos_1)
        Me.frDatosCabecera.Controls.Add(Me.lbl_datos_0)
        resources.ApplyResources(Me.frDatosCabecera, "frDatosCabecera")
        Me.frDatosCabecera.Name = "frDatosCabecera"
        Me.frDatosCabecera.Tag = "CABECERA"
        '
        'lbl_datos_6
        '
        Me.lbl_datos_6.BackColor = System.Drawing.Color.White
        Me.lbl_datos_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lbl_datos_6, "lbl_datos_6")
        Me.lbl_datos_6.Name = "lbl_datos_6"
        Me.lbl_datos_6.ReadOnly = True
        '
        'lbl_datos_5
        '
        Me.lbl_datos_5.BackColor = System.Drawing.Color.White
        Me.lbl_datos_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lbl_datos_5, "lbl_datos_5")
        Me.lbl_datos_5.Name = "lbl_datos_5"
        Me.lbl_datos_5.ReadOnly = True
        '
        'lbl_datos_4
        '
        Me.lbl_datos_4.BackColor = System.Drawing.Color.White
        Me.lbl_datos_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lbl_datos_4, "lbl_datos_4")
        Me.lbl_datos_4.Name = "lbl_datos_4"
        Me.lbl_datos_4.ReadOnly = True
        '
        'lbl_datos_3
        '
        Me.lbl_datos_3.BackColor = System.Drawing.Color.White
        Me.lbl_datos_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lbl_datos_3, "lbl_datos_3")
        Me.lbl_datos_3.Name = "lbl_datos_3"
        Me.lbl_datos_3.ReadOnly = True
        '
        'lbl_datos_2
        '
        Me.lbl_datos_2.BackColor = System.Drawing.Color.White
        Me.lbl_datos_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lbl_datos_2, "lbl_datos_2")
        Me.lbl_datos_2.Name = "lbl_datos_2"
        Me.lbl_datos_2.ReadOnly = True
        '
        'lbl_datos_1
        '
        Me.lbl_datos_1.BackColor = System.Drawing.Color.White
        Me.lbl_datos_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lbl_datos_1, "lbl_datos_1")
        Me.lbl_datos_1.Name = "lbl_datos_1"
        Me.lbl_datos_1.ReadOnly = True
        '
        'lbl_datos_0
        '
        Me.lbl_datos_0.BackColor = System.Drawing.Color.White
        Me.lbl_datos_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lbl_datos_0, "lbl_datos_0")
        Me.lbl_datos_0.Name = "lbl_datos_0"
        Me.lbl_datos_0.ReadOnly = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'lblTitulo
        '
        resources.ApplyResources(Me.lblTitulo, "lblTitulo")
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.Name = "lblTitulo"
        '
        'Bandera
        '
        resources.ApplyResources(Me.Bandera, "Bandera")
        Me.Bandera.Name = "Bandera"
        Me.Bandera.TabStop = False
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.Panel6)
        Me.fr_botones.Controls.Add(Me.cmdImpCaracteres)
        Me.fr_botones.Controls.Add(Me.cmdGuardarDiseño)
        Me.fr_botones.Controls.Add(Me.cmdPredefinido)
        Me.fr_botones.Controls.Add(Me.cmdAyuda)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Controls.Add(Me.cmdYoutube)
        resources.ApplyResources(Me.fr_botones, "fr_botones")
        Me.fr_botones.Name = "fr_botones"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.txtCaracteres)
        Me.Panel6.Controls.Add(Me.Label7)
        Me.Panel6.Controls.Add(Me.cmdAceptarCaracteres)
        Me.Panel6.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'txtCaracteres
        '
        resources.ApplyResources(Me.txtCaracteres, "txtCaracteres")
        Me.txtCaracteres.Name = "txtCaracteres"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'cmdAceptarCaracteres
        '
        Me.cmdAceptarCaracteres.BackColor = System.Drawing.Color.White
        Me.cmdAceptarCaracteres.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.cmdAceptarCaracteres, "cmdAceptarCaracteres")
        Me.cmdAceptarCaracteres.Name = "cmdAceptarCaracteres"
        Me.cmdAceptarCaracteres.UseVisualStyleBackColor = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.Name = "Label6"
        '
        'cmdImpCaracteres
        '
        Me.cmdImpCaracteres.BackColor = System.Drawing.Color.White
        Me.cmdImpCaracteres.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.cmdImpCaracteres, "cmdImpCaracteres")
        Me.cmdImpCaracteres.Name = "cmdImpCaracteres"
        Me.cmdImpCaracteres.UseVisualStyleBackColor = False
        '
        'cmdGuardarDiseño
        '
        Me.cmdGuardarDiseño.BackColor = System.Drawing.Color.White
        Me.cmdGuardarDiseño.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.cmdGuardarDiseño, "cmdGuardarDiseño")
        Me.cmdGuardarDiseño.Name = "cmdGuardarDiseño"
        Me.cmdGuardarDiseño.UseVisualStyleBackColor = False
        '
        'cmdPredefinido
        '
        Me.cmdPredefinido.BackColor = System.Drawing.Color.White
        Me.cmdPredefinido.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.cmdPredefinido, "cmdPredefinido")
        Me.cmdPredefinido.Name = "cmdPredefinido"
        Me.cmdPredefinido.UseVisualStyleBackColor = False
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.cmdAyuda, "cmdAyuda")
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.UseVisualStyleBackColor = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.cmd_Salir, "cmd_Salir")
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.cmdYoutube, "cmdYoutube")
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.UseVisualStyleBackColor = False
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.fr_cabecera.Controls.Add(Me.frAvisoImpresora)
        Me.fr_cabecera.Controls.Add(Me.frGrabado)
        Me.fr_cabecera.Controls.Add(Me.fr_botones)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Controls.Add(Me.frHijo)
        resources.ApplyResources(Me.fr_cabecera, "fr_cabecera")
        Me.fr_cabecera.Name = "fr_cabecera"
        '
        'frAvisoImpresora
        '
        Me.frAvisoImpresora.BackColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.frAvisoImpresora.Controls.Add(Me.Panel3)
        Me.frAvisoImpresora.Controls.Add(Me.Button3)
        Me.frAvisoImpresora.Controls.Add(Me.fr_SeparacionH2)
        Me.frAvisoImpresora.Controls.Add(Me.fr_SeparacionV2)
        resources.ApplyResources(Me.frAvisoImpresora, "frAvisoImpresora")
        Me.frAvisoImpresora.Name = "frAvisoImpresora"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Button2)
        Me.Panel3.Controls.Add(Me.Label13)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'fr_SeparacionH2
        '
        Me.fr_SeparacionH2.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.fr_SeparacionH2, "fr_SeparacionH2")
        Me.fr_SeparacionH2.Name = "fr_SeparacionH2"
        '
        'fr_SeparacionV2
        '
        Me.fr_SeparacionV2.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.fr_SeparacionV2, "fr_SeparacionV2")
        Me.fr_SeparacionV2.Name = "fr_SeparacionV2"
        '
        'frGrabado
        '
        Me.frGrabado.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.frGrabado.Controls.Add(Me.Button1)
        Me.frGrabado.Controls.Add(Me.Label12)
        resources.ApplyResources(Me.frGrabado, "frGrabado")
        Me.frGrabado.Name = "frGrabado"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'tmrResalto
        '
        Me.tmrResalto.Interval = 1000
        '
        'PrintDocument1
        '
        '
        'frm_DiseñoTicket
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.[Font]
        Me.Controls.Add(Me.fr_cabecera)
        Me.Name = "frm_DiseñoTicket"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.frHijo.ResumeLayout(False)
        Me.frDiseñoPie.ResumeLayout(False)
        Me.frDiseñoPie.PerformLayout()
        Me.frDiseñoFiscales.ResumeLayout(False)
        Me.frDiseñoFiscales.PerformLayout()
        Me.frDiseñoCabecera.ResumeLayout(False)
        Me.frDiseñoCabecera.PerformLayout()
        Me.frDatosPie.ResumeLayout(False)
        Me.frDatosPie.PerformLayout()
        Me.frDatosFiscales.ResumeLayout(False)
        Me.frDatosFiscales.PerformLayout()
        Me.frDatosCabecera.ResumeLayout(False)
        Me.frDatosCabecera.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fr_botones.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.fr_cabecera.ResumeLayout(False)
        Me.frAvisoImpresora.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.frGrabado.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
