<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmControl_Horario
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmControl_Horario))
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.Panel_contras = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtClaveEmpleado = New System.Windows.Forms.TextBox()
        Me.lblEmpSeleccionado = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel_empleados = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.panelEmpleados = New PanelTactil.PanelTactil()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.bt_salida = New System.Windows.Forms.Button()
        Me.bt_entrada = New System.Windows.Forms.Button()
        Me.Panel_teclado = New System.Windows.Forms.Panel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.Button58 = New System.Windows.Forms.Button()
        Me.Button62 = New System.Windows.Forms.Button()
        Me.Button64 = New System.Windows.Forms.Button()
        Me.Button66 = New System.Windows.Forms.Button()
        Me.Button69 = New System.Windows.Forms.Button()
        Me.Button71 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button46 = New System.Windows.Forms.Button()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.Button50 = New System.Windows.Forms.Button()
        Me.Button56 = New System.Windows.Forms.Button()
        Me.Button63 = New System.Windows.Forms.Button()
        Me.Button65 = New System.Windows.Forms.Button()
        Me.Button67 = New System.Windows.Forms.Button()
        Me.Button68 = New System.Windows.Forms.Button()
        Me.Button70 = New System.Windows.Forms.Button()
        Me.Button72 = New System.Windows.Forms.Button()
        Me.Button75 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.Button47 = New System.Windows.Forms.Button()
        Me.Button49 = New System.Windows.Forms.Button()
        Me.Button51 = New System.Windows.Forms.Button()
        Me.Button53 = New System.Windows.Forms.Button()
        Me.Button55 = New System.Windows.Forms.Button()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.Button52 = New System.Windows.Forms.Button()
        Me.Button54 = New System.Windows.Forms.Button()
        Me.Button57 = New System.Windows.Forms.Button()
        Me.Button59 = New System.Windows.Forms.Button()
        Me.Button60 = New System.Windows.Forms.Button()
        Me.Button61 = New System.Windows.Forms.Button()
        Me.Button73 = New System.Windows.Forms.Button()
        Me.Button74 = New System.Windows.Forms.Button()
        Me.Button76 = New System.Windows.Forms.Button()
        Me.Button77 = New System.Windows.Forms.Button()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.fr_botones.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.Panel_contras.SuspendLayout()
        Me.Panel_empleados.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel_teclado.SuspendLayout()
        Me.fr_cabecera.SuspendLayout()
        Me.SuspendLayout()
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Location = New System.Drawing.Point(0, 700)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(1032, 80)
        Me.fr_botones.TabIndex = 17
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(716, 6)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(290, 56)
        Me.cmd_Salir.TabIndex = 1
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.frHijo.Controls.Add(Me.Panel_contras)
        Me.frHijo.Controls.Add(Me.Panel_empleados)
        Me.frHijo.Controls.Add(Me.GroupBox1)
        Me.frHijo.Controls.Add(Me.Panel_teclado)
        Me.frHijo.Location = New System.Drawing.Point(0, 74)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(1032, 625)
        Me.frHijo.TabIndex = 16
        '
        'Panel_contras
        '
        Me.Panel_contras.Controls.Add(Me.Label2)
        Me.Panel_contras.Controls.Add(Me.txtClaveEmpleado)
        Me.Panel_contras.Controls.Add(Me.lblEmpSeleccionado)
        Me.Panel_contras.Controls.Add(Me.Label6)
        Me.Panel_contras.Controls.Add(Me.Button3)
        Me.Panel_contras.Controls.Add(Me.Label3)
        Me.Panel_contras.Location = New System.Drawing.Point(12, 338)
        Me.Panel_contras.Name = "Panel_contras"
        Me.Panel_contras.Size = New System.Drawing.Size(976, 45)
        Me.Panel_contras.TabIndex = 420
        Me.Panel_contras.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(852, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 417
        Me.Label2.Text = "Label2"
        Me.Label2.Visible = False
        '
        'txtClaveEmpleado
        '
        Me.txtClaveEmpleado.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtClaveEmpleado.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClaveEmpleado.Location = New System.Drawing.Point(450, 13)
        Me.txtClaveEmpleado.MaxLength = 40
        Me.txtClaveEmpleado.Name = "txtClaveEmpleado"
        Me.txtClaveEmpleado.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtClaveEmpleado.Size = New System.Drawing.Size(154, 19)
        Me.txtClaveEmpleado.TabIndex = 416
        '
        'lblEmpSeleccionado
        '
        Me.lblEmpSeleccionado.AutoSize = True
        Me.lblEmpSeleccionado.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpSeleccionado.Location = New System.Drawing.Point(175, 14)
        Me.lblEmpSeleccionado.Name = "lblEmpSeleccionado"
        Me.lblEmpSeleccionado.Size = New System.Drawing.Size(78, 18)
        Me.lblEmpSeleccionado.TabIndex = 415
        Me.lblEmpSeleccionado.Text = "Seleccione"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(322, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(115, 29)
        Me.Label6.TabIndex = 412
        Me.Label6.Text = "Contraseña :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(663, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(145, 41)
        Me.Button3.TabIndex = 413
        Me.Button3.Text = "Fichar"
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(41, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(115, 29)
        Me.Label3.TabIndex = 411
        Me.Label3.Text = "Empleado"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel_empleados
        '
        Me.Panel_empleados.Controls.Add(Me.Label1)
        Me.Panel_empleados.Controls.Add(Me.Panel4)
        Me.Panel_empleados.Location = New System.Drawing.Point(12, 104)
        Me.Panel_empleados.Name = "Panel_empleados"
        Me.Panel_empleados.Size = New System.Drawing.Size(1004, 231)
        Me.Panel_empleados.TabIndex = 419
        Me.Panel_empleados.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(15, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(363, 29)
        Me.Label1.TabIndex = 58
        Me.Label1.Text = "Empleados"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Panel4.Controls.Add(Me.panelEmpleados)
        Me.Panel4.Location = New System.Drawing.Point(4, 34)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(990, 192)
        Me.Panel4.TabIndex = 54
        '
        'panelEmpleados
        '
        Me.panelEmpleados.ColorActivado = False
        Me.panelEmpleados.ColorPanel_1 = System.Drawing.Color.Transparent
        Me.panelEmpleados.ColorPanel_2 = System.Drawing.Color.Transparent
        Me.panelEmpleados.ColorPanel_3 = System.Drawing.Color.Transparent
        Me.panelEmpleados.ColorVisible = False
        Me.panelEmpleados.FlechaDerVisible = True
        Me.panelEmpleados.FlechaIzqVisible = True
        Me.panelEmpleados.Location = New System.Drawing.Point(16, 36)
        Me.panelEmpleados.MovimientoActivado = True
        Me.panelEmpleados.MovimientoVisible = True
        Me.panelEmpleados.Name = "panelEmpleados"
        Me.panelEmpleados.NumColumnasPanelInterno = 6
        Me.panelEmpleados.NumFilasPanelInterno = 1
        Me.panelEmpleados.Size = New System.Drawing.Size(958, 128)
        Me.panelEmpleados.TabIndex = 8
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.bt_salida)
        Me.GroupBox1.Controls.Add(Me.bt_entrada)
        Me.GroupBox1.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(152, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(677, 96)
        Me.GroupBox1.TabIndex = 418
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Seleccione el tipo de movimiento a realizar"
        '
        'bt_salida
        '
        Me.bt_salida.BackColor = System.Drawing.Color.Transparent
        Me.bt_salida.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_salida.Font = New System.Drawing.Font("Calibri", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_salida.Location = New System.Drawing.Point(384, 20)
        Me.bt_salida.Name = "bt_salida"
        Me.bt_salida.Size = New System.Drawing.Size(225, 52)
        Me.bt_salida.TabIndex = 57
        Me.bt_salida.Text = "Salida"
        Me.bt_salida.UseVisualStyleBackColor = False
        '
        'bt_entrada
        '
        Me.bt_entrada.BackColor = System.Drawing.Color.Transparent
        Me.bt_entrada.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_entrada.Font = New System.Drawing.Font("Calibri", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_entrada.Location = New System.Drawing.Point(55, 20)
        Me.bt_entrada.Name = "bt_entrada"
        Me.bt_entrada.Size = New System.Drawing.Size(225, 52)
        Me.bt_entrada.TabIndex = 56
        Me.bt_entrada.Text = "Entrada"
        Me.bt_entrada.UseVisualStyleBackColor = False
        '
        'Panel_teclado
        '
        Me.Panel_teclado.Controls.Add(Me.Button4)
        Me.Panel_teclado.Controls.Add(Me.Button40)
        Me.Panel_teclado.Controls.Add(Me.Button42)
        Me.Panel_teclado.Controls.Add(Me.Button44)
        Me.Panel_teclado.Controls.Add(Me.Button58)
        Me.Panel_teclado.Controls.Add(Me.Button62)
        Me.Panel_teclado.Controls.Add(Me.Button64)
        Me.Panel_teclado.Controls.Add(Me.Button66)
        Me.Panel_teclado.Controls.Add(Me.Button69)
        Me.Panel_teclado.Controls.Add(Me.Button71)
        Me.Panel_teclado.Controls.Add(Me.Button1)
        Me.Panel_teclado.Controls.Add(Me.Button46)
        Me.Panel_teclado.Controls.Add(Me.Button48)
        Me.Panel_teclado.Controls.Add(Me.Button50)
        Me.Panel_teclado.Controls.Add(Me.Button56)
        Me.Panel_teclado.Controls.Add(Me.Button63)
        Me.Panel_teclado.Controls.Add(Me.Button65)
        Me.Panel_teclado.Controls.Add(Me.Button67)
        Me.Panel_teclado.Controls.Add(Me.Button68)
        Me.Panel_teclado.Controls.Add(Me.Button70)
        Me.Panel_teclado.Controls.Add(Me.Button72)
        Me.Panel_teclado.Controls.Add(Me.Button75)
        Me.Panel_teclado.Controls.Add(Me.Button2)
        Me.Panel_teclado.Controls.Add(Me.Button37)
        Me.Panel_teclado.Controls.Add(Me.Button39)
        Me.Panel_teclado.Controls.Add(Me.Button41)
        Me.Panel_teclado.Controls.Add(Me.Button43)
        Me.Panel_teclado.Controls.Add(Me.Button45)
        Me.Panel_teclado.Controls.Add(Me.Button47)
        Me.Panel_teclado.Controls.Add(Me.Button49)
        Me.Panel_teclado.Controls.Add(Me.Button51)
        Me.Panel_teclado.Controls.Add(Me.Button53)
        Me.Panel_teclado.Controls.Add(Me.Button55)
        Me.Panel_teclado.Controls.Add(Me.Button38)
        Me.Panel_teclado.Controls.Add(Me.Button52)
        Me.Panel_teclado.Controls.Add(Me.Button54)
        Me.Panel_teclado.Controls.Add(Me.Button57)
        Me.Panel_teclado.Controls.Add(Me.Button59)
        Me.Panel_teclado.Controls.Add(Me.Button60)
        Me.Panel_teclado.Controls.Add(Me.Button61)
        Me.Panel_teclado.Controls.Add(Me.Button73)
        Me.Panel_teclado.Controls.Add(Me.Button74)
        Me.Panel_teclado.Controls.Add(Me.Button76)
        Me.Panel_teclado.Controls.Add(Me.Button77)
        Me.Panel_teclado.Location = New System.Drawing.Point(6, 384)
        Me.Panel_teclado.Name = "Panel_teclado"
        Me.Panel_teclado.Size = New System.Drawing.Size(1003, 199)
        Me.Panel_teclado.TabIndex = 414
        Me.Panel_teclado.Visible = False
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(201, 132)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(60, 60)
        Me.Button4.TabIndex = 305
        Me.Button4.Tag = "="
        Me.Button4.Text = "="
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button40
        '
        Me.Button40.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button40.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button40.Location = New System.Drawing.Point(142, 132)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(60, 60)
        Me.Button40.TabIndex = 303
        Me.Button40.Tag = ","
        Me.Button40.Text = ","
        Me.Button40.UseVisualStyleBackColor = True
        '
        'Button42
        '
        Me.Button42.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button42.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button42.Location = New System.Drawing.Point(83, 132)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(60, 60)
        Me.Button42.TabIndex = 302
        Me.Button42.Tag = "."
        Me.Button42.Text = "."
        Me.Button42.UseVisualStyleBackColor = True
        '
        'Button44
        '
        Me.Button44.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button44.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button44.Location = New System.Drawing.Point(25, 132)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(60, 60)
        Me.Button44.TabIndex = 301
        Me.Button44.Tag = "*"
        Me.Button44.Text = "*"
        Me.Button44.UseVisualStyleBackColor = True
        '
        'Button58
        '
        Me.Button58.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button58.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button58.Location = New System.Drawing.Point(437, 132)
        Me.Button58.Name = "Button58"
        Me.Button58.Size = New System.Drawing.Size(134, 60)
        Me.Button58.TabIndex = 294
        Me.Button58.Tag = "Espacio"
        Me.Button58.Text = "Espacio"
        Me.Button58.UseVisualStyleBackColor = True
        '
        'Button62
        '
        Me.Button62.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button62.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button62.Location = New System.Drawing.Point(378, 132)
        Me.Button62.Name = "Button62"
        Me.Button62.Size = New System.Drawing.Size(60, 60)
        Me.Button62.TabIndex = 292
        Me.Button62.Tag = "Y"
        Me.Button62.Text = "Y"
        Me.Button62.UseVisualStyleBackColor = True
        '
        'Button64
        '
        Me.Button64.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button64.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button64.Location = New System.Drawing.Point(319, 132)
        Me.Button64.Name = "Button64"
        Me.Button64.Size = New System.Drawing.Size(60, 60)
        Me.Button64.TabIndex = 291
        Me.Button64.Tag = "N"
        Me.Button64.Text = "N"
        Me.Button64.UseVisualStyleBackColor = True
        '
        'Button66
        '
        Me.Button66.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button66.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button66.Location = New System.Drawing.Point(260, 132)
        Me.Button66.Name = "Button66"
        Me.Button66.Size = New System.Drawing.Size(60, 60)
        Me.Button66.TabIndex = 290
        Me.Button66.Tag = "M"
        Me.Button66.Text = "M"
        Me.Button66.UseVisualStyleBackColor = True
        '
        'Button69
        '
        Me.Button69.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button69.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button69.Location = New System.Drawing.Point(570, 132)
        Me.Button69.Name = "Button69"
        Me.Button69.Size = New System.Drawing.Size(60, 60)
        Me.Button69.TabIndex = 280
        Me.Button69.Tag = "/"
        Me.Button69.Text = "/"
        Me.Button69.UseVisualStyleBackColor = True
        '
        'Button71
        '
        Me.Button71.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button71.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button71.Location = New System.Drawing.Point(629, 132)
        Me.Button71.Name = "Button71"
        Me.Button71.Size = New System.Drawing.Size(60, 60)
        Me.Button71.TabIndex = 281
        Me.Button71.Tag = "'"
        Me.Button71.Text = "'"
        Me.Button71.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(216, 73)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(60, 60)
        Me.Button1.TabIndex = 306
        Me.Button1.Tag = "V"
        Me.Button1.Text = "V"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button46
        '
        Me.Button46.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button46.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button46.Location = New System.Drawing.Point(39, 73)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(60, 60)
        Me.Button46.TabIndex = 300
        Me.Button46.Tag = "A"
        Me.Button46.Text = "A"
        Me.Button46.UseVisualStyleBackColor = True
        '
        'Button48
        '
        Me.Button48.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button48.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button48.Location = New System.Drawing.Point(98, 73)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(60, 60)
        Me.Button48.TabIndex = 299
        Me.Button48.Tag = "S"
        Me.Button48.Text = "S"
        Me.Button48.UseVisualStyleBackColor = True
        '
        'Button50
        '
        Me.Button50.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button50.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button50.Location = New System.Drawing.Point(157, 73)
        Me.Button50.Name = "Button50"
        Me.Button50.Size = New System.Drawing.Size(60, 60)
        Me.Button50.TabIndex = 298
        Me.Button50.Tag = "D"
        Me.Button50.Text = "D"
        Me.Button50.UseVisualStyleBackColor = True
        '
        'Button56
        '
        Me.Button56.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button56.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button56.Location = New System.Drawing.Point(452, 73)
        Me.Button56.Name = "Button56"
        Me.Button56.Size = New System.Drawing.Size(60, 60)
        Me.Button56.TabIndex = 295
        Me.Button56.Tag = "H"
        Me.Button56.Text = "H"
        Me.Button56.UseVisualStyleBackColor = True
        '
        'Button63
        '
        Me.Button63.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button63.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button63.Location = New System.Drawing.Point(570, 73)
        Me.Button63.Name = "Button63"
        Me.Button63.Size = New System.Drawing.Size(60, 60)
        Me.Button63.TabIndex = 277
        Me.Button63.Tag = "P"
        Me.Button63.Text = "P"
        Me.Button63.UseVisualStyleBackColor = True
        '
        'Button65
        '
        Me.Button65.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button65.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button65.Location = New System.Drawing.Point(511, 73)
        Me.Button65.Name = "Button65"
        Me.Button65.Size = New System.Drawing.Size(60, 60)
        Me.Button65.TabIndex = 278
        Me.Button65.Tag = "O"
        Me.Button65.Text = "O"
        Me.Button65.UseVisualStyleBackColor = True
        '
        'Button67
        '
        Me.Button67.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button67.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button67.Location = New System.Drawing.Point(629, 73)
        Me.Button67.Name = "Button67"
        Me.Button67.Size = New System.Drawing.Size(60, 60)
        Me.Button67.TabIndex = 279
        Me.Button67.Tag = "¿"
        Me.Button67.Text = "¿"
        Me.Button67.UseVisualStyleBackColor = True
        '
        'Button68
        '
        Me.Button68.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button68.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button68.Location = New System.Drawing.Point(275, 73)
        Me.Button68.Name = "Button68"
        Me.Button68.Size = New System.Drawing.Size(60, 60)
        Me.Button68.TabIndex = 289
        Me.Button68.Tag = "L"
        Me.Button68.Text = "L"
        Me.Button68.UseVisualStyleBackColor = True
        '
        'Button70
        '
        Me.Button70.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button70.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button70.Location = New System.Drawing.Point(334, 73)
        Me.Button70.Name = "Button70"
        Me.Button70.Size = New System.Drawing.Size(60, 60)
        Me.Button70.TabIndex = 288
        Me.Button70.Tag = "K"
        Me.Button70.Text = "K"
        Me.Button70.UseVisualStyleBackColor = True
        '
        'Button72
        '
        Me.Button72.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button72.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button72.Location = New System.Drawing.Point(393, 73)
        Me.Button72.Name = "Button72"
        Me.Button72.Size = New System.Drawing.Size(60, 60)
        Me.Button72.TabIndex = 287
        Me.Button72.Tag = "J"
        Me.Button72.Text = "J"
        Me.Button72.UseVisualStyleBackColor = True
        '
        'Button75
        '
        Me.Button75.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button75.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button75.Location = New System.Drawing.Point(688, 73)
        Me.Button75.Name = "Button75"
        Me.Button75.Size = New System.Drawing.Size(67, 119)
        Me.Button75.TabIndex = 283
        Me.Button75.Tag = "Supr"
        Me.Button75.Text = "Supr"
        Me.Button75.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(822, 14)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(60, 60)
        Me.Button2.TabIndex = 263
        Me.Button2.Tag = "{UP}"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button37
        '
        Me.Button37.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button37.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button37.Image = CType(resources.GetObject("Button37.Image"), System.Drawing.Image)
        Me.Button37.Location = New System.Drawing.Point(881, 14)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(60, 60)
        Me.Button37.TabIndex = 264
        Me.Button37.Tag = "{END}"
        Me.Button37.UseVisualStyleBackColor = True
        '
        'Button39
        '
        Me.Button39.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button39.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button39.Image = CType(resources.GetObject("Button39.Image"), System.Drawing.Image)
        Me.Button39.Location = New System.Drawing.Point(881, 73)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(60, 60)
        Me.Button39.TabIndex = 265
        Me.Button39.Tag = "{PGDN}"
        Me.Button39.UseVisualStyleBackColor = True
        '
        'Button41
        '
        Me.Button41.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button41.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button41.Image = CType(resources.GetObject("Button41.Image"), System.Drawing.Image)
        Me.Button41.Location = New System.Drawing.Point(822, 73)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(60, 60)
        Me.Button41.TabIndex = 266
        Me.Button41.Tag = "{DOWN}"
        Me.Button41.UseVisualStyleBackColor = True
        '
        'Button43
        '
        Me.Button43.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button43.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button43.Image = CType(resources.GetObject("Button43.Image"), System.Drawing.Image)
        Me.Button43.Location = New System.Drawing.Point(763, 73)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(60, 60)
        Me.Button43.TabIndex = 267
        Me.Button43.Tag = "{LEFT}"
        Me.Button43.UseVisualStyleBackColor = True
        '
        'Button45
        '
        Me.Button45.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button45.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button45.Image = CType(resources.GetObject("Button45.Image"), System.Drawing.Image)
        Me.Button45.Location = New System.Drawing.Point(764, 132)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(60, 60)
        Me.Button45.TabIndex = 268
        Me.Button45.Tag = "{HOME}"
        Me.Button45.UseVisualStyleBackColor = True
        '
        'Button47
        '
        Me.Button47.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button47.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button47.Image = CType(resources.GetObject("Button47.Image"), System.Drawing.Image)
        Me.Button47.Location = New System.Drawing.Point(822, 132)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(60, 60)
        Me.Button47.TabIndex = 269
        Me.Button47.Tag = "{INS}"
        Me.Button47.UseVisualStyleBackColor = True
        '
        'Button49
        '
        Me.Button49.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button49.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button49.Image = CType(resources.GetObject("Button49.Image"), System.Drawing.Image)
        Me.Button49.Location = New System.Drawing.Point(881, 132)
        Me.Button49.Name = "Button49"
        Me.Button49.Size = New System.Drawing.Size(60, 60)
        Me.Button49.TabIndex = 270
        Me.Button49.Tag = "{DEL}"
        Me.Button49.UseVisualStyleBackColor = True
        '
        'Button51
        '
        Me.Button51.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button51.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button51.Image = CType(resources.GetObject("Button51.Image"), System.Drawing.Image)
        Me.Button51.Location = New System.Drawing.Point(763, 14)
        Me.Button51.Name = "Button51"
        Me.Button51.Size = New System.Drawing.Size(60, 60)
        Me.Button51.TabIndex = 271
        Me.Button51.Tag = "{PGUP}"
        Me.Button51.UseVisualStyleBackColor = True
        '
        'Button53
        '
        Me.Button53.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button53.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button53.Image = CType(resources.GetObject("Button53.Image"), System.Drawing.Image)
        Me.Button53.Location = New System.Drawing.Point(940, 14)
        Me.Button53.Name = "Button53"
        Me.Button53.Size = New System.Drawing.Size(60, 119)
        Me.Button53.TabIndex = 272
        Me.Button53.Tag = "{ENTER}"
        Me.Button53.UseVisualStyleBackColor = True
        '
        'Button55
        '
        Me.Button55.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button55.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button55.Location = New System.Drawing.Point(940, 132)
        Me.Button55.Name = "Button55"
        Me.Button55.Size = New System.Drawing.Size(60, 60)
        Me.Button55.TabIndex = 273
        Me.Button55.Tag = "+"
        Me.Button55.Text = "+"
        Me.Button55.UseVisualStyleBackColor = True
        '
        'Button38
        '
        Me.Button38.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button38.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button38.Location = New System.Drawing.Point(22, 14)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(60, 60)
        Me.Button38.TabIndex = 304
        Me.Button38.Tag = ""
        Me.Button38.Text = ""
        Me.Button38.UseVisualStyleBackColor = True
        '
        'Button52
        '
        Me.Button52.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button52.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button52.Location = New System.Drawing.Point(140, 14)
        Me.Button52.Name = "Button52"
        Me.Button52.Size = New System.Drawing.Size(60, 60)
        Me.Button52.TabIndex = 297
        Me.Button52.Tag = ""
        Me.Button52.Text = ""
        Me.Button52.UseVisualStyleBackColor = True
        '
        'Button54
        '
        Me.Button54.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button54.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button54.Location = New System.Drawing.Point(81, 14)
        Me.Button54.Name = "Button54"
        Me.Button54.Size = New System.Drawing.Size(60, 60)
        Me.Button54.TabIndex = 296
        Me.Button54.Tag = ""
        Me.Button54.Text = ""
        Me.Button54.UseVisualStyleBackColor = True
        '
        'Button57
        '
        Me.Button57.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button57.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button57.Location = New System.Drawing.Point(435, 14)
        Me.Button57.Name = "Button57"
        Me.Button57.Size = New System.Drawing.Size(60, 60)
        Me.Button57.TabIndex = 274
        Me.Button57.Tag = "F"
        Me.Button57.Text = "F"
        Me.Button57.UseVisualStyleBackColor = True
        '
        'Button59
        '
        Me.Button59.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button59.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button59.Location = New System.Drawing.Point(494, 14)
        Me.Button59.Name = "Button59"
        Me.Button59.Size = New System.Drawing.Size(60, 60)
        Me.Button59.TabIndex = 275
        Me.Button59.Tag = "G"
        Me.Button59.Text = "G"
        Me.Button59.UseVisualStyleBackColor = True
        '
        'Button60
        '
        Me.Button60.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button60.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button60.Location = New System.Drawing.Point(199, 14)
        Me.Button60.Name = "Button60"
        Me.Button60.Size = New System.Drawing.Size(60, 60)
        Me.Button60.TabIndex = 293
        Me.Button60.Tag = "C"
        Me.Button60.Text = "C"
        Me.Button60.UseVisualStyleBackColor = True
        '
        'Button61
        '
        Me.Button61.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button61.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button61.Location = New System.Drawing.Point(612, 14)
        Me.Button61.Name = "Button61"
        Me.Button61.Size = New System.Drawing.Size(143, 60)
        Me.Button61.TabIndex = 276
        Me.Button61.Tag = "Borrar"
        Me.Button61.Text = "Borrar"
        Me.Button61.UseVisualStyleBackColor = True
        '
        'Button73
        '
        Me.Button73.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button73.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button73.Location = New System.Drawing.Point(376, 14)
        Me.Button73.Name = "Button73"
        Me.Button73.Size = New System.Drawing.Size(60, 60)
        Me.Button73.TabIndex = 282
        Me.Button73.Tag = "I"
        Me.Button73.Text = "I"
        Me.Button73.UseVisualStyleBackColor = True
        '
        'Button74
        '
        Me.Button74.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button74.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button74.Location = New System.Drawing.Point(317, 14)
        Me.Button74.Name = "Button74"
        Me.Button74.Size = New System.Drawing.Size(60, 60)
        Me.Button74.TabIndex = 286
        Me.Button74.Tag = "U"
        Me.Button74.Text = "U"
        Me.Button74.UseVisualStyleBackColor = True
        '
        'Button76
        '
        Me.Button76.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button76.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button76.Location = New System.Drawing.Point(258, 14)
        Me.Button76.Name = "Button76"
        Me.Button76.Size = New System.Drawing.Size(60, 60)
        Me.Button76.TabIndex = 285
        Me.Button76.Tag = "T"
        Me.Button76.Text = "T"
        Me.Button76.UseVisualStyleBackColor = True
        '
        'Button77
        '
        Me.Button77.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button77.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button77.Location = New System.Drawing.Point(553, 14)
        Me.Button77.Name = "Button77"
        Me.Button77.Size = New System.Drawing.Size(60, 60)
        Me.Button77.TabIndex = 284
        Me.Button77.Tag = "R"
        Me.Button77.Text = "R"
        Me.Button77.UseVisualStyleBackColor = True
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Location = New System.Drawing.Point(0, 0)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(1032, 73)
        Me.fr_cabecera.TabIndex = 15
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Calibri", 24.0!)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(299, 14)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(422, 47)
        Me.lblTitulo.TabIndex = 7
        Me.lblTitulo.Text = "Control de Asistencias"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmControl_Horario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.fr_botones)
        Me.Controls.Add(Me.frHijo)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmControl_Horario"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Control de Asistencias"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.fr_botones.ResumeLayout(False)
        Me.frHijo.ResumeLayout(False)
        Me.Panel_contras.ResumeLayout(False)
        Me.Panel_contras.PerformLayout()
        Me.Panel_empleados.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel_teclado.ResumeLayout(False)
        Me.fr_cabecera.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents panelEmpleados As PanelTactil.PanelTactil
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bt_salida As System.Windows.Forms.Button
    Friend WithEvents bt_entrada As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents txtClaveEmpleado As System.Windows.Forms.TextBox
    Friend WithEvents lblEmpSeleccionado As System.Windows.Forms.Label
    Friend WithEvents Panel_teclado As System.Windows.Forms.Panel
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button40 As System.Windows.Forms.Button
    Friend WithEvents Button42 As System.Windows.Forms.Button
    Friend WithEvents Button44 As System.Windows.Forms.Button
    Friend WithEvents Button58 As System.Windows.Forms.Button
    Friend WithEvents Button62 As System.Windows.Forms.Button
    Friend WithEvents Button64 As System.Windows.Forms.Button
    Friend WithEvents Button66 As System.Windows.Forms.Button
    Friend WithEvents Button69 As System.Windows.Forms.Button
    Friend WithEvents Button71 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button46 As System.Windows.Forms.Button
    Friend WithEvents Button48 As System.Windows.Forms.Button
    Friend WithEvents Button50 As System.Windows.Forms.Button
    Friend WithEvents Button56 As System.Windows.Forms.Button
    Friend WithEvents Button63 As System.Windows.Forms.Button
    Friend WithEvents Button65 As System.Windows.Forms.Button
    Friend WithEvents Button67 As System.Windows.Forms.Button
    Friend WithEvents Button68 As System.Windows.Forms.Button
    Friend WithEvents Button70 As System.Windows.Forms.Button
    Friend WithEvents Button72 As System.Windows.Forms.Button
    Friend WithEvents Button75 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button37 As System.Windows.Forms.Button
    Friend WithEvents Button39 As System.Windows.Forms.Button
    Friend WithEvents Button41 As System.Windows.Forms.Button
    Friend WithEvents Button43 As System.Windows.Forms.Button
    Friend WithEvents Button45 As System.Windows.Forms.Button
    Friend WithEvents Button47 As System.Windows.Forms.Button
    Friend WithEvents Button49 As System.Windows.Forms.Button
    Friend WithEvents Button51 As System.Windows.Forms.Button
    Friend WithEvents Button53 As System.Windows.Forms.Button
    Friend WithEvents Button55 As System.Windows.Forms.Button
    Friend WithEvents Button38 As System.Windows.Forms.Button
    Friend WithEvents Button52 As System.Windows.Forms.Button
    Friend WithEvents Button54 As System.Windows.Forms.Button
    Friend WithEvents Button57 As System.Windows.Forms.Button
    Friend WithEvents Button59 As System.Windows.Forms.Button
    Friend WithEvents Button60 As System.Windows.Forms.Button
    Friend WithEvents Button61 As System.Windows.Forms.Button
    Friend WithEvents Button73 As System.Windows.Forms.Button
    Friend WithEvents Button74 As System.Windows.Forms.Button
    Friend WithEvents Button76 As System.Windows.Forms.Button
    Friend WithEvents Button77 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel_contras As System.Windows.Forms.Panel
    Friend WithEvents Panel_empleados As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox


End Class
