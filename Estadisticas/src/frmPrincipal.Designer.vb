Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title1 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title2 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend3 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title3 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend4 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title4 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea5 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend5 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series6 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title5 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.frPresupuestos = New System.Windows.Forms.Panel()
        Me.chartPresupuestos = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblTotalPresup = New System.Windows.Forms.Label()
        Me.cmdCambiaPresupuestos = New System.Windows.Forms.Button()
        Me.frSelPresupuestos = New System.Windows.Forms.Panel()
        Me.cbAnyoPresupuesto = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbMesPresupuesto = New System.Windows.Forms.ComboBox()
        Me.lblMesPresupuesto = New System.Windows.Forms.Label()
        Me.cmdAnualPresupuesto = New System.Windows.Forms.Button()
        Me.cmdMensualPresupuesto = New System.Windows.Forms.Button()
        Me.cmdAmpliarPresupuestos = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.frAlbaranes = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblTotalAlbaran = New System.Windows.Forms.Label()
        Me.cmdCambiaAlbaranes = New System.Windows.Forms.Button()
        Me.chartAlbaranes = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.frSelAlbaranes = New System.Windows.Forms.Panel()
        Me.cbAnyoAlbaran = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cbMesAlbaran = New System.Windows.Forms.ComboBox()
        Me.lblMesAlbaran = New System.Windows.Forms.Label()
        Me.cmdAnualAlbaran = New System.Windows.Forms.Button()
        Me.cmdMensualAlbaran = New System.Windows.Forms.Button()
        Me.cmdAmpliarAlbaranes = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.frGastos = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblTotalGast = New System.Windows.Forms.Label()
        Me.frSelGastos = New System.Windows.Forms.Panel()
        Me.cbAnyoGasto = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbMesGastos = New System.Windows.Forms.ComboBox()
        Me.lblMesGastos = New System.Windows.Forms.Label()
        Me.cmdAnualGastos = New System.Windows.Forms.Button()
        Me.cmdMensualGastos = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Chartgastos = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cmdAmpliarGastos = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.frFacturas = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblTotalFact = New System.Windows.Forms.Label()
        Me.cmdCambiaFacturas = New System.Windows.Forms.Button()
        Me.chartFacturas = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.frSelFacturas = New System.Windows.Forms.Panel()
        Me.cbAnyoFactura = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbMesFactura = New System.Windows.Forms.ComboBox()
        Me.lblMesFactura = New System.Windows.Forms.Label()
        Me.cmdAnualFacturas = New System.Windows.Forms.Button()
        Me.cmdMensualFacturas = New System.Windows.Forms.Button()
        Me.cmdAmpliarFacturas = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.frComparativa = New System.Windows.Forms.Panel()
        Me.frTotalGastos = New System.Windows.Forms.GroupBox()
        Me.lblTotalGastos = New System.Windows.Forms.Label()
        Me.frTotalFacturas = New System.Windows.Forms.GroupBox()
        Me.lblTotalFacturas = New System.Windows.Forms.Label()
        Me.cmdCambiaComparativa = New System.Windows.Forms.Button()
        Me.cmdAmpliarComparativa = New System.Windows.Forms.Button()
        Me.chartComparativa = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.timerPresupuestos = New System.Windows.Forms.Timer(Me._components)
        Me.timerFacturas = New System.Windows.Forms.Timer(Me._components)
        Me.timerGastos = New System.Windows.Forms.Timer(Me._components)
        Me.tmrComparativa = New System.Windows.Forms.Timer(Me._components)
        Me.timerAlbaranes = New System.Windows.Forms.Timer(Me._components)
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.frPresupuestos.SuspendLayout()
        CType(Me.chartPresupuestos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.frSelPresupuestos.SuspendLayout()
        Me.frAlbaranes.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.chartAlbaranes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frSelAlbaranes.SuspendLayout()
        Me.frGastos.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.frSelGastos.SuspendLayout()
        CType(Me.Chartgastos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frFacturas.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.chartFacturas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frSelFacturas.SuspendLayout()
        Me.frComparativa.SuspendLayout()
        Me.frTotalGastos.SuspendLayout()
        Me.frTotalFacturas.SuspendLayout()
        CType(Me.chartComparativa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(983, 60)
        Me.Panel1.TabIndex = 4
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoEllipsis = True
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 23.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.lblTitulo.Location = New System.Drawing.Point(13, 8)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(952, 48)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Estadísticas"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.Panel3.Controls.Add(Me.frPresupuestos)
        Me.Panel3.Controls.Add(Me.frAlbaranes)
        Me.Panel3.Controls.Add(Me.frGastos)
        Me.Panel3.Controls.Add(Me.frFacturas)
        Me.Panel3.Controls.Add(Me.frComparativa)
        Me.Panel3.Location = New System.Drawing.Point(0, 59)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(983, 519)
        Me.Panel3.TabIndex = 5
        '
        'frPresupuestos
        '
        Me.frPresupuestos.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.frPresupuestos.Controls.Add(Me.chartPresupuestos)
        Me.frPresupuestos.Controls.Add(Me.GroupBox1)
        Me.frPresupuestos.Controls.Add(Me.cmdCambiaPresupuestos)
        Me.frPresupuestos.Controls.Add(Me.frSelPresupuestos)
        Me.frPresupuestos.Controls.Add(Me.cmdAnualPresupuesto)
        Me.frPresupuestos.Controls.Add(Me.cmdMensualPresupuesto)
        Me.frPresupuestos.Controls.Add(Me.cmdAmpliarPresupuestos)
        Me.frPresupuestos.Controls.Add(Me.Label1)
        Me.frPresupuestos.Location = New System.Drawing.Point(0, 0)
        Me.frPresupuestos.Name = "frPresupuestos"
        Me.frPresupuestos.Size = New System.Drawing.Size(984, 522)
        Me.frPresupuestos.TabIndex = 17
        '
        'chartPresupuestos
        '
        Me.chartPresupuestos.BorderSkin.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chartPresupuestos.BorderSkin.BorderColor = System.Drawing.Color.Red
        ChartArea1.AxisX.IsLabelAutoFit = False
        ChartArea1.AxisX.ScaleBreakStyle.LineColor = System.Drawing.Color.Red
        ChartArea1.AxisX2.LineColor = System.Drawing.Color.Red
        ChartArea1.AxisX2.MajorGrid.LineColor = System.Drawing.Color.Red
        ChartArea1.AxisX2.MinorGrid.LineColor = System.Drawing.Color.Red
        ChartArea1.AxisX2.ScaleBreakStyle.Enabled = True
        ChartArea1.AxisX2.ScaleBreakStyle.LineColor = System.Drawing.Color.Chocolate
        ChartArea1.AxisX2.TitleForeColor = System.Drawing.Color.Red
        ChartArea1.BackColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(157, Byte), Integer))
        ChartArea1.BackSecondaryColor = System.Drawing.Color.White
        ChartArea1.BorderColor = System.Drawing.Color.Gainsboro
        ChartArea1.BorderWidth = 2
        ChartArea1.Name = "ChartArea1"
        Me.chartPresupuestos.ChartAreas.Add(ChartArea1)
        Legend1.Name = "Legend1"
        Me.chartPresupuestos.Legends.Add(Legend1)
        Me.chartPresupuestos.Location = New System.Drawing.Point(122, 80)
        Me.chartPresupuestos.Name = "chartPresupuestos"
        Me.chartPresupuestos.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Series1.ChartArea = "ChartArea1"
        Series1.IsValueShownAsLabel = True
        Series1.IsVisibleInLegend = False
        Series1.LabelForeColor = System.Drawing.Color.White
        Series1.Legend = "Legend1"
        Series1.Name = "PRESUPUESTOS"
        Me.chartPresupuestos.Series.Add(Series1)
        Me.chartPresupuestos.Size = New System.Drawing.Size(855, 250)
        Me.chartPresupuestos.TabIndex = 6
        Me.chartPresupuestos.Tag = ""
        Me.chartPresupuestos.Text = "Chart1"
        Title1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title1.Name = "Title1"
        Title1.Position.Auto = False
        Title1.Position.Height = 8.0!
        Title1.Position.Width = 57.0!
        Title1.Position.X = 0.0!
        Title1.Position.Y = 6.0!
        Title1.Text = "Título"
        Me.chartPresupuestos.Titles.Add(Title1)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblTotalPresup)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(466, 337)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(510, 155)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "TOTAL"
        '
        'lblTotalPresup
        '
        Me.lblTotalPresup.Font = New System.Drawing.Font("Microsoft Sans Serif", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalPresup.ForeColor = System.Drawing.Color.Black
        Me.lblTotalPresup.Location = New System.Drawing.Point(4, 58)
        Me.lblTotalPresup.Name = "lblTotalPresup"
        Me.lblTotalPresup.Size = New System.Drawing.Size(500, 86)
        Me.lblTotalPresup.TabIndex = 0
        Me.lblTotalPresup.Text = "+ 4.000 €"
        Me.lblTotalPresup.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdCambiaPresupuestos
        '
        Me.cmdCambiaPresupuestos.BackColor = System.Drawing.Color.White
        Me.cmdCambiaPresupuestos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCambiaPresupuestos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCambiaPresupuestos.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCambiaPresupuestos.ForeColor = System.Drawing.Color.Black
        Me.cmdCambiaPresupuestos.Image = CType(resources.GetObject("cmdCambiaPresupuestos.Image"), System.Drawing.Image)
        Me.cmdCambiaPresupuestos.Location = New System.Drawing.Point(12, 244)
        Me.cmdCambiaPresupuestos.Name = "cmdCambiaPresupuestos"
        Me.cmdCambiaPresupuestos.Size = New System.Drawing.Size(104, 87)
        Me.cmdCambiaPresupuestos.TabIndex = 3
        Me.cmdCambiaPresupuestos.UseVisualStyleBackColor = False
        '
        'frSelPresupuestos
        '
        Me.frSelPresupuestos.Controls.Add(Me.cbAnyoPresupuesto)
        Me.frSelPresupuestos.Controls.Add(Me.Label3)
        Me.frSelPresupuestos.Controls.Add(Me.cbMesPresupuesto)
        Me.frSelPresupuestos.Controls.Add(Me.lblMesPresupuesto)
        Me.frSelPresupuestos.Location = New System.Drawing.Point(0, 0)
        Me.frSelPresupuestos.Name = "frSelPresupuestos"
        Me.frSelPresupuestos.Size = New System.Drawing.Size(984, 65)
        Me.frSelPresupuestos.TabIndex = 10
        Me.frSelPresupuestos.Visible = False
        '
        'cbAnyoPresupuesto
        '
        Me.cbAnyoPresupuesto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAnyoPresupuesto.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAnyoPresupuesto.FormattingEnabled = True
        Me.cbAnyoPresupuesto.Location = New System.Drawing.Point(857, 22)
        Me.cbAnyoPresupuesto.Name = "cbAnyoPresupuesto"
        Me.cbAnyoPresupuesto.Size = New System.Drawing.Size(123, 25)
        Me.cbAnyoPresupuesto.TabIndex = 26
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(789, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 17)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Año X"
        '
        'cbMesPresupuesto
        '
        Me.cbMesPresupuesto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMesPresupuesto.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMesPresupuesto.FormattingEnabled = True
        Me.cbMesPresupuesto.Location = New System.Drawing.Point(176, 22)
        Me.cbMesPresupuesto.Name = "cbMesPresupuesto"
        Me.cbMesPresupuesto.Size = New System.Drawing.Size(361, 25)
        Me.cbMesPresupuesto.TabIndex = 25
        '
        'lblMesPresupuesto
        '
        Me.lblMesPresupuesto.AutoSize = True
        Me.lblMesPresupuesto.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMesPresupuesto.Location = New System.Drawing.Point(102, 26)
        Me.lblMesPresupuesto.Name = "lblMesPresupuesto"
        Me.lblMesPresupuesto.Size = New System.Drawing.Size(72, 17)
        Me.lblMesPresupuesto.TabIndex = 24
        Me.lblMesPresupuesto.Text = "Mes XXX"
        '
        'cmdAnualPresupuesto
        '
        Me.cmdAnualPresupuesto.BackColor = System.Drawing.Color.White
        Me.cmdAnualPresupuesto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAnualPresupuesto.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAnualPresupuesto.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAnualPresupuesto.ForeColor = System.Drawing.Color.Black
        Me.cmdAnualPresupuesto.Image = CType(resources.GetObject("cmdAnualPresupuesto.Image"), System.Drawing.Image)
        Me.cmdAnualPresupuesto.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAnualPresupuesto.Location = New System.Drawing.Point(12, 151)
        Me.cmdAnualPresupuesto.Name = "cmdAnualPresupuesto"
        Me.cmdAnualPresupuesto.Size = New System.Drawing.Size(104, 87)
        Me.cmdAnualPresupuesto.TabIndex = 2
        Me.cmdAnualPresupuesto.Tag = "Anual"
        Me.cmdAnualPresupuesto.Text = "Anual"
        Me.cmdAnualPresupuesto.UseVisualStyleBackColor = False
        '
        'cmdMensualPresupuesto
        '
        Me.cmdMensualPresupuesto.BackColor = System.Drawing.Color.White
        Me.cmdMensualPresupuesto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdMensualPresupuesto.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdMensualPresupuesto.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMensualPresupuesto.ForeColor = System.Drawing.Color.Black
        Me.cmdMensualPresupuesto.Image = CType(resources.GetObject("cmdMensualPresupuesto.Image"), System.Drawing.Image)
        Me.cmdMensualPresupuesto.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMensualPresupuesto.Location = New System.Drawing.Point(12, 244)
        Me.cmdMensualPresupuesto.Name = "cmdMensualPresupuesto"
        Me.cmdMensualPresupuesto.Size = New System.Drawing.Size(104, 87)
        Me.cmdMensualPresupuesto.TabIndex = 3
        Me.cmdMensualPresupuesto.Tag = "Mensual"
        Me.cmdMensualPresupuesto.Text = "Mensual"
        Me.cmdMensualPresupuesto.UseVisualStyleBackColor = False
        '
        'cmdAmpliarPresupuestos
        '
        Me.cmdAmpliarPresupuestos.BackColor = System.Drawing.Color.White
        Me.cmdAmpliarPresupuestos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAmpliarPresupuestos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAmpliarPresupuestos.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAmpliarPresupuestos.ForeColor = System.Drawing.Color.Black
        Me.cmdAmpliarPresupuestos.Image = CType(resources.GetObject("cmdAmpliarPresupuestos.Image"), System.Drawing.Image)
        Me.cmdAmpliarPresupuestos.Location = New System.Drawing.Point(12, 337)
        Me.cmdAmpliarPresupuestos.Name = "cmdAmpliarPresupuestos"
        Me.cmdAmpliarPresupuestos.Size = New System.Drawing.Size(104, 155)
        Me.cmdAmpliarPresupuestos.TabIndex = 16
        Me.cmdAmpliarPresupuestos.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(171, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(649, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "PRESUPUESTOS"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frAlbaranes
        '
        Me.frAlbaranes.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.frAlbaranes.Controls.Add(Me.GroupBox4)
        Me.frAlbaranes.Controls.Add(Me.cmdCambiaAlbaranes)
        Me.frAlbaranes.Controls.Add(Me.chartAlbaranes)
        Me.frAlbaranes.Controls.Add(Me.frSelAlbaranes)
        Me.frAlbaranes.Controls.Add(Me.cmdAnualAlbaran)
        Me.frAlbaranes.Controls.Add(Me.cmdMensualAlbaran)
        Me.frAlbaranes.Controls.Add(Me.cmdAmpliarAlbaranes)
        Me.frAlbaranes.Controls.Add(Me.Label11)
        Me.frAlbaranes.Location = New System.Drawing.Point(0, 0)
        Me.frAlbaranes.Name = "frAlbaranes"
        Me.frAlbaranes.Size = New System.Drawing.Size(984, 522)
        Me.frAlbaranes.TabIndex = 20
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblTotalAlbaran)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(466, 337)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(510, 155)
        Me.GroupBox4.TabIndex = 11
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "TOTAL"
        '
        'lblTotalAlbaran
        '
        Me.lblTotalAlbaran.Font = New System.Drawing.Font("Microsoft Sans Serif", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalAlbaran.ForeColor = System.Drawing.Color.Black
        Me.lblTotalAlbaran.Location = New System.Drawing.Point(4, 58)
        Me.lblTotalAlbaran.Name = "lblTotalAlbaran"
        Me.lblTotalAlbaran.Size = New System.Drawing.Size(500, 86)
        Me.lblTotalAlbaran.TabIndex = 0
        Me.lblTotalAlbaran.Text = "+ 4.000 €"
        Me.lblTotalAlbaran.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdCambiaAlbaranes
        '
        Me.cmdCambiaAlbaranes.BackColor = System.Drawing.Color.White
        Me.cmdCambiaAlbaranes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCambiaAlbaranes.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCambiaAlbaranes.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCambiaAlbaranes.ForeColor = System.Drawing.Color.Black
        Me.cmdCambiaAlbaranes.Image = CType(resources.GetObject("cmdCambiaAlbaranes.Image"), System.Drawing.Image)
        Me.cmdCambiaAlbaranes.Location = New System.Drawing.Point(12, 244)
        Me.cmdCambiaAlbaranes.Name = "cmdCambiaAlbaranes"
        Me.cmdCambiaAlbaranes.Size = New System.Drawing.Size(104, 87)
        Me.cmdCambiaAlbaranes.TabIndex = 3
        Me.cmdCambiaAlbaranes.UseVisualStyleBackColor = False
        '
        'chartAlbaranes
        '
        Me.chartAlbaranes.BorderSkin.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chartAlbaranes.BorderSkin.BorderColor = System.Drawing.Color.Red
        ChartArea2.AxisX.IsLabelAutoFit = False
        ChartArea2.AxisX.ScaleBreakStyle.LineColor = System.Drawing.Color.Red
        ChartArea2.AxisX2.LineColor = System.Drawing.Color.Red
        ChartArea2.AxisX2.MajorGrid.LineColor = System.Drawing.Color.Red
        ChartArea2.AxisX2.MinorGrid.LineColor = System.Drawing.Color.Red
        ChartArea2.AxisX2.ScaleBreakStyle.Enabled = True
        ChartArea2.AxisX2.ScaleBreakStyle.LineColor = System.Drawing.Color.Chocolate
        ChartArea2.AxisX2.TitleForeColor = System.Drawing.Color.Red
        ChartArea2.BackColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(157, Byte), Integer))
        ChartArea2.BackSecondaryColor = System.Drawing.Color.White
        ChartArea2.BorderColor = System.Drawing.Color.Gainsboro
        ChartArea2.BorderWidth = 2
        ChartArea2.Name = "ChartArea1"
        Me.chartAlbaranes.ChartAreas.Add(ChartArea2)
        Legend2.Name = "Legend1"
        Me.chartAlbaranes.Legends.Add(Legend2)
        Me.chartAlbaranes.Location = New System.Drawing.Point(122, 80)
        Me.chartAlbaranes.Name = "chartAlbaranes"
        Me.chartAlbaranes.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Series2.ChartArea = "ChartArea1"
        Series2.IsValueShownAsLabel = True
        Series2.IsVisibleInLegend = False
        Series2.LabelForeColor = System.Drawing.Color.White
        Series2.Legend = "Legend1"
        Series2.Name = "PRESUPUESTOS"
        Me.chartAlbaranes.Series.Add(Series2)
        Me.chartAlbaranes.Size = New System.Drawing.Size(855, 250)
        Me.chartAlbaranes.TabIndex = 6
        Me.chartAlbaranes.Text = "Chart1"
        Title2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title2.Name = "Title1"
        Title2.Position.Auto = False
        Title2.Position.Height = 8.0!
        Title2.Position.Width = 57.0!
        Title2.Position.X = 0.0!
        Title2.Position.Y = 6.0!
        Title2.Text = "Título"
        Me.chartAlbaranes.Titles.Add(Title2)
        '
        'frSelAlbaranes
        '
        Me.frSelAlbaranes.Controls.Add(Me.cbAnyoAlbaran)
        Me.frSelAlbaranes.Controls.Add(Me.Label9)
        Me.frSelAlbaranes.Controls.Add(Me.cbMesAlbaran)
        Me.frSelAlbaranes.Controls.Add(Me.lblMesAlbaran)
        Me.frSelAlbaranes.Location = New System.Drawing.Point(0, 0)
        Me.frSelAlbaranes.Name = "frSelAlbaranes"
        Me.frSelAlbaranes.Size = New System.Drawing.Size(984, 65)
        Me.frSelAlbaranes.TabIndex = 10
        Me.frSelAlbaranes.Visible = False
        '
        'cbAnyoAlbaran
        '
        Me.cbAnyoAlbaran.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAnyoAlbaran.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAnyoAlbaran.FormattingEnabled = True
        Me.cbAnyoAlbaran.Location = New System.Drawing.Point(857, 22)
        Me.cbAnyoAlbaran.Name = "cbAnyoAlbaran"
        Me.cbAnyoAlbaran.Size = New System.Drawing.Size(123, 25)
        Me.cbAnyoAlbaran.TabIndex = 26
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(789, 26)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 17)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Año X"
        '
        'cbMesAlbaran
        '
        Me.cbMesAlbaran.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMesAlbaran.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMesAlbaran.FormattingEnabled = True
        Me.cbMesAlbaran.Location = New System.Drawing.Point(176, 22)
        Me.cbMesAlbaran.Name = "cbMesAlbaran"
        Me.cbMesAlbaran.Size = New System.Drawing.Size(361, 25)
        Me.cbMesAlbaran.TabIndex = 25
        '
        'lblMesAlbaran
        '
        Me.lblMesAlbaran.AutoSize = True
        Me.lblMesAlbaran.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMesAlbaran.Location = New System.Drawing.Point(102, 26)
        Me.lblMesAlbaran.Name = "lblMesAlbaran"
        Me.lblMesAlbaran.Size = New System.Drawing.Size(72, 17)
        Me.lblMesAlbaran.TabIndex = 24
        Me.lblMesAlbaran.Text = "Mes XXX"
        '
        'cmdAnualAlbaran
        '
        Me.cmdAnualAlbaran.BackColor = System.Drawing.Color.White
        Me.cmdAnualAlbaran.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAnualAlbaran.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAnualAlbaran.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAnualAlbaran.ForeColor = System.Drawing.Color.Black
        Me.cmdAnualAlbaran.Image = CType(resources.GetObject("cmdAnualAlbaran.Image"), System.Drawing.Image)
        Me.cmdAnualAlbaran.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAnualAlbaran.Location = New System.Drawing.Point(12, 151)
        Me.cmdAnualAlbaran.Name = "cmdAnualAlbaran"
        Me.cmdAnualAlbaran.Size = New System.Drawing.Size(104, 87)
        Me.cmdAnualAlbaran.TabIndex = 2
        Me.cmdAnualAlbaran.Tag = "Anual"
        Me.cmdAnualAlbaran.Text = "Anual"
        Me.cmdAnualAlbaran.UseVisualStyleBackColor = False
        '
        'cmdMensualAlbaran
        '
        Me.cmdMensualAlbaran.BackColor = System.Drawing.Color.White
        Me.cmdMensualAlbaran.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdMensualAlbaran.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdMensualAlbaran.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMensualAlbaran.ForeColor = System.Drawing.Color.Black
        Me.cmdMensualAlbaran.Image = CType(resources.GetObject("cmdMensualAlbaran.Image"), System.Drawing.Image)
        Me.cmdMensualAlbaran.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMensualAlbaran.Location = New System.Drawing.Point(12, 244)
        Me.cmdMensualAlbaran.Name = "cmdMensualAlbaran"
        Me.cmdMensualAlbaran.Size = New System.Drawing.Size(104, 87)
        Me.cmdMensualAlbaran.TabIndex = 3
        Me.cmdMensualAlbaran.Tag = "Mensual"
        Me.cmdMensualAlbaran.Text = "Mensual"
        Me.cmdMensualAlbaran.UseVisualStyleBackColor = False
        '
        'cmdAmpliarAlbaranes
        '
        Me.cmdAmpliarAlbaranes.BackColor = System.Drawing.Color.White
        Me.cmdAmpliarAlbaranes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAmpliarAlbaranes.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAmpliarAlbaranes.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAmpliarAlbaranes.ForeColor = System.Drawing.Color.Black
        Me.cmdAmpliarAlbaranes.Image = CType(resources.GetObject("cmdAmpliarAlbaranes.Image"), System.Drawing.Image)
        Me.cmdAmpliarAlbaranes.Location = New System.Drawing.Point(12, 337)
        Me.cmdAmpliarAlbaranes.Name = "cmdAmpliarAlbaranes"
        Me.cmdAmpliarAlbaranes.Size = New System.Drawing.Size(104, 155)
        Me.cmdAmpliarAlbaranes.TabIndex = 16
        Me.cmdAmpliarAlbaranes.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(171, 21)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(649, 24)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "ALBARANES"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frGastos
        '
        Me.frGastos.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.frGastos.Controls.Add(Me.GroupBox3)
        Me.frGastos.Controls.Add(Me.frSelGastos)
        Me.frGastos.Controls.Add(Me.cmdAnualGastos)
        Me.frGastos.Controls.Add(Me.cmdMensualGastos)
        Me.frGastos.Controls.Add(Me.Button4)
        Me.frGastos.Controls.Add(Me.Chartgastos)
        Me.frGastos.Controls.Add(Me.cmdAmpliarGastos)
        Me.frGastos.Controls.Add(Me.Label5)
        Me.frGastos.Location = New System.Drawing.Point(0, 0)
        Me.frGastos.Name = "frGastos"
        Me.frGastos.Size = New System.Drawing.Size(984, 522)
        Me.frGastos.TabIndex = 18
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblTotalGast)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(466, 337)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(510, 155)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "TOTAL"
        '
        'lblTotalGast
        '
        Me.lblTotalGast.Font = New System.Drawing.Font("Microsoft Sans Serif", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalGast.ForeColor = System.Drawing.Color.Black
        Me.lblTotalGast.Location = New System.Drawing.Point(4, 58)
        Me.lblTotalGast.Name = "lblTotalGast"
        Me.lblTotalGast.Size = New System.Drawing.Size(500, 86)
        Me.lblTotalGast.TabIndex = 0
        Me.lblTotalGast.Text = "+ 4.000 €"
        Me.lblTotalGast.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frSelGastos
        '
        Me.frSelGastos.Controls.Add(Me.cbAnyoGasto)
        Me.frSelGastos.Controls.Add(Me.Label7)
        Me.frSelGastos.Controls.Add(Me.cbMesGastos)
        Me.frSelGastos.Controls.Add(Me.lblMesGastos)
        Me.frSelGastos.Location = New System.Drawing.Point(0, 0)
        Me.frSelGastos.Name = "frSelGastos"
        Me.frSelGastos.Size = New System.Drawing.Size(984, 65)
        Me.frSelGastos.TabIndex = 10
        Me.frSelGastos.Visible = False
        '
        'cbAnyoGasto
        '
        Me.cbAnyoGasto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAnyoGasto.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAnyoGasto.FormattingEnabled = True
        Me.cbAnyoGasto.Location = New System.Drawing.Point(857, 22)
        Me.cbAnyoGasto.Name = "cbAnyoGasto"
        Me.cbAnyoGasto.Size = New System.Drawing.Size(123, 25)
        Me.cbAnyoGasto.TabIndex = 26
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(789, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 17)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Año X"
        '
        'cbMesGastos
        '
        Me.cbMesGastos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMesGastos.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMesGastos.FormattingEnabled = True
        Me.cbMesGastos.Location = New System.Drawing.Point(176, 22)
        Me.cbMesGastos.Name = "cbMesGastos"
        Me.cbMesGastos.Size = New System.Drawing.Size(361, 25)
        Me.cbMesGastos.TabIndex = 25
        '
        'lblMesGastos
        '
        Me.lblMesGastos.AutoSize = True
        Me.lblMesGastos.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMesGastos.Location = New System.Drawing.Point(102, 26)
        Me.lblMesGastos.Name = "lblMesGastos"
        Me.lblMesGastos.Size = New System.Drawing.Size(72, 17)
        Me.lblMesGastos.TabIndex = 24
        Me.lblMesGastos.Text = "Mes XXX"
        '
        'cmdAnualGastos
        '
        Me.cmdAnualGastos.BackColor = System.Drawing.Color.White
        Me.cmdAnualGastos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAnualGastos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAnualGastos.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAnualGastos.ForeColor = System.Drawing.Color.Black
        Me.cmdAnualGastos.Image = CType(resources.GetObject("cmdAnualGastos.Image"), System.Drawing.Image)
        Me.cmdAnualGastos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAnualGastos.Location = New System.Drawing.Point(12, 151)
        Me.cmdAnualGastos.Name = "cmdAnualGastos"
        Me.cmdAnualGastos.Size = New System.Drawing.Size(104, 87)
        Me.cmdAnualGastos.TabIndex = 2
        Me.cmdAnualGastos.Tag = "Anual"
        Me.cmdAnualGastos.Text = "Anual"
        Me.cmdAnualGastos.UseVisualStyleBackColor = False
        '
        'cmdMensualGastos
        '
        Me.cmdMensualGastos.BackColor = System.Drawing.Color.White
        Me.cmdMensualGastos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdMensualGastos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdMensualGastos.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMensualGastos.ForeColor = System.Drawing.Color.Black
        Me.cmdMensualGastos.Image = CType(resources.GetObject("cmdMensualGastos.Image"), System.Drawing.Image)
        Me.cmdMensualGastos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMensualGastos.Location = New System.Drawing.Point(12, 244)
        Me.cmdMensualGastos.Name = "cmdMensualGastos"
        Me.cmdMensualGastos.Size = New System.Drawing.Size(104, 87)
        Me.cmdMensualGastos.TabIndex = 3
        Me.cmdMensualGastos.Tag = "Mensual"
        Me.cmdMensualGastos.Text = "Mensual"
        Me.cmdMensualGastos.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(12, 244)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(104, 87)
        Me.Button4.TabIndex = 3
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Chartgastos
        '
        Me.Chartgastos.BorderSkin.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Chartgastos.BorderSkin.BorderColor = System.Drawing.Color.Red
        ChartArea3.AxisX.IsLabelAutoFit = False
        ChartArea3.AxisX.ScaleBreakStyle.LineColor = System.Drawing.Color.Red
        ChartArea3.AxisX2.LineColor = System.Drawing.Color.Red
        ChartArea3.AxisX2.MajorGrid.LineColor = System.Drawing.Color.Red
        ChartArea3.AxisX2.MinorGrid.LineColor = System.Drawing.Color.Red
        ChartArea3.AxisX2.ScaleBreakStyle.Enabled = True
        ChartArea3.AxisX2.ScaleBreakStyle.LineColor = System.Drawing.Color.Chocolate
        ChartArea3.AxisX2.TitleForeColor = System.Drawing.Color.Red
        ChartArea3.BackColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(157, Byte), Integer))
        ChartArea3.BackSecondaryColor = System.Drawing.Color.White
        ChartArea3.BorderColor = System.Drawing.Color.Gainsboro
        ChartArea3.BorderWidth = 2
        ChartArea3.Name = "ChartArea1"
        Me.Chartgastos.ChartAreas.Add(ChartArea3)
        Legend3.Name = "Legend1"
        Me.Chartgastos.Legends.Add(Legend3)
        Me.Chartgastos.Location = New System.Drawing.Point(122, 80)
        Me.Chartgastos.Name = "Chartgastos"
        Me.Chartgastos.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Series3.ChartArea = "ChartArea1"
        Series3.IsValueShownAsLabel = True
        Series3.IsVisibleInLegend = False
        Series3.LabelForeColor = System.Drawing.Color.White
        Series3.Legend = "Legend1"
        Series3.Name = "PRESUPUESTOS"
        Me.Chartgastos.Series.Add(Series3)
        Me.Chartgastos.Size = New System.Drawing.Size(855, 250)
        Me.Chartgastos.TabIndex = 6
        Me.Chartgastos.Text = "Chart1"
        Title3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title3.Name = "Title1"
        Title3.Position.Auto = False
        Title3.Position.Height = 8.0!
        Title3.Position.Width = 57.0!
        Title3.Position.X = 0.0!
        Title3.Position.Y = 6.0!
        Title3.Text = "Título"
        Me.Chartgastos.Titles.Add(Title3)
        '
        'cmdAmpliarGastos
        '
        Me.cmdAmpliarGastos.BackColor = System.Drawing.Color.White
        Me.cmdAmpliarGastos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAmpliarGastos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAmpliarGastos.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAmpliarGastos.ForeColor = System.Drawing.Color.Black
        Me.cmdAmpliarGastos.Image = CType(resources.GetObject("cmdAmpliarGastos.Image"), System.Drawing.Image)
        Me.cmdAmpliarGastos.Location = New System.Drawing.Point(12, 337)
        Me.cmdAmpliarGastos.Name = "cmdAmpliarGastos"
        Me.cmdAmpliarGastos.Size = New System.Drawing.Size(104, 155)
        Me.cmdAmpliarGastos.TabIndex = 16
        Me.cmdAmpliarGastos.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(171, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(649, 24)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "GASTOS"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frFacturas
        '
        Me.frFacturas.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.frFacturas.Controls.Add(Me.GroupBox2)
        Me.frFacturas.Controls.Add(Me.cmdCambiaFacturas)
        Me.frFacturas.Controls.Add(Me.chartFacturas)
        Me.frFacturas.Controls.Add(Me.frSelFacturas)
        Me.frFacturas.Controls.Add(Me.cmdAnualFacturas)
        Me.frFacturas.Controls.Add(Me.cmdMensualFacturas)
        Me.frFacturas.Controls.Add(Me.cmdAmpliarFacturas)
        Me.frFacturas.Controls.Add(Me.Label4)
        Me.frFacturas.Location = New System.Drawing.Point(0, 0)
        Me.frFacturas.Name = "frFacturas"
        Me.frFacturas.Size = New System.Drawing.Size(984, 522)
        Me.frFacturas.TabIndex = 19
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblTotalFact)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(466, 337)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(510, 155)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "TOTAL"
        '
        'lblTotalFact
        '
        Me.lblTotalFact.Font = New System.Drawing.Font("Microsoft Sans Serif", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalFact.ForeColor = System.Drawing.Color.Black
        Me.lblTotalFact.Location = New System.Drawing.Point(4, 58)
        Me.lblTotalFact.Name = "lblTotalFact"
        Me.lblTotalFact.Size = New System.Drawing.Size(500, 86)
        Me.lblTotalFact.TabIndex = 0
        Me.lblTotalFact.Text = "+ 4.000 €"
        Me.lblTotalFact.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdCambiaFacturas
        '
        Me.cmdCambiaFacturas.BackColor = System.Drawing.Color.White
        Me.cmdCambiaFacturas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCambiaFacturas.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCambiaFacturas.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCambiaFacturas.ForeColor = System.Drawing.Color.Black
        Me.cmdCambiaFacturas.Image = CType(resources.GetObject("cmdCambiaFacturas.Image"), System.Drawing.Image)
        Me.cmdCambiaFacturas.Location = New System.Drawing.Point(12, 244)
        Me.cmdCambiaFacturas.Name = "cmdCambiaFacturas"
        Me.cmdCambiaFacturas.Size = New System.Drawing.Size(104, 87)
        Me.cmdCambiaFacturas.TabIndex = 3
        Me.cmdCambiaFacturas.UseVisualStyleBackColor = False
        '
        'chartFacturas
        '
        Me.chartFacturas.BorderSkin.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chartFacturas.BorderSkin.BorderColor = System.Drawing.Color.Red
        ChartArea4.AxisX.IsLabelAutoFit = False
        ChartArea4.AxisX.ScaleBreakStyle.LineColor = System.Drawing.Color.Red
        ChartArea4.AxisX2.LineColor = System.Drawing.Color.Red
        ChartArea4.AxisX2.MajorGrid.LineColor = System.Drawing.Color.Red
        ChartArea4.AxisX2.MinorGrid.LineColor = System.Drawing.Color.Red
        ChartArea4.AxisX2.ScaleBreakStyle.Enabled = True
        ChartArea4.AxisX2.ScaleBreakStyle.LineColor = System.Drawing.Color.Chocolate
        ChartArea4.AxisX2.TitleForeColor = System.Drawing.Color.Red
        ChartArea4.BackColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(157, Byte), Integer))
        ChartArea4.BackSecondaryColor = System.Drawing.Color.White
        ChartArea4.BorderColor = System.Drawing.Color.Gainsboro
        ChartArea4.BorderWidth = 2
        ChartArea4.Name = "ChartArea1"
        Me.chartFacturas.ChartAreas.Add(ChartArea4)
        Legend4.Name = "Legend1"
        Me.chartFacturas.Legends.Add(Legend4)
        Me.chartFacturas.Location = New System.Drawing.Point(122, 80)
        Me.chartFacturas.Name = "chartFacturas"
        Me.chartFacturas.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Series4.ChartArea = "ChartArea1"
        Series4.IsValueShownAsLabel = True
        Series4.IsVisibleInLegend = False
        Series4.LabelForeColor = System.Drawing.Color.White
        Series4.Legend = "Legend1"
        Series4.Name = "PRESUPUESTOS"
        Me.chartFacturas.Series.Add(Series4)
        Me.chartFacturas.Size = New System.Drawing.Size(855, 250)
        Me.chartFacturas.TabIndex = 6
        Me.chartFacturas.Text = "Chart1"
        Title4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title4.Name = "Title1"
        Title4.Position.Auto = False
        Title4.Position.Height = 8.0!
        Title4.Position.Width = 57.0!
        Title4.Position.X = 0.0!
        Title4.Position.Y = 6.0!
        Title4.Text = "Título"
        Me.chartFacturas.Titles.Add(Title4)
        '
        'frSelFacturas
        '
        Me.frSelFacturas.Controls.Add(Me.cbAnyoFactura)
        Me.frSelFacturas.Controls.Add(Me.Label2)
        Me.frSelFacturas.Controls.Add(Me.cbMesFactura)
        Me.frSelFacturas.Controls.Add(Me.lblMesFactura)
        Me.frSelFacturas.Location = New System.Drawing.Point(0, 0)
        Me.frSelFacturas.Name = "frSelFacturas"
        Me.frSelFacturas.Size = New System.Drawing.Size(984, 65)
        Me.frSelFacturas.TabIndex = 10
        Me.frSelFacturas.Visible = False
        '
        'cbAnyoFactura
        '
        Me.cbAnyoFactura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAnyoFactura.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAnyoFactura.FormattingEnabled = True
        Me.cbAnyoFactura.Location = New System.Drawing.Point(857, 22)
        Me.cbAnyoFactura.Name = "cbAnyoFactura"
        Me.cbAnyoFactura.Size = New System.Drawing.Size(123, 25)
        Me.cbAnyoFactura.TabIndex = 26
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(789, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 17)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Año X"
        '
        'cbMesFactura
        '
        Me.cbMesFactura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMesFactura.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMesFactura.FormattingEnabled = True
        Me.cbMesFactura.Location = New System.Drawing.Point(176, 22)
        Me.cbMesFactura.Name = "cbMesFactura"
        Me.cbMesFactura.Size = New System.Drawing.Size(361, 25)
        Me.cbMesFactura.TabIndex = 25
        '
        'lblMesFactura
        '
        Me.lblMesFactura.AutoSize = True
        Me.lblMesFactura.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMesFactura.Location = New System.Drawing.Point(102, 26)
        Me.lblMesFactura.Name = "lblMesFactura"
        Me.lblMesFactura.Size = New System.Drawing.Size(72, 17)
        Me.lblMesFactura.TabIndex = 24
        Me.lblMesFactura.Text = "Mes XXX"
        '
        'cmdAnualFacturas
        '
        Me.cmdAnualFacturas.BackColor = System.Drawing.Color.White
        Me.cmdAnualFacturas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAnualFacturas.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAnualFacturas.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAnualFacturas.ForeColor = System.Drawing.Color.Black
        Me.cmdAnualFacturas.Image = CType(resources.GetObject("cmdAnualFacturas.Image"), System.Drawing.Image)
        Me.cmdAnualFacturas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAnualFacturas.Location = New System.Drawing.Point(12, 151)
        Me.cmdAnualFacturas.Name = "cmdAnualFacturas"
        Me.cmdAnualFacturas.Size = New System.Drawing.Size(104, 87)
        Me.cmdAnualFacturas.TabIndex = 2
        Me.cmdAnualFacturas.Tag = "Anual"
        Me.cmdAnualFacturas.Text = "Anual"
        Me.cmdAnualFacturas.UseVisualStyleBackColor = False
        '
        'cmdMensualFacturas
        '
        Me.cmdMensualFacturas.BackColor = System.Drawing.Color.White
        Me.cmdMensualFacturas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdMensualFacturas.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdMensualFacturas.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMensualFacturas.ForeColor = System.Drawing.Color.Black
        Me.cmdMensualFacturas.Image = CType(resources.GetObject("cmdMensualFacturas.Image"), System.Drawing.Image)
        Me.cmdMensualFacturas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMensualFacturas.Location = New System.Drawing.Point(12, 244)
        Me.cmdMensualFacturas.Name = "cmdMensualFacturas"
        Me.cmdMensualFacturas.Size = New System.Drawing.Size(104, 87)
        Me.cmdMensualFacturas.TabIndex = 3
        Me.cmdMensualFacturas.Tag = "Mensual"
        Me.cmdMensualFacturas.Text = "Mensual"
        Me.cmdMensualFacturas.UseVisualStyleBackColor = False
        '
        'cmdAmpliarFacturas
        '
        Me.cmdAmpliarFacturas.BackColor = System.Drawing.Color.White
        Me.cmdAmpliarFacturas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAmpliarFacturas.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAmpliarFacturas.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAmpliarFacturas.ForeColor = System.Drawing.Color.Black
        Me.cmdAmpliarFacturas.Image = CType(resources.GetObject("cmdAmpliarFacturas.Image"), System.Drawing.Image)
        Me.cmdAmpliarFacturas.Location = New System.Drawing.Point(12, 337)
        Me.cmdAmpliarFacturas.Name = "cmdAmpliarFacturas"
        Me.cmdAmpliarFacturas.Size = New System.Drawing.Size(104, 155)
        Me.cmdAmpliarFacturas.TabIndex = 16
        Me.cmdAmpliarFacturas.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(171, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(649, 24)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "FACTURAS"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frComparativa
        '
        Me.frComparativa.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frComparativa.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.frComparativa.Controls.Add(Me.frTotalGastos)
        Me.frComparativa.Controls.Add(Me.frTotalFacturas)
        Me.frComparativa.Controls.Add(Me.cmdCambiaComparativa)
        Me.frComparativa.Controls.Add(Me.cmdAmpliarComparativa)
        Me.frComparativa.Controls.Add(Me.chartComparativa)
        Me.frComparativa.Controls.Add(Me.Label6)
        Me.frComparativa.Location = New System.Drawing.Point(0, 0)
        Me.frComparativa.Name = "frComparativa"
        Me.frComparativa.Size = New System.Drawing.Size(984, 522)
        Me.frComparativa.TabIndex = 21
        '
        'frTotalGastos
        '
        Me.frTotalGastos.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.frTotalGastos.Controls.Add(Me.lblTotalGastos)
        Me.frTotalGastos.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frTotalGastos.Location = New System.Drawing.Point(680, 337)
        Me.frTotalGastos.Name = "frTotalGastos"
        Me.frTotalGastos.Size = New System.Drawing.Size(300, 155)
        Me.frTotalGastos.TabIndex = 21
        Me.frTotalGastos.TabStop = False
        Me.frTotalGastos.Text = "TOTAL"
        '
        'lblTotalGastos
        '
        Me.lblTotalGastos.Font = New System.Drawing.Font("Microsoft Sans Serif", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalGastos.ForeColor = System.Drawing.Color.Black
        Me.lblTotalGastos.Location = New System.Drawing.Point(124, 58)
        Me.lblTotalGastos.Name = "lblTotalGastos"
        Me.lblTotalGastos.Size = New System.Drawing.Size(171, 86)
        Me.lblTotalGastos.TabIndex = 0
        Me.lblTotalGastos.Text = "+ 4.000 €"
        Me.lblTotalGastos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frTotalFacturas
        '
        Me.frTotalFacturas.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.frTotalFacturas.Controls.Add(Me.lblTotalFacturas)
        Me.frTotalFacturas.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frTotalFacturas.Location = New System.Drawing.Point(202, 337)
        Me.frTotalFacturas.Name = "frTotalFacturas"
        Me.frTotalFacturas.Size = New System.Drawing.Size(300, 155)
        Me.frTotalFacturas.TabIndex = 20
        Me.frTotalFacturas.TabStop = False
        Me.frTotalFacturas.Text = "TOTAL"
        '
        'lblTotalFacturas
        '
        Me.lblTotalFacturas.Font = New System.Drawing.Font("Microsoft Sans Serif", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalFacturas.ForeColor = System.Drawing.Color.Black
        Me.lblTotalFacturas.Location = New System.Drawing.Point(124, 58)
        Me.lblTotalFacturas.Name = "lblTotalFacturas"
        Me.lblTotalFacturas.Size = New System.Drawing.Size(171, 86)
        Me.lblTotalFacturas.TabIndex = 0
        Me.lblTotalFacturas.Text = "+ 4.000 €"
        Me.lblTotalFacturas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdCambiaComparativa
        '
        Me.cmdCambiaComparativa.BackColor = System.Drawing.Color.White
        Me.cmdCambiaComparativa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCambiaComparativa.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCambiaComparativa.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCambiaComparativa.ForeColor = System.Drawing.Color.Black
        Me.cmdCambiaComparativa.Image = CType(resources.GetObject("cmdCambiaComparativa.Image"), System.Drawing.Image)
        Me.cmdCambiaComparativa.Location = New System.Drawing.Point(12, 244)
        Me.cmdCambiaComparativa.Name = "cmdCambiaComparativa"
        Me.cmdCambiaComparativa.Size = New System.Drawing.Size(104, 87)
        Me.cmdCambiaComparativa.TabIndex = 3
        Me.cmdCambiaComparativa.UseVisualStyleBackColor = False
        '
        'cmdAmpliarComparativa
        '
        Me.cmdAmpliarComparativa.BackColor = System.Drawing.Color.White
        Me.cmdAmpliarComparativa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAmpliarComparativa.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAmpliarComparativa.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAmpliarComparativa.ForeColor = System.Drawing.Color.Black
        Me.cmdAmpliarComparativa.Image = CType(resources.GetObject("cmdAmpliarComparativa.Image"), System.Drawing.Image)
        Me.cmdAmpliarComparativa.Location = New System.Drawing.Point(12, 337)
        Me.cmdAmpliarComparativa.Name = "cmdAmpliarComparativa"
        Me.cmdAmpliarComparativa.Size = New System.Drawing.Size(104, 155)
        Me.cmdAmpliarComparativa.TabIndex = 16
        Me.cmdAmpliarComparativa.UseVisualStyleBackColor = False
        '
        'chartComparativa
        '
        Me.chartComparativa.BorderSkin.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chartComparativa.BorderSkin.BorderColor = System.Drawing.Color.Red
        ChartArea5.AxisX.IsLabelAutoFit = False
        ChartArea5.AxisX.ScaleBreakStyle.LineColor = System.Drawing.Color.Red
        ChartArea5.AxisX2.LineColor = System.Drawing.Color.Red
        ChartArea5.AxisX2.MajorGrid.LineColor = System.Drawing.Color.Red
        ChartArea5.AxisX2.MinorGrid.LineColor = System.Drawing.Color.Red
        ChartArea5.AxisX2.ScaleBreakStyle.Enabled = True
        ChartArea5.AxisX2.ScaleBreakStyle.LineColor = System.Drawing.Color.Chocolate
        ChartArea5.AxisX2.TitleForeColor = System.Drawing.Color.Red
        ChartArea5.BackColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(157, Byte), Integer))
        ChartArea5.BackSecondaryColor = System.Drawing.Color.White
        ChartArea5.BorderColor = System.Drawing.Color.Gainsboro
        ChartArea5.BorderWidth = 2
        ChartArea5.Name = "ChartArea1"
        Me.chartComparativa.ChartAreas.Add(ChartArea5)
        Legend5.Name = "Legend1"
        Me.chartComparativa.Legends.Add(Legend5)
        Me.chartComparativa.Location = New System.Drawing.Point(122, 80)
        Me.chartComparativa.Name = "chartComparativa"
        Me.chartComparativa.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Series5.ChartArea = "ChartArea1"
        Series5.IsValueShownAsLabel = True
        Series5.IsVisibleInLegend = False
        Series5.LabelForeColor = System.Drawing.Color.White
        Series5.Legend = "Legend1"
        Series5.Name = "PRESUPUESTOS"
        Series6.ChartArea = "ChartArea1"
        Series6.Legend = "Legend1"
        Series6.Name = "FACTURAS"
        Me.chartComparativa.Series.Add(Series5)
        Me.chartComparativa.Series.Add(Series6)
        Me.chartComparativa.Size = New System.Drawing.Size(855, 250)
        Me.chartComparativa.TabIndex = 6
        Me.chartComparativa.Text = "Chart1"
        Title5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title5.Name = "Title1"
        Title5.Position.Auto = False
        Title5.Position.Height = 8.0!
        Title5.Position.Width = 57.0!
        Title5.Position.X = 0.0!
        Title5.Position.Y = 6.0!
        Title5.Text = "Título"
        Me.chartComparativa.Titles.Add(Title5)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(171, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(649, 24)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "PRESUPUESTO vs GASTOS"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.Panel2.Controls.Add(Me.cmdYoutube)
        Me.Panel2.Controls.Add(Me.cmdAyuda)
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel2.Location = New System.Drawing.Point(0, 576)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(984, 49)
        Me.Panel2.TabIndex = 6
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdYoutube.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject("cmdYoutube.Image"), System.Drawing.Image)
        Me.cmdYoutube.Location = New System.Drawing.Point(4, 0)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Size = New System.Drawing.Size(45, 45)
        Me.cmdYoutube.TabIndex = 4
        Me.cmdYoutube.UseVisualStyleBackColor = False
        Me.cmdYoutube.Visible = False
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyuda.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAyuda.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAyuda.ForeColor = System.Drawing.Color.Black
        Me.cmdAyuda.Image = CType(resources.GetObject("cmdAyuda.Image"), System.Drawing.Image)
        Me.cmdAyuda.Location = New System.Drawing.Point(55, 0)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Size = New System.Drawing.Size(104, 45)
        Me.cmdAyuda.TabIndex = 3
        Me.cmdAyuda.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdAyuda.UseVisualStyleBackColor = False
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.Location = New System.Drawing.Point(164, 0)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(104, 45)
        Me.cmdSalir.TabIndex = 2
        Me.cmdSalir.Text = "Atrás"
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'timerPresupuestos
        '
        Me.timerPresupuestos.Interval = 10
        '
        'timerFacturas
        '
        Me.timerFacturas.Interval = 10
        '
        'timerGastos
        '
        Me.timerGastos.Interval = 10
        '
        'tmrComparativa
        '
        Me.tmrComparativa.Interval = 10
        '
        'timerAlbaranes
        '
        Me.timerAlbaranes.Interval = 10
        '
        'frmPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(983, 622)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.MinimumSize = New System.Drawing.Size(999, 660)
        Me.Name = "frmPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Estadísticas"
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.frPresupuestos.ResumeLayout(False)
        Me.frPresupuestos.PerformLayout()
        CType(Me.chartPresupuestos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.frSelPresupuestos.ResumeLayout(False)
        Me.frSelPresupuestos.PerformLayout()
        Me.frAlbaranes.ResumeLayout(False)
        Me.frAlbaranes.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.chartAlbaranes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frSelAlbaranes.ResumeLayout(False)
        Me.frSelAlbaranes.PerformLayout()
        Me.frGastos.ResumeLayout(False)
        Me.frGastos.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.frSelGastos.ResumeLayout(False)
        Me.frSelGastos.PerformLayout()
        CType(Me.Chartgastos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frFacturas.ResumeLayout(False)
        Me.frFacturas.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.chartFacturas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frSelFacturas.ResumeLayout(False)
        Me.frSelFacturas.PerformLayout()
        Me.frComparativa.ResumeLayout(False)
        Me.frComparativa.PerformLayout()
        Me.frTotalGastos.ResumeLayout(False)
        Me.frTotalFacturas.ResumeLayout(False)
        CType(Me.chartComparativa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
