Namespace Inicio
Partial Public Class frmPrincipalSolver
    ' El diseñador de este formulario no trae InitializeComponent: crea los controles que usa el código y
    ' los coloca por filas en sus paneles, como el del menú frmPrincipal. Los botones llevan el texto de lo
    ' que abren; las etiquetas, el que les pone el código al cargar.
    Private Sub InitializeComponent()
        _components = New System.ComponentModel.Container()
        Me.Panel1 = New Panel() With {.Name = "Panel1"}
        Me.Bandera = New PictureBox() With {.Name = "Bandera"}
        Me.cmdNivelesAcceso = New Button() With {.Name = "cmdNivelesAcceso"}
        Me.lblNomUsuario = New Label() With {.Name = "lblNomUsuario"}
        Me.lblInfoLicencia = New Label() With {.Name = "lblInfoLicencia"}
        Me.lblTitulo = New Label() With {.Name = "lblTitulo"}
        Me.ChildPanel = New Panel() With {.Name = "ChildPanel"}
        Me.cmdStock = New Button() With {.Name = "cmdStock"}
        Me.cmdVentas = New Button() With {.Name = "cmdVentas"}
        Me.cmdAgenda = New Button() With {.Name = "cmdAgenda"}
        Me.cmdClientes = New Button() With {.Name = "cmdClientes"}
        Me.lblTerminal = New Label() With {.Name = "lblTerminal"}
        Me.Button13 = New Button() With {.Name = "Button13"}
        Me.cmdListados = New Button() With {.Name = "cmdListados"}
        Me.cmdConfiguracion = New Button() With {.Name = "cmdConfiguracion"}
        Me.cmdGastos = New Button() With {.Name = "cmdGastos"}
        Me.cmdEstadisticas = New Button() With {.Name = "cmdEstadisticas"}
        Me.cmdMantenimiento = New Button() With {.Name = "cmdMantenimiento"}
        Me.Panel2 = New Panel() With {.Name = "Panel2"}
        Me.Panel4 = New Panel() With {.Name = "Panel4"}
        Me.Label6 = New Label() With {.Name = "Label6"}
        Me.Label5 = New Label() With {.Name = "Label5"}
        Me.picLogo = New PictureBox() With {.Name = "picLogo"}
        Me.lbl_Telefonos = New Label() With {.Name = "lbl_Telefonos"}
        Me.cmdComprar = New Button() With {.Name = "cmdComprar"}
        Me.cmdRegistrar = New Button() With {.Name = "cmdRegistrar"}
        Me.cmd_Salir = New Button() With {.Name = "cmd_Salir"}
        Me.Label4 = New Label() With {.Name = "Label4"}
        Me.GroupBox1 = New GroupBox() With {.Name = "GroupBox1"}
        Me.ct_SolverFacturas = New TextBox() With {.Name = "ct_SolverFacturas"}
        Me.fr_menu = New Panel() With {.Name = "fr_menu"}
        Me.Label2 = New Label() With {.Name = "Label2"}
        Me.frExtras = New Panel() With {.Name = "frExtras"}
        Me.frMarquesina = New Panel() With {.Name = "frMarquesina"}
        Me.cmd_Terminal = New Panel() With {.Name = "cmd_Terminal"}
        Me.Label21 = New Label() With {.Name = "Label21"}
        Me.PictureBox21 = New PictureBox() With {.Name = "PictureBox21"}
        Me.cmd_usuario = New Panel() With {.Name = "cmd_usuario"}
        Me.lblUsuario = New Label() With {.Name = "lblUsuario"}
        Me.PictureBox20 = New PictureBox() With {.Name = "PictureBox20"}
        Me.cmd_Hora = New Panel() With {.Name = "cmd_Hora"}
        Me.lblHora = New Label() With {.Name = "lblHora"}
        Me.PictureBox19 = New PictureBox() With {.Name = "PictureBox19"}
        Me.cmd_Ayuda = New Panel() With {.Name = "cmd_Ayuda"}
        Me.Label18 = New Label() With {.Name = "Label18"}
        Me.PictureBox18 = New PictureBox() With {.Name = "PictureBox18"}
        Me.cmdTipoRegistro = New Panel() With {.Name = "cmdTipoRegistro"}
        Me.lblTipoReg = New Label() With {.Name = "lblTipoReg"}
        Me.PictureBox17 = New PictureBox() With {.Name = "PictureBox17"}
        Me.fr_SeparacionH3 = New Panel() With {.Name = "fr_SeparacionH3"}
        Me.fr_SeparacionH2 = New Panel() With {.Name = "fr_SeparacionH2"}
        Me.fr_SeparacionV = New Panel() With {.Name = "fr_SeparacionV"}
        Me.tmrInfo = New System.Windows.Forms.Timer(_components)
        Me.tmrMovInfo = New System.Windows.Forms.Timer(_components)
        Me.tmrExtras = New System.Windows.Forms.Timer(_components)
        Me.fr_Reloj = New Panel() With {.Name = "fr_Reloj"}
        Me.lblVersion = New Label() With {.Name = "lblVersion"}
        Me.lblPrograma = New Label() With {.Name = "lblPrograma"}
        Me.Label1 = New Label() With {.Name = "Label1"}
        Me.cmdSalirHora = New Button() With {.Name = "cmdSalirHora"}
        Me.lbl_Reloj = New Label() With {.Name = "lbl_Reloj"}
        Me.tmr_Reloj = New System.Windows.Forms.Timer(_components)
        Me.cmdActivarLicencia = New Button() With {.Name = "cmdActivarLicencia"}
        Me.Panel3 = New Panel() With {.Name = "Panel3"}
        Me.PictureBox4 = New PictureBox() With {.Name = "PictureBox4"}
        Me.PictureBox3 = New PictureBox() With {.Name = "PictureBox3"}
        Me.PictureBox2 = New PictureBox() With {.Name = "PictureBox2"}
        Me.picFacebook = New PictureBox() With {.Name = "picFacebook"}
        Me.frDescuento = New Panel() With {.Name = "frDescuento"}
        Me.Label7 = New Label() With {.Name = "Label7"}
        Me.picDescuento50 = New PictureBox() With {.Name = "picDescuento50"}
        Me.picDescuento30 = New PictureBox() With {.Name = "picDescuento30"}
        Me.PictureBox1 = New PictureBox() With {.Name = "PictureBox1"}
        Me.tmrActiva180 = New System.Windows.Forms.Timer(_components)
        Me.cmdTPV = New Button() With {.Name = "cmdTPV"}
        Me.Label8 = New Label() With {.Name = "Label8"}
        Me.lblDesc = New Label() With {.Name = "lblDesc"}
        Me.Button2 = New Button() With {.Name = "Button2"}
        Me.lblIDAzure = New Label() With {.Name = "lblIDAzure"}
        Me.frPromocion_1 = New Panel() With {.Name = "frPromocion_1"}
        Me.PictureBox5 = New PictureBox() With {.Name = "PictureBox5"}
        Me.Label3 = New Label() With {.Name = "Label3"}
        Me.lblComprados = New Label() With {.Name = "lblComprados"}
        Me.cmdComprarPromo = New Button() With {.Name = "cmdComprarPromo"}
        Me.lblHoras = New Label() With {.Name = "lblHoras"}
        Me.Label11 = New Label() With {.Name = "Label11"}
        Me.Label13 = New Label() With {.Name = "Label13"}
        Me.Label14 = New Label() With {.Name = "Label14"}
        Me.lblDescuento = New Label() With {.Name = "lblDescuento"}
        Me.tmr_Promo_1 = New System.Windows.Forms.Timer(_components)
        Me.tmr_Promo_Mov = New System.Windows.Forms.Timer(_components)
        Me.lblBanner = New Label() With {.Name = "lblBanner"}
        Me.TmrBanner = New System.Windows.Forms.Timer(_components)
        Me.cmdFacturaE = New Button() With {.Name = "cmdFacturaE"}
        Me.bt_controlhorario = New Button() With {.Name = "bt_controlhorario"}
        Me.cmdSMS = New Button() With {.Name = "cmdSMS"}
        Me.cmdCorreoElectronico = New Button() With {.Name = "cmdCorreoElectronico"}
        Me.Button3 = New Button() With {.Name = "Button3"}
        Me.cmdActivar = New Button() With {.Name = "cmdActivar"}
        Me.Button8 = New Button() With {.Name = "Button8"}
        Me.cmdIncidencias = New Button() With {.Name = "cmdIncidencias"}
        Me.cmdHora = New Button() With {.Name = "cmdHora"}
        Me.Button5 = New Button() With {.Name = "Button5"}
        Me.Button4 = New Button() With {.Name = "Button4"}
        Me.cmdWhatsApp = New Button() With {.Name = "cmdWhatsApp"}
        Me.cmdOrdenTrabajo = New Button() With {.Name = "cmdOrdenTrabajo"}
        Me.cmdStock.Text = "Stock"
        Me.cmdVentas.Text = "Ventas"
        Me.cmdAgenda.Text = "Agenda"
        Me.cmdClientes.Text = "Clientes"
        Me.Button13.Text = "Acerca de"
        Me.cmdListados.Text = "Listados"
        Me.cmdConfiguracion.Text = "Configuración"
        Me.cmdGastos.Text = "Gastos"
        Me.cmdEstadisticas.Text = "Estadísticas"
        Me.cmdMantenimiento.Text = "Mantenimiento"
        Me.cmdTPV.Text = "TPV"
        Me.cmdFacturaE.Text = "Factura electrónica"
        Me.bt_controlhorario.Text = "Control horario"
        Me.cmdSMS.Text = "SMS"
        Me.cmdCorreoElectronico.Text = "Correo"
        Me.cmdWhatsApp.Text = "WhatsApp"
        Me.cmdOrdenTrabajo.Text = "Orden de trabajo"
        Me.cmdIncidencias.Text = "Asistencia"
        Me.Button8.Text = "Niveles de acceso"
        Me.cmdNivelesAcceso.Text = "Niveles de acceso"
        Me.Button5.Text = "Conectar en red"
        Me.Button2.Text = "Buscar actualizaciones"
        Me.Button3.Text = "Ayuda"
        Me.cmdRegistrar.Text = "Registrar"
        Me.cmdActivar.Text = "Activar"
        Me.cmdComprar.Text = "Comprar"
        Me.Button4.Text = "Comprar"
        Me.cmdActivarLicencia.Text = "Activar licencia"
        Me.cmd_Salir.Text = "Salir"
        Me.cmdSalirHora.Text = "Salir"
        Me.cmdComprarPromo.Text = "Comprar"
        Me.GroupBox1.Text = "Facturas"
        Me.Label2.Text = "Menú"
        Me.Label21.Text = "Terminal"
        Me.Label18.Text = "Ayuda"
        Me.tmr_Reloj.Interval = 1000
        Me.tmr_Reloj.Enabled = True
        Me.tmrInfo.Interval = 3000
        Me.tmrMovInfo.Interval = 20
        Me.tmrExtras.Interval = 20
        Me.tmrActiva180.Interval = 500
        Me.tmr_Promo_1.Interval = 1000
        Me.tmr_Promo_Mov.Interval = 20
        Me.TmrBanner.Interval = 200
        Me.Panel1.SetBounds(0, 0, 1000, 90)
        Me.ChildPanel.SetBounds(0, 90, 1000, 610)
        Me.fr_menu.Size = New Size(1000, 340)
        For Each p As Panel In {Me.cmd_Terminal, Me.cmd_usuario, Me.cmd_Hora, Me.cmd_Ayuda, Me.cmdTipoRegistro}
            p.Size = New Size(230, 70)
        Next
        Me.frMarquesina.Size = New Size(236, 76)
        Me.frExtras.Size = New Size(300, 76)
        Me.fr_Reloj.Size = New Size(320, 76)
        Me.Panel2.Size = New Size(160, 40)
        Me.Panel3.Size = New Size(340, 76)
        Me.Panel4.Size = New Size(470, 76)
        Me.frDescuento.Size = New Size(470, 76)
        Me.frPromocion_1.Size = New Size(480, 110)
        Me.GroupBox1.Size = New Size(160, 60)
        Me.fr_SeparacionH2.Size = New Size(1000, 3)
        Me.fr_SeparacionH3.Size = New Size(1000, 3)
        Me.fr_SeparacionV.Size = New Size(3, 76)
        Me.fr_Reloj.Visible = False
        Me.frExtras.Visible = False
        Me.frPromocion_1.Visible = False
        Me.lblBanner.Visible = False
        frmPrincipal.Colocar(Me.cmd_Terminal, {Me.PictureBox21, Me.Label21})
        frmPrincipal.Colocar(Me.cmd_usuario, {Me.PictureBox20, Me.lblUsuario})
        frmPrincipal.Colocar(Me.cmd_Hora, {Me.PictureBox19, Me.lblHora})
        frmPrincipal.Colocar(Me.cmd_Ayuda, {Me.PictureBox18, Me.Label18})
        frmPrincipal.Colocar(Me.cmdTipoRegistro, {Me.PictureBox17, Me.lblTipoReg})
        frmPrincipal.Colocar(Me.frMarquesina, {Me.cmd_Ayuda, Me.cmdTipoRegistro, Me.cmd_Terminal, Me.cmd_usuario, Me.cmd_Hora})
        frmPrincipal.Colocar(Me.frExtras, {Me.lblPrograma, Me.lblVersion, Me.Label1})
        frmPrincipal.Colocar(Me.fr_Reloj, {Me.lbl_Reloj, Me.cmdSalirHora})
        frmPrincipal.Colocar(Me.Panel2, {Me.Label2})
        frmPrincipal.Colocar(Me.Panel3, {Me.picFacebook, Me.PictureBox1, Me.PictureBox2, Me.PictureBox3, Me.PictureBox4})
        frmPrincipal.Colocar(Me.Panel4, {Me.picLogo, Me.Label5, Me.Label6, Me.lbl_Telefonos})
        frmPrincipal.Colocar(Me.frDescuento, {Me.picDescuento30, Me.picDescuento50, Me.Label7, Me.Label8, Me.lblDesc})
        frmPrincipal.Colocar(Me.frPromocion_1, {Me.PictureBox5, Me.Label14, Me.Label11, Me.lblDescuento, Me.Label3, Me.Label13, Me.lblHoras, Me.lblComprados, Me.cmdComprarPromo})
        frmPrincipal.Colocar(Me.GroupBox1, {Me.ct_SolverFacturas})
        frmPrincipal.Colocar(Me.fr_menu, {Me.cmdVentas, Me.cmdTPV, Me.cmdClientes, Me.cmdStock, Me.cmdOrdenTrabajo, Me.cmdAgenda, Me.cmdListados, Me.cmdEstadisticas, Me.cmdGastos, Me.cmdMantenimiento, Me.cmdConfiguracion, Me.cmdFacturaE, Me.bt_controlhorario, Me.cmdIncidencias, Me.cmdSMS, Me.cmdCorreoElectronico, Me.cmdWhatsApp, Me.Button8, Me.cmdHora, Me.Button5, Me.Button2, Me.Button3, Me.Button13, Me.cmdActivarLicencia, Me.cmdRegistrar, Me.cmdActivar, Me.cmdComprar, Me.Button4, Me.cmd_Salir})
        frmPrincipal.Colocar(Me.Panel1, {Me.lblTitulo, Me.Label4, Me.lblInfoLicencia, Me.lblIDAzure, Me.lblTerminal, Me.lblBanner, Me.Bandera, Me.lblNomUsuario, Me.cmdNivelesAcceso})
        frmPrincipal.Colocar(Me.ChildPanel, {Me.fr_menu, Me.fr_SeparacionH2, Me.frMarquesina, Me.fr_SeparacionV, Me.Panel3, Me.Panel4, Me.fr_SeparacionH3, Me.frDescuento, Me.frPromocion_1, Me.frExtras, Me.fr_Reloj, Me.Panel2, Me.GroupBox1})
        Me.Controls.AddRange(New Control() {Me.Panel1, Me.ChildPanel})
        Me.ClientSize = New Size(1000, 700)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "frmPrincipalSolver"
    End Sub
End Class
End Namespace
