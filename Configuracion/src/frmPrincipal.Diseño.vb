''' <summary>
''' The layout of the settings screen: its designer files keep only the control fields, so this
''' creates and places them. The general panel holds the buttons that open the other settings and
''' the expiry sliders; the invoices panel (Facturas) the numbering, formats and options.
''' </summary>
Partial Public Class frmPrincipal

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.objpanel_Bandera = New PanelTactil.ObjetoPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Lb_general = New System.Windows.Forms.Label()
        Me.lb_facturas = New System.Windows.Forms.Label()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.lb_localizacion = New System.Windows.Forms.Label()
        Me.frConfiguracion1 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.cmd_configuraciongeneral = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.cmdCopiaSeguridad = New System.Windows.Forms.Button()
        Me.cmdImportaDatos = New System.Windows.Forms.Button()
        Me.cmdPWDireccion = New System.Windows.Forms.Button()
        Me.cmdPermisos = New System.Windows.Forms.Button()
        Me.cmdPidePW = New System.Windows.Forms.Button()
        Me.cmdBloqueaVentaSinStock = New System.Windows.Forms.Button()
        Me.cmdAltaImpresoras = New System.Windows.Forms.Button()
        Me.cmdConfCajetin = New System.Windows.Forms.Button()
        Me.cmdDisenoTicket = New System.Windows.Forms.Button()
        Me.cmdConfEmail = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmdPrecios = New System.Windows.Forms.Button()
        Me.cmdContratro = New System.Windows.Forms.Button()
        Me.cmdIncidencias = New System.Windows.Forms.Button()
        Me.cmdIdiomas = New System.Windows.Forms.Button()
        Me.cmdEliminarDatosPrueba = New System.Windows.Forms.Button()
        Me.cmdPidePWActivo = New System.Windows.Forms.Button()
        Me.cmdBloqueaVentaActivo = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.slDiasCad = New System.Windows.Forms.TrackBar()
        Me.lbldiasCad = New System.Windows.Forms.Label()
        Me.picture_info = New System.Windows.Forms.PictureBox()
        Me.lb_info = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.slCadTarjetaRegalo = New System.Windows.Forms.TrackBar()
        Me.lblDiasTarjetaRegalo = New System.Windows.Forms.Label()
        Me.txtHelp = New System.Windows.Forms.TextBox()
        Me.frConfiguracion2 = New System.Windows.Forms.Panel()
        Me.frInfoFactEspeciales = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Group_numeracion = New System.Windows.Forms.GroupBox()
        Me.lblInfoNumero = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtNumFactura = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtAlbaran = New System.Windows.Forms.TextBox()
        Me.lblPresupuesto = New System.Windows.Forms.Label()
        Me.txtPresupuesto = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtAbono = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtBoleta = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtCuenta = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.chkFacturasEspeciales = New System.Windows.Forms.CheckBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtEspecial1 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtEspecial2 = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtEspecial3 = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtEspecial4 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.group_tiponumeracion = New System.Windows.Forms.GroupBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.optNum_Anyo = New System.Windows.Forms.RadioButton()
        Me.optNum = New System.Windows.Forms.RadioButton()
        Me.group_tipo = New System.Windows.Forms.GroupBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.optFactA4 = New System.Windows.Forms.RadioButton()
        Me.optFactA5 = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tbPresupuesto = New System.Windows.Forms.TrackBar()
        Me.lblDuracion = New System.Windows.Forms.Label()
        Me.chkNuncaCaducaPresupuesto = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txt_piefactura = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.optModFac1 = New System.Windows.Forms.RadioButton()
        Me.PicModFac1 = New System.Windows.Forms.PictureBox()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.optModFac2 = New System.Windows.Forms.RadioButton()
        Me.PicModFac2 = New System.Windows.Forms.PictureBox()
        Me.chkMostrarDesglose = New System.Windows.Forms.CheckBox()
        Me.PicSinDesglose = New System.Windows.Forms.PictureBox()
        Me.chkMostrarObsPago = New System.Windows.Forms.CheckBox()
        Me.picSinObsPago = New System.Windows.Forms.PictureBox()
        Me.chkDobleNumeracion = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.cmd_salirfacturas = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(1024, 60)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(103, 115, 118)
        Me.Controls.Add(Me.Panel1)
        '
        'Lb_general
        '
        Me.Lb_general.Name = "Lb_general"
        Me.Lb_general.Location = New System.Drawing.Point(20, 12)
        Me.Lb_general.Size = New System.Drawing.Size(600, 36)
        Me.Lb_general.Text = "Configuración general"
        Me.Lb_general.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!)
        Me.Lb_general.ForeColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Lb_general)
        '
        'lb_facturas
        '
        Me.lb_facturas.Name = "lb_facturas"
        Me.lb_facturas.Location = New System.Drawing.Point(20, 12)
        Me.lb_facturas.Size = New System.Drawing.Size(600, 36)
        Me.lb_facturas.Text = "Configuración de facturas"
        Me.lb_facturas.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!)
        Me.lb_facturas.ForeColor = System.Drawing.Color.White
        Me.lb_facturas.Visible = False
        Me.Panel1.Controls.Add(Me.lb_facturas)
        '
        'Bandera
        '
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Location = New System.Drawing.Point(960, 10)
        Me.Bandera.Size = New System.Drawing.Size(48, 40)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Panel1.Controls.Add(Me.Bandera)
        '
        'lb_localizacion
        '
        Me.lb_localizacion.Name = "lb_localizacion"
        Me.lb_localizacion.Location = New System.Drawing.Point(10, 70)
        Me.lb_localizacion.Size = New System.Drawing.Size(300, 20)
        Me.lb_localizacion.Text = ""
        Me.Controls.Add(Me.lb_localizacion)
        '
        'frConfiguracion1
        '
        Me.frConfiguracion1.Name = "frConfiguracion1"
        Me.frConfiguracion1.Location = New System.Drawing.Point(0, 70)
        Me.frConfiguracion1.Size = New System.Drawing.Size(1024, 560)
        Me.Controls.Add(Me.frConfiguracion1)
        '
        'Panel7
        '
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Location = New System.Drawing.Point(10, 5)
        Me.Panel7.Size = New System.Drawing.Size(660, 545)
        Me.frConfiguracion1.Controls.Add(Me.Panel7)
        '
        'cmd_configuraciongeneral
        '
        Me.cmd_configuraciongeneral.Name = "cmd_configuraciongeneral"
        Me.cmd_configuraciongeneral.Location = New System.Drawing.Point(10, 5)
        Me.cmd_configuraciongeneral.Size = New System.Drawing.Size(315, 50)
        Me.cmd_configuraciongeneral.Text = "Datos de la empresa"
        Me.Panel7.Controls.Add(Me.cmd_configuraciongeneral)
        '
        'Button3
        '
        Me.Button3.Name = "Button3"
        Me.Button3.Location = New System.Drawing.Point(335, 5)
        Me.Button3.Size = New System.Drawing.Size(315, 50)
        Me.Button3.Text = "Facturas"
        Me.Panel7.Controls.Add(Me.Button3)
        '
        'cmdCopiaSeguridad
        '
        Me.cmdCopiaSeguridad.Name = "cmdCopiaSeguridad"
        Me.cmdCopiaSeguridad.Location = New System.Drawing.Point(10, 63)
        Me.cmdCopiaSeguridad.Size = New System.Drawing.Size(315, 50)
        Me.cmdCopiaSeguridad.Text = "Copia de seguridad"
        Me.Panel7.Controls.Add(Me.cmdCopiaSeguridad)
        '
        'cmdImportaDatos
        '
        Me.cmdImportaDatos.Name = "cmdImportaDatos"
        Me.cmdImportaDatos.Location = New System.Drawing.Point(335, 63)
        Me.cmdImportaDatos.Size = New System.Drawing.Size(315, 50)
        Me.cmdImportaDatos.Text = "Importar datos"
        Me.Panel7.Controls.Add(Me.cmdImportaDatos)
        '
        'cmdPWDireccion
        '
        Me.cmdPWDireccion.Name = "cmdPWDireccion"
        Me.cmdPWDireccion.Location = New System.Drawing.Point(10, 121)
        Me.cmdPWDireccion.Size = New System.Drawing.Size(315, 50)
        Me.cmdPWDireccion.Text = "Contraseña de dirección"
        Me.Panel7.Controls.Add(Me.cmdPWDireccion)
        '
        'cmdPermisos
        '
        Me.cmdPermisos.Name = "cmdPermisos"
        Me.cmdPermisos.Location = New System.Drawing.Point(335, 121)
        Me.cmdPermisos.Size = New System.Drawing.Size(315, 50)
        Me.cmdPermisos.Text = "Permisos"
        Me.Panel7.Controls.Add(Me.cmdPermisos)
        '
        'cmdPidePW
        '
        Me.cmdPidePW.Name = "cmdPidePW"
        Me.cmdPidePW.Location = New System.Drawing.Point(10, 179)
        Me.cmdPidePW.Size = New System.Drawing.Size(315, 50)
        Me.cmdPidePW.Text = "Pedir contraseña al empleado"
        Me.Panel7.Controls.Add(Me.cmdPidePW)
        '
        'cmdBloqueaVentaSinStock
        '
        Me.cmdBloqueaVentaSinStock.Name = "cmdBloqueaVentaSinStock"
        Me.cmdBloqueaVentaSinStock.Location = New System.Drawing.Point(335, 179)
        Me.cmdBloqueaVentaSinStock.Size = New System.Drawing.Size(315, 50)
        Me.cmdBloqueaVentaSinStock.Text = "Bloquear venta sin stock"
        Me.Panel7.Controls.Add(Me.cmdBloqueaVentaSinStock)
        '
        'cmdAltaImpresoras
        '
        Me.cmdAltaImpresoras.Name = "cmdAltaImpresoras"
        Me.cmdAltaImpresoras.Location = New System.Drawing.Point(10, 237)
        Me.cmdAltaImpresoras.Size = New System.Drawing.Size(315, 50)
        Me.cmdAltaImpresoras.Text = "Impresoras"
        Me.Panel7.Controls.Add(Me.cmdAltaImpresoras)
        '
        'cmdConfCajetin
        '
        Me.cmdConfCajetin.Name = "cmdConfCajetin"
        Me.cmdConfCajetin.Location = New System.Drawing.Point(335, 237)
        Me.cmdConfCajetin.Size = New System.Drawing.Size(315, 50)
        Me.cmdConfCajetin.Text = "Cajetín telefónico"
        Me.Panel7.Controls.Add(Me.cmdConfCajetin)
        '
        'cmdDisenoTicket
        '
        Me.cmdDisenoTicket.Name = "cmdDisenoTicket"
        Me.cmdDisenoTicket.Location = New System.Drawing.Point(10, 295)
        Me.cmdDisenoTicket.Size = New System.Drawing.Size(315, 50)
        Me.cmdDisenoTicket.Text = "Diseño del ticket"
        Me.Panel7.Controls.Add(Me.cmdDisenoTicket)
        '
        'cmdConfEmail
        '
        Me.cmdConfEmail.Name = "cmdConfEmail"
        Me.cmdConfEmail.Location = New System.Drawing.Point(335, 295)
        Me.cmdConfEmail.Size = New System.Drawing.Size(315, 50)
        Me.cmdConfEmail.Text = "Configuración del email"
        Me.Panel7.Controls.Add(Me.cmdConfEmail)
        '
        'Button2
        '
        Me.Button2.Name = "Button2"
        Me.Button2.Location = New System.Drawing.Point(10, 353)
        Me.Button2.Size = New System.Drawing.Size(315, 50)
        Me.Button2.Text = "Diseño del email"
        Me.Panel7.Controls.Add(Me.Button2)
        '
        'cmdPrecios
        '
        Me.cmdPrecios.Name = "cmdPrecios"
        Me.cmdPrecios.Location = New System.Drawing.Point(335, 353)
        Me.cmdPrecios.Size = New System.Drawing.Size(315, 50)
        Me.cmdPrecios.Text = "Precios"
        Me.Panel7.Controls.Add(Me.cmdPrecios)
        '
        'cmdContratro
        '
        Me.cmdContratro.Name = "cmdContratro"
        Me.cmdContratro.Location = New System.Drawing.Point(10, 411)
        Me.cmdContratro.Size = New System.Drawing.Size(315, 50)
        Me.cmdContratro.Text = "Contrato"
        Me.Panel7.Controls.Add(Me.cmdContratro)
        '
        'cmdIncidencias
        '
        Me.cmdIncidencias.Name = "cmdIncidencias"
        Me.cmdIncidencias.Location = New System.Drawing.Point(335, 411)
        Me.cmdIncidencias.Size = New System.Drawing.Size(315, 50)
        Me.cmdIncidencias.Text = "Incidencias"
        Me.Panel7.Controls.Add(Me.cmdIncidencias)
        '
        'cmdIdiomas
        '
        Me.cmdIdiomas.Name = "cmdIdiomas"
        Me.cmdIdiomas.Location = New System.Drawing.Point(10, 469)
        Me.cmdIdiomas.Size = New System.Drawing.Size(315, 50)
        Me.cmdIdiomas.Text = "Idiomas"
        Me.Panel7.Controls.Add(Me.cmdIdiomas)
        '
        'cmdEliminarDatosPrueba
        '
        Me.cmdEliminarDatosPrueba.Name = "cmdEliminarDatosPrueba"
        Me.cmdEliminarDatosPrueba.Location = New System.Drawing.Point(335, 469)
        Me.cmdEliminarDatosPrueba.Size = New System.Drawing.Size(315, 50)
        Me.cmdEliminarDatosPrueba.Text = "Eliminar datos de prueba"
        Me.Panel7.Controls.Add(Me.cmdEliminarDatosPrueba)
        '
        'cmdPidePWActivo
        '
        Me.cmdPidePWActivo.Name = "cmdPidePWActivo"
        Me.cmdPidePWActivo.Location = New System.Drawing.Point(275, 184)
        Me.cmdPidePWActivo.Size = New System.Drawing.Size(45, 40)
        Me.cmdPidePWActivo.Text = "Sí"
        Me.cmdPidePWActivo.Visible = False
        Me.Panel7.Controls.Add(Me.cmdPidePWActivo)
        '
        'cmdBloqueaVentaActivo
        '
        Me.cmdBloqueaVentaActivo.Name = "cmdBloqueaVentaActivo"
        Me.cmdBloqueaVentaActivo.Location = New System.Drawing.Point(600, 184)
        Me.cmdBloqueaVentaActivo.Size = New System.Drawing.Size(45, 40)
        Me.cmdBloqueaVentaActivo.Text = "Sí"
        Me.cmdBloqueaVentaActivo.Visible = False
        Me.Panel7.Controls.Add(Me.cmdBloqueaVentaActivo)
        '
        'GroupBox3
        '
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Location = New System.Drawing.Point(680, 5)
        Me.GroupBox3.Size = New System.Drawing.Size(330, 120)
        Me.GroupBox3.Text = "Vale descuento"
        Me.frConfiguracion1.Controls.Add(Me.GroupBox3)
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(10, 20)
        Me.Label2.Size = New System.Drawing.Size(200, 20)
        Me.Label2.Text = "Caducidad"
        Me.GroupBox3.Controls.Add(Me.Label2)
        '
        'slDiasCad
        '
        Me.slDiasCad.Name = "slDiasCad"
        Me.slDiasCad.Location = New System.Drawing.Point(10, 42)
        Me.slDiasCad.Size = New System.Drawing.Size(240, 45)
        Me.slDiasCad.Minimum = 0
        Me.slDiasCad.Maximum = 13
        Me.GroupBox3.Controls.Add(Me.slDiasCad)
        '
        'lbldiasCad
        '
        Me.lbldiasCad.Name = "lbldiasCad"
        Me.lbldiasCad.Location = New System.Drawing.Point(10, 90)
        Me.lbldiasCad.Size = New System.Drawing.Size(200, 20)
        Me.lbldiasCad.Text = ""
        Me.GroupBox3.Controls.Add(Me.lbldiasCad)
        '
        'picture_info
        '
        Me.picture_info.Name = "picture_info"
        Me.picture_info.Location = New System.Drawing.Point(255, 42)
        Me.picture_info.Size = New System.Drawing.Size(25, 25)
        Me.picture_info.BackColor = System.Drawing.Color.LightBlue
        Me.picture_info.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GroupBox3.Controls.Add(Me.picture_info)
        '
        'lb_info
        '
        Me.lb_info.Name = "lb_info"
        Me.lb_info.Location = New System.Drawing.Point(210, 88)
        Me.lb_info.Size = New System.Drawing.Size(115, 28)
        Me.lb_info.Text = "Días que vale el vale"
        Me.lb_info.Visible = False
        Me.GroupBox3.Controls.Add(Me.lb_info)
        '
        'GroupBox1
        '
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Location = New System.Drawing.Point(680, 130)
        Me.GroupBox1.Size = New System.Drawing.Size(330, 120)
        Me.GroupBox1.Text = "Tarjeta regalo"
        Me.frConfiguracion1.Controls.Add(Me.GroupBox1)
        '
        'Label3
        '
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(10, 20)
        Me.Label3.Size = New System.Drawing.Size(200, 20)
        Me.Label3.Text = "Caducidad"
        Me.GroupBox1.Controls.Add(Me.Label3)
        '
        'slCadTarjetaRegalo
        '
        Me.slCadTarjetaRegalo.Name = "slCadTarjetaRegalo"
        Me.slCadTarjetaRegalo.Location = New System.Drawing.Point(10, 42)
        Me.slCadTarjetaRegalo.Size = New System.Drawing.Size(240, 45)
        Me.slCadTarjetaRegalo.Minimum = 0
        Me.slCadTarjetaRegalo.Maximum = 13
        Me.GroupBox1.Controls.Add(Me.slCadTarjetaRegalo)
        '
        'lblDiasTarjetaRegalo
        '
        Me.lblDiasTarjetaRegalo.Name = "lblDiasTarjetaRegalo"
        Me.lblDiasTarjetaRegalo.Location = New System.Drawing.Point(10, 90)
        Me.lblDiasTarjetaRegalo.Size = New System.Drawing.Size(200, 20)
        Me.lblDiasTarjetaRegalo.Text = ""
        Me.GroupBox1.Controls.Add(Me.lblDiasTarjetaRegalo)
        '
        'txtHelp
        '
        Me.txtHelp.Name = "txtHelp"
        Me.txtHelp.Location = New System.Drawing.Point(680, 260)
        Me.txtHelp.Size = New System.Drawing.Size(330, 120)
        Me.txtHelp.Multiline = True
        Me.txtHelp.ReadOnly = True
        Me.frConfiguracion1.Controls.Add(Me.txtHelp)
        '
        'frConfiguracion2
        '
        Me.frConfiguracion2.Name = "frConfiguracion2"
        Me.frConfiguracion2.Location = New System.Drawing.Point(0, 70)
        Me.frConfiguracion2.Size = New System.Drawing.Size(1024, 560)
        Me.frConfiguracion2.Visible = False
        Me.Controls.Add(Me.frConfiguracion2)
        '
        'frInfoFactEspeciales
        '
        Me.frInfoFactEspeciales.Name = "frInfoFactEspeciales"
        Me.frInfoFactEspeciales.Location = New System.Drawing.Point(500, 160)
        Me.frInfoFactEspeciales.Size = New System.Drawing.Size(480, 200)
        Me.frInfoFactEspeciales.Visible = False
        Me.frConfiguracion2.Controls.Add(Me.frInfoFactEspeciales)
        '
        'Label28
        '
        Me.Label28.Name = "Label28"
        Me.Label28.Location = New System.Drawing.Point(10, 10)
        Me.Label28.Size = New System.Drawing.Size(460, 80)
        Me.Label28.Text = "Con la numeración múltiple cada línea de facturas lleva su propia serie."
        Me.frInfoFactEspeciales.Controls.Add(Me.Label28)
        '
        'Label29
        '
        Me.Label29.Name = "Label29"
        Me.Label29.Location = New System.Drawing.Point(10, 100)
        Me.Label29.Size = New System.Drawing.Size(460, 80)
        Me.Label29.Text = "Escriba las series en las casillas de la numeración."
        Me.frInfoFactEspeciales.Controls.Add(Me.Label29)
        '
        'Group_numeracion
        '
        Me.Group_numeracion.Name = "Group_numeracion"
        Me.Group_numeracion.Location = New System.Drawing.Point(10, 5)
        Me.Group_numeracion.Size = New System.Drawing.Size(480, 250)
        Me.Group_numeracion.Text = "Numeración"
        Me.frConfiguracion2.Controls.Add(Me.Group_numeracion)
        '
        'lblInfoNumero
        '
        Me.lblInfoNumero.Name = "lblInfoNumero"
        Me.lblInfoNumero.Location = New System.Drawing.Point(10, 18)
        Me.lblInfoNumero.Size = New System.Drawing.Size(460, 20)
        Me.lblInfoNumero.Text = ""
        Me.lblInfoNumero.Visible = False
        Me.Group_numeracion.Controls.Add(Me.lblInfoNumero)
        '
        'Label18
        '
        Me.Label18.Name = "Label18"
        Me.Label18.Location = New System.Drawing.Point(10, 45)
        Me.Label18.Size = New System.Drawing.Size(120, 22)
        Me.Label18.Text = "Factura"
        Me.Group_numeracion.Controls.Add(Me.Label18)
        '
        'txtNumFactura
        '
        Me.txtNumFactura.Name = "txtNumFactura"
        Me.txtNumFactura.Location = New System.Drawing.Point(135, 43)
        Me.txtNumFactura.Size = New System.Drawing.Size(150, 22)
        Me.Group_numeracion.Controls.Add(Me.txtNumFactura)
        '
        'Label25
        '
        Me.Label25.Name = "Label25"
        Me.Label25.Location = New System.Drawing.Point(10, 75)
        Me.Label25.Size = New System.Drawing.Size(120, 22)
        Me.Label25.Text = "Albarán"
        Me.Group_numeracion.Controls.Add(Me.Label25)
        '
        'txtAlbaran
        '
        Me.txtAlbaran.Name = "txtAlbaran"
        Me.txtAlbaran.Location = New System.Drawing.Point(135, 73)
        Me.txtAlbaran.Size = New System.Drawing.Size(150, 22)
        Me.Group_numeracion.Controls.Add(Me.txtAlbaran)
        '
        'lblPresupuesto
        '
        Me.lblPresupuesto.Name = "lblPresupuesto"
        Me.lblPresupuesto.Location = New System.Drawing.Point(10, 105)
        Me.lblPresupuesto.Size = New System.Drawing.Size(120, 22)
        Me.lblPresupuesto.Text = "Presupuesto"
        Me.Group_numeracion.Controls.Add(Me.lblPresupuesto)
        '
        'txtPresupuesto
        '
        Me.txtPresupuesto.Name = "txtPresupuesto"
        Me.txtPresupuesto.Location = New System.Drawing.Point(135, 103)
        Me.txtPresupuesto.Size = New System.Drawing.Size(150, 22)
        Me.Group_numeracion.Controls.Add(Me.txtPresupuesto)
        '
        'Label26
        '
        Me.Label26.Name = "Label26"
        Me.Label26.Location = New System.Drawing.Point(10, 135)
        Me.Label26.Size = New System.Drawing.Size(120, 22)
        Me.Label26.Text = "Abono"
        Me.Group_numeracion.Controls.Add(Me.Label26)
        '
        'txtAbono
        '
        Me.txtAbono.Name = "txtAbono"
        Me.txtAbono.Location = New System.Drawing.Point(135, 133)
        Me.txtAbono.Size = New System.Drawing.Size(150, 22)
        Me.Group_numeracion.Controls.Add(Me.txtAbono)
        '
        'Label27
        '
        Me.Label27.Name = "Label27"
        Me.Label27.Location = New System.Drawing.Point(10, 165)
        Me.Label27.Size = New System.Drawing.Size(120, 22)
        Me.Label27.Text = "Boleta"
        Me.Group_numeracion.Controls.Add(Me.Label27)
        '
        'txtBoleta
        '
        Me.txtBoleta.Name = "txtBoleta"
        Me.txtBoleta.Location = New System.Drawing.Point(135, 163)
        Me.txtBoleta.Size = New System.Drawing.Size(150, 22)
        Me.Group_numeracion.Controls.Add(Me.txtBoleta)
        '
        'Label8
        '
        Me.Label8.Name = "Label8"
        Me.Label8.Location = New System.Drawing.Point(10, 200)
        Me.Label8.Size = New System.Drawing.Size(120, 22)
        Me.Label8.Text = "Cuenta"
        Me.Group_numeracion.Controls.Add(Me.Label8)
        '
        'txtCuenta
        '
        Me.txtCuenta.Name = "txtCuenta"
        Me.txtCuenta.Location = New System.Drawing.Point(135, 198)
        Me.txtCuenta.Size = New System.Drawing.Size(80, 22)
        Me.txtCuenta.MaxLength = 4
        Me.Group_numeracion.Controls.Add(Me.txtCuenta)
        '
        'Label24
        '
        Me.Label24.Name = "Label24"
        Me.Label24.Location = New System.Drawing.Point(220, 200)
        Me.Label24.Size = New System.Drawing.Size(120, 22)
        Me.Label24.Text = "4 números"
        Me.Group_numeracion.Controls.Add(Me.Label24)
        '
        'chkFacturasEspeciales
        '
        Me.chkFacturasEspeciales.Name = "chkFacturasEspeciales"
        Me.chkFacturasEspeciales.Location = New System.Drawing.Point(300, 45)
        Me.chkFacturasEspeciales.Size = New System.Drawing.Size(175, 22)
        Me.chkFacturasEspeciales.Text = "Numeración Múltiple (SI/NO)"
        Me.Group_numeracion.Controls.Add(Me.chkFacturasEspeciales)
        '
        'Label31
        '
        Me.Label31.Name = "Label31"
        Me.Label31.Location = New System.Drawing.Point(300, 75)
        Me.Label31.Size = New System.Drawing.Size(60, 22)
        Me.Label31.Text = "Serie 1"
        Me.Group_numeracion.Controls.Add(Me.Label31)
        '
        'txtEspecial1
        '
        Me.txtEspecial1.Name = "txtEspecial1"
        Me.txtEspecial1.Location = New System.Drawing.Point(365, 73)
        Me.txtEspecial1.Size = New System.Drawing.Size(100, 22)
        Me.txtEspecial1.Visible = False
        Me.Group_numeracion.Controls.Add(Me.txtEspecial1)
        '
        'Label32
        '
        Me.Label32.Name = "Label32"
        Me.Label32.Location = New System.Drawing.Point(300, 105)
        Me.Label32.Size = New System.Drawing.Size(60, 22)
        Me.Label32.Text = "Serie 2"
        Me.Group_numeracion.Controls.Add(Me.Label32)
        '
        'txtEspecial2
        '
        Me.txtEspecial2.Name = "txtEspecial2"
        Me.txtEspecial2.Location = New System.Drawing.Point(365, 103)
        Me.txtEspecial2.Size = New System.Drawing.Size(100, 22)
        Me.txtEspecial2.Visible = False
        Me.Group_numeracion.Controls.Add(Me.txtEspecial2)
        '
        'Label33
        '
        Me.Label33.Name = "Label33"
        Me.Label33.Location = New System.Drawing.Point(300, 135)
        Me.Label33.Size = New System.Drawing.Size(60, 22)
        Me.Label33.Text = "Serie 3"
        Me.Group_numeracion.Controls.Add(Me.Label33)
        '
        'txtEspecial3
        '
        Me.txtEspecial3.Name = "txtEspecial3"
        Me.txtEspecial3.Location = New System.Drawing.Point(365, 133)
        Me.txtEspecial3.Size = New System.Drawing.Size(100, 22)
        Me.txtEspecial3.Visible = False
        Me.Group_numeracion.Controls.Add(Me.txtEspecial3)
        '
        'Label30
        '
        Me.Label30.Name = "Label30"
        Me.Label30.Location = New System.Drawing.Point(300, 165)
        Me.Label30.Size = New System.Drawing.Size(60, 22)
        Me.Label30.Text = "Serie 4"
        Me.Group_numeracion.Controls.Add(Me.Label30)
        '
        'txtEspecial4
        '
        Me.txtEspecial4.Name = "txtEspecial4"
        Me.txtEspecial4.Location = New System.Drawing.Point(365, 163)
        Me.txtEspecial4.Size = New System.Drawing.Size(100, 22)
        Me.txtEspecial4.Visible = False
        Me.Group_numeracion.Controls.Add(Me.txtEspecial4)
        '
        'Button1
        '
        Me.Button1.Name = "Button1"
        Me.Button1.Location = New System.Drawing.Point(440, 18)
        Me.Button1.Size = New System.Drawing.Size(30, 25)
        Me.Button1.Text = "?"
        Me.Group_numeracion.Controls.Add(Me.Button1)
        '
        'group_tiponumeracion
        '
        Me.group_tiponumeracion.Name = "group_tiponumeracion"
        Me.group_tiponumeracion.Location = New System.Drawing.Point(500, 5)
        Me.group_tiponumeracion.Size = New System.Drawing.Size(240, 110)
        Me.group_tiponumeracion.Text = "Tipo de numeración"
        Me.frConfiguracion2.Controls.Add(Me.group_tiponumeracion)
        '
        'Panel4
        '
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Location = New System.Drawing.Point(5, 18)
        Me.Panel4.Size = New System.Drawing.Size(230, 85)
        Me.group_tiponumeracion.Controls.Add(Me.Panel4)
        '
        'Label16
        '
        Me.Label16.Name = "Label16"
        Me.Label16.Location = New System.Drawing.Point(5, 2)
        Me.Label16.Size = New System.Drawing.Size(220, 20)
        Me.Label16.Text = "La numeración empieza"
        Me.Panel4.Controls.Add(Me.Label16)
        '
        'optNum_Anyo
        '
        Me.optNum_Anyo.Name = "optNum_Anyo"
        Me.optNum_Anyo.Location = New System.Drawing.Point(5, 25)
        Me.optNum_Anyo.Size = New System.Drawing.Size(220, 22)
        Me.optNum_Anyo.Text = "Cada año"
        Me.Panel4.Controls.Add(Me.optNum_Anyo)
        '
        'optNum
        '
        Me.optNum.Name = "optNum"
        Me.optNum.Location = New System.Drawing.Point(5, 52)
        Me.optNum.Size = New System.Drawing.Size(220, 22)
        Me.optNum.Text = "Continua"
        Me.Panel4.Controls.Add(Me.optNum)
        '
        'group_tipo
        '
        Me.group_tipo.Name = "group_tipo"
        Me.group_tipo.Location = New System.Drawing.Point(750, 5)
        Me.group_tipo.Size = New System.Drawing.Size(260, 110)
        Me.group_tipo.Text = "Formato de factura"
        Me.frConfiguracion2.Controls.Add(Me.group_tipo)
        '
        'Panel5
        '
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Location = New System.Drawing.Point(5, 18)
        Me.Panel5.Size = New System.Drawing.Size(250, 85)
        Me.group_tipo.Controls.Add(Me.Panel5)
        '
        'Label17
        '
        Me.Label17.Name = "Label17"
        Me.Label17.Location = New System.Drawing.Point(5, 2)
        Me.Label17.Size = New System.Drawing.Size(240, 20)
        Me.Label17.Text = "Tamaño del papel"
        Me.Panel5.Controls.Add(Me.Label17)
        '
        'optFactA4
        '
        Me.optFactA4.Name = "optFactA4"
        Me.optFactA4.Location = New System.Drawing.Point(5, 25)
        Me.optFactA4.Size = New System.Drawing.Size(100, 22)
        Me.optFactA4.Text = "A4"
        Me.Panel5.Controls.Add(Me.optFactA4)
        '
        'optFactA5
        '
        Me.optFactA5.Name = "optFactA5"
        Me.optFactA5.Location = New System.Drawing.Point(5, 52)
        Me.optFactA5.Size = New System.Drawing.Size(100, 22)
        Me.optFactA5.Text = "A5"
        Me.Panel5.Controls.Add(Me.optFactA5)
        '
        'GroupBox2
        '
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Location = New System.Drawing.Point(10, 265)
        Me.GroupBox2.Size = New System.Drawing.Size(480, 140)
        Me.GroupBox2.Text = "Presupuestos"
        Me.frConfiguracion2.Controls.Add(Me.GroupBox2)
        '
        'Label14
        '
        Me.Label14.Name = "Label14"
        Me.Label14.Location = New System.Drawing.Point(10, 22)
        Me.Label14.Size = New System.Drawing.Size(200, 20)
        Me.Label14.Text = "Duración del presupuesto"
        Me.GroupBox2.Controls.Add(Me.Label14)
        '
        'tbPresupuesto
        '
        Me.tbPresupuesto.Name = "tbPresupuesto"
        Me.tbPresupuesto.Location = New System.Drawing.Point(10, 45)
        Me.tbPresupuesto.Size = New System.Drawing.Size(300, 45)
        Me.tbPresupuesto.Minimum = -1
        Me.tbPresupuesto.Maximum = 365
        Me.GroupBox2.Controls.Add(Me.tbPresupuesto)
        '
        'lblDuracion
        '
        Me.lblDuracion.Name = "lblDuracion"
        Me.lblDuracion.Location = New System.Drawing.Point(320, 50)
        Me.lblDuracion.Size = New System.Drawing.Size(150, 22)
        Me.lblDuracion.Text = ""
        Me.GroupBox2.Controls.Add(Me.lblDuracion)
        '
        'chkNuncaCaducaPresupuesto
        '
        Me.chkNuncaCaducaPresupuesto.Name = "chkNuncaCaducaPresupuesto"
        Me.chkNuncaCaducaPresupuesto.Location = New System.Drawing.Point(10, 100)
        Me.chkNuncaCaducaPresupuesto.Size = New System.Drawing.Size(250, 22)
        Me.chkNuncaCaducaPresupuesto.Text = "El presupuesto nunca caduca"
        Me.GroupBox2.Controls.Add(Me.chkNuncaCaducaPresupuesto)
        '
        'GroupBox4
        '
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Location = New System.Drawing.Point(500, 125)
        Me.GroupBox4.Size = New System.Drawing.Size(510, 100)
        Me.GroupBox4.Text = "Pie de factura"
        Me.frConfiguracion2.Controls.Add(Me.GroupBox4)
        '
        'txt_piefactura
        '
        Me.txt_piefactura.Name = "txt_piefactura"
        Me.txt_piefactura.Location = New System.Drawing.Point(10, 25)
        Me.txt_piefactura.Size = New System.Drawing.Size(490, 22)
        Me.txt_piefactura.MaxLength = 30
        Me.GroupBox4.Controls.Add(Me.txt_piefactura)
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(10, 55)
        Me.Label1.Size = New System.Drawing.Size(200, 20)
        Me.Label1.Text = "30 números"
        Me.GroupBox4.Controls.Add(Me.Label1)
        '
        'Panel9
        '
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Location = New System.Drawing.Point(500, 235)
        Me.Panel9.Size = New System.Drawing.Size(250, 100)
        Me.frConfiguracion2.Controls.Add(Me.Panel9)
        '
        'optModFac1
        '
        Me.optModFac1.Name = "optModFac1"
        Me.optModFac1.Location = New System.Drawing.Point(5, 5)
        Me.optModFac1.Size = New System.Drawing.Size(200, 22)
        Me.optModFac1.Text = "Modelo de factura 1"
        Me.Panel9.Controls.Add(Me.optModFac1)
        '
        'PicModFac1
        '
        Me.PicModFac1.Name = "PicModFac1"
        Me.PicModFac1.Location = New System.Drawing.Point(210, 5)
        Me.PicModFac1.Size = New System.Drawing.Size(30, 30)
        Me.PicModFac1.Visible = False
        Me.PicModFac1.BackColor = System.Drawing.Color.LightGray
        Me.Panel9.Controls.Add(Me.PicModFac1)
        '
        'Panel10
        '
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Location = New System.Drawing.Point(760, 235)
        Me.Panel10.Size = New System.Drawing.Size(250, 100)
        Me.frConfiguracion2.Controls.Add(Me.Panel10)
        '
        'optModFac2
        '
        Me.optModFac2.Name = "optModFac2"
        Me.optModFac2.Location = New System.Drawing.Point(5, 5)
        Me.optModFac2.Size = New System.Drawing.Size(200, 22)
        Me.optModFac2.Text = "Modelo de factura 2"
        Me.Panel10.Controls.Add(Me.optModFac2)
        '
        'PicModFac2
        '
        Me.PicModFac2.Name = "PicModFac2"
        Me.PicModFac2.Location = New System.Drawing.Point(210, 5)
        Me.PicModFac2.Size = New System.Drawing.Size(30, 30)
        Me.PicModFac2.Visible = False
        Me.PicModFac2.BackColor = System.Drawing.Color.LightGray
        Me.Panel10.Controls.Add(Me.PicModFac2)
        '
        'chkMostrarDesglose
        '
        Me.chkMostrarDesglose.Name = "chkMostrarDesglose"
        Me.chkMostrarDesglose.Location = New System.Drawing.Point(10, 420)
        Me.chkMostrarDesglose.Size = New System.Drawing.Size(300, 22)
        Me.chkMostrarDesglose.Text = "Mostrar el desglose de impuestos"
        Me.frConfiguracion2.Controls.Add(Me.chkMostrarDesglose)
        '
        'PicSinDesglose
        '
        Me.PicSinDesglose.Name = "PicSinDesglose"
        Me.PicSinDesglose.Location = New System.Drawing.Point(320, 415)
        Me.PicSinDesglose.Size = New System.Drawing.Size(30, 30)
        Me.PicSinDesglose.Visible = False
        Me.PicSinDesglose.BackColor = System.Drawing.Color.LightGray
        Me.frConfiguracion2.Controls.Add(Me.PicSinDesglose)
        '
        'chkMostrarObsPago
        '
        Me.chkMostrarObsPago.Name = "chkMostrarObsPago"
        Me.chkMostrarObsPago.Location = New System.Drawing.Point(10, 450)
        Me.chkMostrarObsPago.Size = New System.Drawing.Size(300, 22)
        Me.chkMostrarObsPago.Text = "Mostrar las observaciones del pago"
        Me.frConfiguracion2.Controls.Add(Me.chkMostrarObsPago)
        '
        'picSinObsPago
        '
        Me.picSinObsPago.Name = "picSinObsPago"
        Me.picSinObsPago.Location = New System.Drawing.Point(320, 445)
        Me.picSinObsPago.Size = New System.Drawing.Size(30, 30)
        Me.picSinObsPago.Visible = False
        Me.picSinObsPago.BackColor = System.Drawing.Color.LightGray
        Me.frConfiguracion2.Controls.Add(Me.picSinObsPago)
        '
        'chkDobleNumeracion
        '
        Me.chkDobleNumeracion.Name = "chkDobleNumeracion"
        Me.chkDobleNumeracion.Location = New System.Drawing.Point(10, 480)
        Me.chkDobleNumeracion.Size = New System.Drawing.Size(300, 22)
        Me.chkDobleNumeracion.Text = "Doble numeración (rectificativas)"
        Me.frConfiguracion2.Controls.Add(Me.chkDobleNumeracion)
        '
        'Panel2
        '
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Location = New System.Drawing.Point(0, 640)
        Me.Panel2.Size = New System.Drawing.Size(1024, 80)
        Me.Controls.Add(Me.Panel2)
        '
        'cmdGuardar
        '
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Location = New System.Drawing.Point(540, 15)
        Me.cmdGuardar.Size = New System.Drawing.Size(150, 50)
        Me.cmdGuardar.Text = "Guardar"
        Me.cmdGuardar.Visible = False
        Me.Panel2.Controls.Add(Me.cmdGuardar)
        '
        'cmd_salirfacturas
        '
        Me.cmd_salirfacturas.Name = "cmd_salirfacturas"
        Me.cmd_salirfacturas.Location = New System.Drawing.Point(700, 15)
        Me.cmd_salirfacturas.Size = New System.Drawing.Size(150, 50)
        Me.cmd_salirfacturas.Text = "Volver"
        Me.cmd_salirfacturas.Visible = False
        Me.Panel2.Controls.Add(Me.cmd_salirfacturas)
        '
        'cmdAyuda
        '
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Location = New System.Drawing.Point(20, 15)
        Me.cmdAyuda.Size = New System.Drawing.Size(150, 50)
        Me.cmdAyuda.Text = "Ayuda"
        Me.Panel2.Controls.Add(Me.cmdAyuda)
        '
        'cmdYoutube
        '
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Location = New System.Drawing.Point(20, 15)
        Me.cmdYoutube.Size = New System.Drawing.Size(150, 50)
        Me.cmdYoutube.Text = "Vídeo"
        Me.cmdYoutube.Visible = False
        Me.Panel2.Controls.Add(Me.cmdYoutube)
        '
        'cmdSalir
        '
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Location = New System.Drawing.Point(860, 15)
        Me.cmdSalir.Size = New System.Drawing.Size(150, 50)
        Me.cmdSalir.Text = "Salir"
        Me.Panel2.Controls.Add(Me.cmdSalir)
        '
        'frmPrincipal
        '
        Me.ClientSize = New System.Drawing.Size(1024, 720)
        Me.Name = "frmPrincipal"
        Me.Text = "Configuración"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
    End Sub

End Class
