<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPromociones
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPromociones))
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnOKCumpleaños = New System.Windows.Forms.Button()
        Me.lblCumpleaños = New System.Windows.Forms.Label()
        Me.frFechas = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.btnOKTodos = New System.Windows.Forms.Button()
        Me.lblTodos = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.txtCodPostal = New System.Windows.Forms.TextBox()
        Me.btnOKCodPostal = New System.Windows.Forms.Button()
        Me.lblCodPostal = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtConsumoDesde = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtConsumoHasta = New System.Windows.Forms.TextBox()
        Me.btnOKConsumo = New System.Windows.Forms.Button()
        Me.lblConsumo = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtVisitas = New System.Windows.Forms.TextBox()
        Me.btnOKVisitas = New System.Windows.Forms.Button()
        Me.lblVisitas = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCompras = New System.Windows.Forms.TextBox()
        Me.btnOKCompras = New System.Windows.Forms.Button()
        Me.lblCompras = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnOKNavidades = New System.Windows.Forms.Button()
        Me.lblNavidad = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.Frame4 = New System.Windows.Forms.Panel()
        Me.lbIdiomas = New System.Windows.Forms.ListBox()
        Me.fr_Zoom4 = New System.Windows.Forms.Button()
        Me.fr_Zoom3 = New System.Windows.Forms.Button()
        Me.fr_Zoom2 = New System.Windows.Forms.Button()
        Me.fr_Zoom1 = New System.Windows.Forms.Button()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.fr_cabecera.SuspendLayout()
        Me.fr_botones.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.frFechas.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Frame4.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.fr_cabecera.Controls.Add(Me.fr_botones)
        Me.fr_cabecera.Controls.Add(Me.frFechas)
        Me.fr_cabecera.Controls.Add(Me.Frame4)
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Location = New System.Drawing.Point(0, 0)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(1032, 780)
        Me.fr_cabecera.TabIndex = 3
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Controls.Add(Me.Panel1)
        Me.fr_botones.Location = New System.Drawing.Point(1, 635)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(1014, 106)
        Me.fr_botones.TabIndex = 22
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(834, 20)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(180, 56)
        Me.cmd_Salir.TabIndex = 0
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnOKCumpleaños)
        Me.Panel1.Controls.Add(Me.lblCumpleaños)
        Me.Panel1.Location = New System.Drawing.Point(19, 26)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(922, 68)
        Me.Panel1.TabIndex = 10
        Me.Panel1.Visible = False
        '
        'btnOKCumpleaños
        '
        Me.btnOKCumpleaños.BackColor = System.Drawing.Color.White
        Me.btnOKCumpleaños.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOKCumpleaños.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOKCumpleaños.Image = CType(resources.GetObject("btnOKCumpleaños.Image"), System.Drawing.Image)
        Me.btnOKCumpleaños.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOKCumpleaños.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOKCumpleaños.Location = New System.Drawing.Point(774, 8)
        Me.btnOKCumpleaños.Name = "btnOKCumpleaños"
        Me.btnOKCumpleaños.Size = New System.Drawing.Size(140, 52)
        Me.btnOKCumpleaños.TabIndex = 11
        Me.btnOKCumpleaños.Text = "OK"
        Me.btnOKCumpleaños.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOKCumpleaños.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOKCumpleaños.UseVisualStyleBackColor = False
        '
        'lblCumpleaños
        '
        Me.lblCumpleaños.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCumpleaños.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblCumpleaños.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCumpleaños.Location = New System.Drawing.Point(18, 25)
        Me.lblCumpleaños.Name = "lblCumpleaños"
        Me.lblCumpleaños.Size = New System.Drawing.Size(738, 29)
        Me.lblCumpleaños.TabIndex = 10
        Me.lblCumpleaños.Text = "Promo Cumpleaños"
        '
        'frFechas
        '
        Me.frFechas.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.frFechas.Controls.Add(Me.Panel7)
        Me.frFechas.Controls.Add(Me.Panel6)
        Me.frFechas.Controls.Add(Me.Panel5)
        Me.frFechas.Controls.Add(Me.Panel4)
        Me.frFechas.Controls.Add(Me.Panel3)
        Me.frFechas.Controls.Add(Me.Panel2)
        Me.frFechas.Controls.Add(Me.Label1)
        Me.frFechas.Controls.Add(Me.fr_SeparacionH1)
        Me.frFechas.Location = New System.Drawing.Point(0, 68)
        Me.frFechas.Name = "frFechas"
        Me.frFechas.Size = New System.Drawing.Size(1032, 565)
        Me.frFechas.TabIndex = 21
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.btnOKTodos)
        Me.Panel7.Controls.Add(Me.lblTodos)
        Me.Panel7.Location = New System.Drawing.Point(54, 351)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(922, 68)
        Me.Panel7.TabIndex = 16
        '
        'btnOKTodos
        '
        Me.btnOKTodos.BackColor = System.Drawing.Color.White
        Me.btnOKTodos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOKTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOKTodos.Image = CType(resources.GetObject("btnOKTodos.Image"), System.Drawing.Image)
        Me.btnOKTodos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOKTodos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOKTodos.Location = New System.Drawing.Point(774, 8)
        Me.btnOKTodos.Name = "btnOKTodos"
        Me.btnOKTodos.Size = New System.Drawing.Size(140, 52)
        Me.btnOKTodos.TabIndex = 11
        Me.btnOKTodos.Text = "OK"
        Me.btnOKTodos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOKTodos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOKTodos.UseVisualStyleBackColor = False
        '
        'lblTodos
        '
        Me.lblTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTodos.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTodos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTodos.Location = New System.Drawing.Point(18, 25)
        Me.lblTodos.Name = "lblTodos"
        Me.lblTodos.Size = New System.Drawing.Size(738, 29)
        Me.lblTodos.TabIndex = 10
        Me.lblTodos.Text = "Promociones para todos los clientes"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.txtCodPostal)
        Me.Panel6.Controls.Add(Me.btnOKCodPostal)
        Me.Panel6.Controls.Add(Me.lblCodPostal)
        Me.Panel6.Location = New System.Drawing.Point(55, 279)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(922, 68)
        Me.Panel6.TabIndex = 15
        '
        'txtCodPostal
        '
        Me.txtCodPostal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCodPostal.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodPostal.Location = New System.Drawing.Point(267, 19)
        Me.txtCodPostal.Name = "txtCodPostal"
        Me.txtCodPostal.Size = New System.Drawing.Size(88, 26)
        Me.txtCodPostal.TabIndex = 17
        '
        'btnOKCodPostal
        '
        Me.btnOKCodPostal.BackColor = System.Drawing.Color.White
        Me.btnOKCodPostal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOKCodPostal.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOKCodPostal.Image = CType(resources.GetObject("btnOKCodPostal.Image"), System.Drawing.Image)
        Me.btnOKCodPostal.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOKCodPostal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOKCodPostal.Location = New System.Drawing.Point(774, 8)
        Me.btnOKCodPostal.Name = "btnOKCodPostal"
        Me.btnOKCodPostal.Size = New System.Drawing.Size(140, 52)
        Me.btnOKCodPostal.TabIndex = 11
        Me.btnOKCodPostal.Text = "OK"
        Me.btnOKCodPostal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOKCodPostal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOKCodPostal.UseVisualStyleBackColor = False
        '
        'lblCodPostal
        '
        Me.lblCodPostal.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodPostal.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblCodPostal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCodPostal.Location = New System.Drawing.Point(18, 25)
        Me.lblCodPostal.Name = "lblCodPostal"
        Me.lblCodPostal.Size = New System.Drawing.Size(233, 29)
        Me.lblCodPostal.TabIndex = 10
        Me.lblCodPostal.Text = "Código Postal"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Label12)
        Me.Panel5.Controls.Add(Me.txtConsumoDesde)
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Controls.Add(Me.txtConsumoHasta)
        Me.Panel5.Controls.Add(Me.btnOKConsumo)
        Me.Panel5.Controls.Add(Me.lblConsumo)
        Me.Panel5.Location = New System.Drawing.Point(55, 207)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(922, 68)
        Me.Panel5.TabIndex = 14
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(454, 25)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(18, 18)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "Y"
        '
        'txtConsumoDesde
        '
        Me.txtConsumoDesde.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtConsumoDesde.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConsumoDesde.Location = New System.Drawing.Point(372, 21)
        Me.txtConsumoDesde.Name = "txtConsumoDesde"
        Me.txtConsumoDesde.Size = New System.Drawing.Size(75, 24)
        Me.txtConsumoDesde.TabIndex = 16
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(557, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(119, 18)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "euros consumidos"
        '
        'txtConsumoHasta
        '
        Me.txtConsumoHasta.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtConsumoHasta.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConsumoHasta.Location = New System.Drawing.Point(476, 21)
        Me.txtConsumoHasta.Name = "txtConsumoHasta"
        Me.txtConsumoHasta.Size = New System.Drawing.Size(75, 24)
        Me.txtConsumoHasta.TabIndex = 14
        '
        'btnOKConsumo
        '
        Me.btnOKConsumo.BackColor = System.Drawing.Color.White
        Me.btnOKConsumo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOKConsumo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOKConsumo.Image = CType(resources.GetObject("btnOKConsumo.Image"), System.Drawing.Image)
        Me.btnOKConsumo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOKConsumo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOKConsumo.Location = New System.Drawing.Point(774, 8)
        Me.btnOKConsumo.Name = "btnOKConsumo"
        Me.btnOKConsumo.Size = New System.Drawing.Size(140, 52)
        Me.btnOKConsumo.TabIndex = 11
        Me.btnOKConsumo.Text = "OK"
        Me.btnOKConsumo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOKConsumo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOKConsumo.UseVisualStyleBackColor = False
        '
        'lblConsumo
        '
        Me.lblConsumo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConsumo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblConsumo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblConsumo.Location = New System.Drawing.Point(18, 25)
        Me.lblConsumo.Name = "lblConsumo"
        Me.lblConsumo.Size = New System.Drawing.Size(361, 29)
        Me.lblConsumo.TabIndex = 10
        Me.lblConsumo.Text = "Clientes que hayan consumido"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.txtVisitas)
        Me.Panel4.Controls.Add(Me.btnOKVisitas)
        Me.Panel4.Controls.Add(Me.lblVisitas)
        Me.Panel4.Location = New System.Drawing.Point(38, 503)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(922, 68)
        Me.Panel4.TabIndex = 13
        Me.Panel4.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(412, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 18)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "meses."
        '
        'txtVisitas
        '
        Me.txtVisitas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVisitas.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitas.Location = New System.Drawing.Point(331, 19)
        Me.txtVisitas.Name = "txtVisitas"
        Me.txtVisitas.Size = New System.Drawing.Size(75, 26)
        Me.txtVisitas.TabIndex = 14
        '
        'btnOKVisitas
        '
        Me.btnOKVisitas.BackColor = System.Drawing.Color.White
        Me.btnOKVisitas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOKVisitas.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOKVisitas.Image = CType(resources.GetObject("btnOKVisitas.Image"), System.Drawing.Image)
        Me.btnOKVisitas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOKVisitas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOKVisitas.Location = New System.Drawing.Point(774, 8)
        Me.btnOKVisitas.Name = "btnOKVisitas"
        Me.btnOKVisitas.Size = New System.Drawing.Size(140, 52)
        Me.btnOKVisitas.TabIndex = 11
        Me.btnOKVisitas.Text = "OK"
        Me.btnOKVisitas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOKVisitas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOKVisitas.UseVisualStyleBackColor = False
        '
        'lblVisitas
        '
        Me.lblVisitas.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVisitas.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblVisitas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblVisitas.Location = New System.Drawing.Point(18, 25)
        Me.lblVisitas.Name = "lblVisitas"
        Me.lblVisitas.Size = New System.Drawing.Size(307, 29)
        Me.lblVisitas.TabIndex = 10
        Me.lblVisitas.Text = "Clientes que no hayan venido"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.txtCompras)
        Me.Panel3.Controls.Add(Me.btnOKCompras)
        Me.Panel3.Controls.Add(Me.lblCompras)
        Me.Panel3.Location = New System.Drawing.Point(56, 133)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(922, 68)
        Me.Panel3.TabIndex = 12
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(489, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(203, 18)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "meses en la navidad anterior"
        '
        'txtCompras
        '
        Me.txtCompras.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCompras.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompras.Location = New System.Drawing.Point(365, 19)
        Me.txtCompras.Name = "txtCompras"
        Me.txtCompras.Size = New System.Drawing.Size(111, 26)
        Me.txtCompras.TabIndex = 12
        '
        'btnOKCompras
        '
        Me.btnOKCompras.BackColor = System.Drawing.Color.White
        Me.btnOKCompras.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOKCompras.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOKCompras.Image = CType(resources.GetObject("btnOKCompras.Image"), System.Drawing.Image)
        Me.btnOKCompras.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOKCompras.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOKCompras.Location = New System.Drawing.Point(774, 8)
        Me.btnOKCompras.Name = "btnOKCompras"
        Me.btnOKCompras.Size = New System.Drawing.Size(140, 52)
        Me.btnOKCompras.TabIndex = 11
        Me.btnOKCompras.Text = "OK"
        Me.btnOKCompras.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOKCompras.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOKCompras.UseVisualStyleBackColor = False
        '
        'lblCompras
        '
        Me.lblCompras.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompras.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblCompras.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCompras.Location = New System.Drawing.Point(18, 25)
        Me.lblCompras.Name = "lblCompras"
        Me.lblCompras.Size = New System.Drawing.Size(348, 29)
        Me.lblCompras.TabIndex = 10
        Me.lblCompras.Text = "Compras mínimas anuales de"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnOKNavidades)
        Me.Panel2.Controls.Add(Me.lblNavidad)
        Me.Panel2.Location = New System.Drawing.Point(56, 61)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(922, 68)
        Me.Panel2.TabIndex = 11
        '
        'btnOKNavidades
        '
        Me.btnOKNavidades.BackColor = System.Drawing.Color.White
        Me.btnOKNavidades.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOKNavidades.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOKNavidades.Image = CType(resources.GetObject("btnOKNavidades.Image"), System.Drawing.Image)
        Me.btnOKNavidades.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOKNavidades.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOKNavidades.Location = New System.Drawing.Point(774, 8)
        Me.btnOKNavidades.Name = "btnOKNavidades"
        Me.btnOKNavidades.Size = New System.Drawing.Size(140, 52)
        Me.btnOKNavidades.TabIndex = 11
        Me.btnOKNavidades.Text = "OK"
        Me.btnOKNavidades.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOKNavidades.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOKNavidades.UseVisualStyleBackColor = False
        '
        'lblNavidad
        '
        Me.lblNavidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNavidad.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNavidad.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNavidad.Location = New System.Drawing.Point(18, 25)
        Me.lblNavidad.Name = "lblNavidad"
        Me.lblNavidad.Size = New System.Drawing.Size(738, 29)
        Me.lblNavidad.TabIndex = 10
        Me.lblNavidad.Text = "Promociones clientes navidad anterior"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(16, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(988, 29)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Marca cualquiera de las promociones activas"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(0, 0)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(1016, 1)
        Me.fr_SeparacionH1.TabIndex = 1
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Frame4.Controls.Add(Me.lbIdiomas)
        Me.Frame4.Controls.Add(Me.fr_Zoom4)
        Me.Frame4.Controls.Add(Me.fr_Zoom3)
        Me.Frame4.Controls.Add(Me.fr_Zoom2)
        Me.Frame4.Controls.Add(Me.fr_Zoom1)
        Me.Frame4.Location = New System.Drawing.Point(909, 3)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Size = New System.Drawing.Size(69, 17)
        Me.Frame4.TabIndex = 19
        '
        'lbIdiomas
        '
        Me.lbIdiomas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbIdiomas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lbIdiomas.FormattingEnabled = True
        Me.lbIdiomas.ItemHeight = 16
        Me.lbIdiomas.Items.AddRange(New Object() {"Español", "English", "Français", "Português", "Italiano", "Deutsch", "Русский"})
        Me.lbIdiomas.Location = New System.Drawing.Point(0, 24)
        Me.lbIdiomas.Name = "lbIdiomas"
        Me.lbIdiomas.Size = New System.Drawing.Size(91, 96)
        Me.lbIdiomas.TabIndex = 10
        '
        'fr_Zoom4
        '
        Me.fr_Zoom4.BackColor = System.Drawing.Color.LightGray
        Me.fr_Zoom4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.fr_Zoom4.Location = New System.Drawing.Point(52, 0)
        Me.fr_Zoom4.Name = "fr_Zoom4"
        Me.fr_Zoom4.Size = New System.Drawing.Size(16, 16)
        Me.fr_Zoom4.TabIndex = 9
        Me.fr_Zoom4.UseVisualStyleBackColor = False
        Me.fr_Zoom4.Visible = False
        '
        'fr_Zoom3
        '
        Me.fr_Zoom3.BackColor = System.Drawing.Color.Silver
        Me.fr_Zoom3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.fr_Zoom3.Location = New System.Drawing.Point(35, 0)
        Me.fr_Zoom3.Name = "fr_Zoom3"
        Me.fr_Zoom3.Size = New System.Drawing.Size(16, 16)
        Me.fr_Zoom3.TabIndex = 8
        Me.fr_Zoom3.UseVisualStyleBackColor = False
        Me.fr_Zoom3.Visible = False
        '
        'fr_Zoom2
        '
        Me.fr_Zoom2.BackColor = System.Drawing.Color.DarkGray
        Me.fr_Zoom2.FlatAppearance.BorderColor = System.Drawing.Color.Red
        Me.fr_Zoom2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.fr_Zoom2.Location = New System.Drawing.Point(17, 0)
        Me.fr_Zoom2.Name = "fr_Zoom2"
        Me.fr_Zoom2.Size = New System.Drawing.Size(16, 16)
        Me.fr_Zoom2.TabIndex = 7
        Me.fr_Zoom2.UseVisualStyleBackColor = False
        Me.fr_Zoom2.Visible = False
        '
        'fr_Zoom1
        '
        Me.fr_Zoom1.BackColor = System.Drawing.Color.Gray
        Me.fr_Zoom1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.fr_Zoom1.Location = New System.Drawing.Point(0, 0)
        Me.fr_Zoom1.Name = "fr_Zoom1"
        Me.fr_Zoom1.Size = New System.Drawing.Size(16, 16)
        Me.fr_Zoom1.TabIndex = 6
        Me.fr_Zoom1.UseVisualStyleBackColor = False
        Me.fr_Zoom1.Visible = False
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(7, 3)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(87, 61)
        Me.ImagenTitulo.TabIndex = 13
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(986, 3)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(23, 18)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 10
        Me.Bandera.TabStop = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(100, 20)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(384, 29)
        Me.lblTitulo.TabIndex = 7
        Me.lblTitulo.Text = "OPCIONES DE PROMOCIONES"
        '
        'frmPromociones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmPromociones"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Promociones"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        Me.fr_botones.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.frFechas.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents frFechas As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents btnOKTodos As System.Windows.Forms.Button
    Friend WithEvents lblTodos As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents txtCodPostal As System.Windows.Forms.TextBox
    Friend WithEvents btnOKCodPostal As System.Windows.Forms.Button
    Friend WithEvents lblCodPostal As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtConsumoDesde As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtConsumoHasta As System.Windows.Forms.TextBox
    Friend WithEvents btnOKConsumo As System.Windows.Forms.Button
    Friend WithEvents lblConsumo As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtVisitas As System.Windows.Forms.TextBox
    Friend WithEvents btnOKVisitas As System.Windows.Forms.Button
    Friend WithEvents lblVisitas As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCompras As System.Windows.Forms.TextBox
    Friend WithEvents btnOKCompras As System.Windows.Forms.Button
    Friend WithEvents lblCompras As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnOKNavidades As System.Windows.Forms.Button
    Friend WithEvents lblNavidad As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnOKCumpleaños As System.Windows.Forms.Button
    Friend WithEvents lblCumpleaños As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
