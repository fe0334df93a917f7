<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAvisoImpresora
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAvisoImpresora))
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.fr_cabecera.SuspendLayout()
        Me.fr_botones.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.Color.FromArgb(Lookups.NumericConstants.GetInt32(3036), Lookups.NumericConstants.GetInt32(3040), Lookups.NumericConstants.GetInt32(3044))
        Me.fr_cabecera.Controls.Add(Me.fr_botones)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Controls.Add(Me.frHijo)
        Me.fr_cabecera.Location = New System.Drawing.Point(Lookups.NumericConstants.GetInt32(3048), Lookups.NumericConstants.GetInt32(3052))
        Me.fr_cabecera.Name = Lookups.StringTable.GetString(2015)
        Me.fr_cabecera.Size = New System.Drawing.Size(Lookups.NumericConstants.GetInt32(3056), Lookups.NumericConstants.GetInt32(3060))
        Me.fr_cabecera.TabIndex = Lookups.NumericConstants.GetInt32(3064)
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(Lookups.NumericConstants.GetInt32(3068), Lookups.NumericConstants.GetInt32(3072), Lookups.NumericConstants.GetInt32(3076))
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Location = New System.Drawing.Point(Lookups.NumericConstants.GetInt32(3080), Lookups.NumericConstants.GetInt32(3084))
        Me.fr_botones.Name = Lookups.StringTable.GetString(1994)
        Me.fr_botones.Size = New System.Drawing.Size(Lookups.NumericConstants.GetInt32(3088), Lookups.NumericConstants.GetInt32(3092))
        Me.fr_botones.TabIndex = Lookups.NumericConstants.GetInt32(3096)
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatStyle = CType(Lookups.NumericConstants.GetInt32(3100), System.Windows.Forms.FlatStyle)
        Me.cmd_Salir.Font = New System.Drawing.Font(Lookups.StringTable.GetString(101), Lookups.NumericConstants.GetSingle(3104), CType(Lookups.NumericConstants.GetInt32(3108), System.Drawing.FontStyle), CType(Lookups.NumericConstants.GetInt32(3112), System.Drawing.GraphicsUnit), CByte(Lookups.NumericConstants.GetInt32(3116)))
        Me.cmd_Salir.Image = CType(resources.GetObject(Lookups.StringTable.GetString(1415)), System.Drawing.Image)
        Me.cmd_Salir.ImeMode = CType(Lookups.NumericConstants.GetInt32(3120), System.Windows.Forms.ImeMode)
        Me.cmd_Salir.Location = New System.Drawing.Point(Lookups.NumericConstants.GetInt32(3124), Lookups.NumericConstants.GetInt32(3128))
        Me.cmd_Salir.Name = Lookups.StringTable.GetString(1446)
        Me.cmd_Salir.Size = New System.Drawing.Size(Lookups.NumericConstants.GetInt32(3132), Lookups.NumericConstants.GetInt32(3136))
        Me.cmd_Salir.TabIndex = Lookups.NumericConstants.GetInt32(3140)
        Me.cmd_Salir.Text = Lookups.StringTable.GetString(1465)
        Me.cmd_Salir.TextAlign = CType(Lookups.NumericConstants.GetInt32(3144), System.Drawing.ContentAlignment)
        Me.cmd_Salir.TextImageRelation = CType(Lookups.NumericConstants.GetInt32(3148), System.Windows.Forms.TextImageRelation)
        Me.cmd_Salir.UseVisualStyleBackColor = Lookups.NumericConstants.GetInt32(3152) <> 0
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font(Lookups.StringTable.GetString(101), Lookups.NumericConstants.GetSingle(3156), CType(Lookups.NumericConstants.GetInt32(3160), System.Drawing.FontStyle))
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = CType(Lookups.NumericConstants.GetInt32(3164), System.Windows.Forms.ImeMode)
        Me.lblTitulo.Location = New System.Drawing.Point(Lookups.NumericConstants.GetInt32(3168), Lookups.NumericConstants.GetInt32(3172))
        Me.lblTitulo.Name = Lookups.StringTable.GetString(2065)
        Me.lblTitulo.Size = New System.Drawing.Size(Lookups.NumericConstants.GetInt32(3176), Lookups.NumericConstants.GetInt32(3180))
        Me.lblTitulo.TabIndex = Lookups.NumericConstants.GetInt32(3184)
        Me.lblTitulo.Text = Lookups.StringTable.GetString(6344)
        Me.lblTitulo.TextAlign = CType(Lookups.NumericConstants.GetInt32(3188), System.Drawing.ContentAlignment)
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(Lookups.NumericConstants.GetInt32(3192), Lookups.NumericConstants.GetInt32(3196), Lookups.NumericConstants.GetInt32(3200))
        Me.frHijo.Controls.Add(Me.Panel1)
        Me.frHijo.Location = New System.Drawing.Point(Lookups.NumericConstants.GetInt32(3204), Lookups.NumericConstants.GetInt32(3208))
        Me.frHijo.Name = Lookups.StringTable.GetString(2105)
        Me.frHijo.Size = New System.Drawing.Size(Lookups.NumericConstants.GetInt32(3212), Lookups.NumericConstants.GetInt32(3216))
        Me.frHijo.TabIndex = Lookups.NumericConstants.GetInt32(3220)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(Lookups.NumericConstants.GetInt32(3224), Lookups.NumericConstants.GetInt32(3228), Lookups.NumericConstants.GetInt32(3232))
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(Lookups.NumericConstants.GetInt32(3236), Lookups.NumericConstants.GetInt32(3240))
        Me.Panel1.Name = Lookups.StringTable.GetString(6377)
        Me.Panel1.Size = New System.Drawing.Size(Lookups.NumericConstants.GetInt32(3244), Lookups.NumericConstants.GetInt32(3248))
        Me.Panel1.TabIndex = Lookups.NumericConstants.GetInt32(3252)
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatStyle = CType(Lookups.NumericConstants.GetInt32(3256), System.Windows.Forms.FlatStyle)
        Me.Button2.Font = New System.Drawing.Font(Lookups.StringTable.GetString(101), Lookups.NumericConstants.GetSingle(3260), CType(Lookups.NumericConstants.GetInt32(3264), System.Drawing.FontStyle), CType(Lookups.NumericConstants.GetInt32(3268), System.Drawing.GraphicsUnit), CByte(Lookups.NumericConstants.GetInt32(3272)))
        Me.Button2.Image = CType(resources.GetObject(Lookups.StringTable.GetString(6390)), System.Drawing.Image)
        Me.Button2.ImageAlign = CType(Lookups.NumericConstants.GetInt32(3276), System.Drawing.ContentAlignment)
        Me.Button2.ImeMode = CType(Lookups.NumericConstants.GetInt32(3280), System.Windows.Forms.ImeMode)
        Me.Button2.Location = New System.Drawing.Point(Lookups.NumericConstants.GetInt32(3284), Lookups.NumericConstants.GetInt32(3288))
        Me.Button2.Name = Lookups.StringTable.GetString(6417)
        Me.Button2.Size = New System.Drawing.Size(Lookups.NumericConstants.GetInt32(3292), Lookups.NumericConstants.GetInt32(3296))
        Me.Button2.TabIndex = Lookups.NumericConstants.GetInt32(3300)
        Me.Button2.Text = Lookups.StringTable.GetString(6432)
        Me.Button2.TextAlign = CType(Lookups.NumericConstants.GetInt32(3304), System.Drawing.ContentAlignment)
        Me.Button2.UseVisualStyleBackColor = Lookups.NumericConstants.GetInt32(3308) <> 0
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font(Lookups.StringTable.GetString(101), Lookups.NumericConstants.GetSingle(3312), CType(Lookups.NumericConstants.GetInt32(3316), System.Drawing.FontStyle), CType(Lookups.NumericConstants.GetInt32(3320), System.Drawing.GraphicsUnit), CByte(Lookups.NumericConstants.GetInt32(3324)))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = CType(Lookups.NumericConstants.GetInt32(3328), System.Windows.Forms.ImeMode)
        Me.Label2.Location = New System.Drawing.Point(Lookups.NumericConstants.GetInt32(3332), Lookups.NumericConstants.GetInt32(3336))
        Me.Label2.Name = Lookups.StringTable.GetString(6067)
        Me.Label2.Size = New System.Drawing.Size(Lookups.NumericConstants.GetInt32(3340), Lookups.NumericConstants.GetInt32(3344))
        Me.Label2.TabIndex = Lookups.NumericConstants.GetInt32(3348)
        Me.Label2.Text = Lookups.StringTable.GetString(6499)
        Me.Label2.TextAlign = CType(Lookups.NumericConstants.GetInt32(3352), System.Drawing.ContentAlignment)
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button1.FlatStyle = CType(Lookups.NumericConstants.GetInt32(3356), System.Windows.Forms.FlatStyle)
        Me.Button1.Image = CType(resources.GetObject(Lookups.StringTable.GetString(6667)), System.Drawing.Image)
        Me.Button1.ImeMode = CType(Lookups.NumericConstants.GetInt32(3360), System.Windows.Forms.ImeMode)
        Me.Button1.Location = New System.Drawing.Point(Lookups.NumericConstants.GetInt32(3364), Lookups.NumericConstants.GetInt32(3368))
        Me.Button1.Name = Lookups.StringTable.GetString(6031)
        Me.Button1.Size = New System.Drawing.Size(Lookups.NumericConstants.GetInt32(3372), Lookups.NumericConstants.GetInt32(3376))
        Me.Button1.TabIndex = Lookups.NumericConstants.GetInt32(3380)
        Me.Button1.UseVisualStyleBackColor = Lookups.NumericConstants.GetInt32(3384) <> 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font(Lookups.StringTable.GetString(101), Lookups.NumericConstants.GetSingle(3388), CType(Lookups.NumericConstants.GetInt32(3392), System.Drawing.FontStyle))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.ImeMode = CType(Lookups.NumericConstants.GetInt32(3396), System.Windows.Forms.ImeMode)
        Me.Label1.Location = New System.Drawing.Point(Lookups.NumericConstants.GetInt32(3400), Lookups.NumericConstants.GetInt32(3404))
        Me.Label1.Name = Lookups.StringTable.GetString(1347)
        Me.Label1.Size = New System.Drawing.Size(Lookups.NumericConstants.GetInt32(3408), Lookups.NumericConstants.GetInt32(3412))
        Me.Label1.TabIndex = Lookups.NumericConstants.GetInt32(3416)
        Me.Label1.Text = Lookups.StringTable.GetString(6694)
        Me.Label1.TextAlign = CType(Lookups.NumericConstants.GetInt32(3420), System.Drawing.ContentAlignment)
        '
        'frmAvisoImpresora
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(Lookups.NumericConstants.GetSingle(3424), Lookups.NumericConstants.GetSingle(3428))
        Me.AutoScaleMode = CType(Lookups.NumericConstants.GetInt32(3432), System.Windows.Forms.AutoScaleMode)
        Me.ClientSize = New System.Drawing.Size(Lookups.NumericConstants.GetInt32(3436), Lookups.NumericConstants.GetInt32(3440))
        Me.Controls.Add(Me.fr_cabecera)
        Me.Icon = CType(resources.GetObject(Lookups.StringTable.GetString(6799)), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(Lookups.NumericConstants.GetInt32(3444), Lookups.NumericConstants.GetInt32(3448))
        Me.Name = Lookups.StringTable.GetString(6820)
        Me.StartPosition = CType(Lookups.NumericConstants.GetInt32(3452), System.Windows.Forms.FormStartPosition)
        Me.Text = Lookups.StringTable.GetString(6855)
        Me.WindowState = CType(Lookups.NumericConstants.GetInt32(3456), System.Windows.Forms.FormWindowState)
        Me.fr_cabecera.ResumeLayout(Lookups.NumericConstants.GetInt32(3460) <> 0)
        Me.fr_botones.ResumeLayout(Lookups.NumericConstants.GetInt32(3464) <> 0)
        Me.frHijo.ResumeLayout(Lookups.NumericConstants.GetInt32(3468) <> 0)
        Me.Panel1.ResumeLayout(Lookups.NumericConstants.GetInt32(3472) <> 0)
        Me.ResumeLayout(Lookups.NumericConstants.GetInt32(3476) <> 0)

    End Sub

    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Button2 As Button
End Class
