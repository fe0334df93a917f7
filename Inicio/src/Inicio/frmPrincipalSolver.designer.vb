Namespace Inicio
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPrincipalSolver
    Inherits System.Windows.Forms.Form

    Private _components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents cmdNivelesAcceso As System.Windows.Forms.Button
    Friend WithEvents lblNomUsuario As System.Windows.Forms.Label
    Friend WithEvents lblInfoLicencia As System.Windows.Forms.Label
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents ChildPanel As System.Windows.Forms.Panel
    Friend WithEvents cmdStock As System.Windows.Forms.Button
    Friend WithEvents cmdVentas As System.Windows.Forms.Button
    Friend WithEvents cmdAgenda As System.Windows.Forms.Button
    Friend WithEvents cmdClientes As System.Windows.Forms.Button
    Friend WithEvents lblTerminal As System.Windows.Forms.Label
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents cmdListados As System.Windows.Forms.Button
    Friend WithEvents cmdConfiguracion As System.Windows.Forms.Button
    Friend WithEvents cmdGastos As System.Windows.Forms.Button
    Friend WithEvents cmdEstadisticas As System.Windows.Forms.Button
    Friend WithEvents cmdMantenimiento As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Telefonos As System.Windows.Forms.Label
    Friend WithEvents cmdComprar As System.Windows.Forms.Button
    Friend WithEvents cmdRegistrar As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ct_SolverFacturas As System.Windows.Forms.TextBox
    Friend WithEvents fr_menu As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents frExtras As System.Windows.Forms.Panel
    Friend WithEvents frMarquesina As System.Windows.Forms.Panel
    Friend WithEvents cmd_Terminal As System.Windows.Forms.Panel
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents PictureBox21 As System.Windows.Forms.PictureBox
    Friend WithEvents cmd_usuario As System.Windows.Forms.Panel
    Friend WithEvents lblUsuario As System.Windows.Forms.Label
    Friend WithEvents PictureBox20 As System.Windows.Forms.PictureBox
    Friend WithEvents cmd_Hora As System.Windows.Forms.Panel
    Friend WithEvents lblHora As System.Windows.Forms.Label
    Friend WithEvents PictureBox19 As System.Windows.Forms.PictureBox
    Friend WithEvents cmd_Ayuda As System.Windows.Forms.Panel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdTipoRegistro As System.Windows.Forms.Panel
    Friend WithEvents lblTipoReg As System.Windows.Forms.Label
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents fr_SeparacionH3 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH2 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionV As System.Windows.Forms.Panel
    Friend WithEvents tmrInfo As System.Windows.Forms.Timer
    Friend WithEvents tmrMovInfo As System.Windows.Forms.Timer
    Friend WithEvents tmrExtras As System.Windows.Forms.Timer
    Friend WithEvents fr_Reloj As System.Windows.Forms.Panel
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblPrograma As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSalirHora As System.Windows.Forms.Button
    Friend WithEvents lbl_Reloj As System.Windows.Forms.Label
    Friend WithEvents tmr_Reloj As System.Windows.Forms.Timer
    Friend WithEvents cmdActivarLicencia As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents picFacebook As System.Windows.Forms.PictureBox
    Friend WithEvents frDescuento As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents picDescuento50 As System.Windows.Forms.PictureBox
    Friend WithEvents picDescuento30 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents tmrActiva180 As System.Windows.Forms.Timer
    Friend WithEvents cmdTPV As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents lblIDAzure As System.Windows.Forms.Label
    Friend WithEvents frPromocion_1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblComprados As System.Windows.Forms.Label
    Friend WithEvents cmdComprarPromo As System.Windows.Forms.Button
    Friend WithEvents lblHoras As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblDescuento As System.Windows.Forms.Label
    Friend WithEvents tmr_Promo_1 As System.Windows.Forms.Timer
    Friend WithEvents tmr_Promo_Mov As System.Windows.Forms.Timer
    Friend WithEvents lblBanner As System.Windows.Forms.Label
    Friend WithEvents TmrBanner As System.Windows.Forms.Timer
    Friend WithEvents cmdFacturaE As System.Windows.Forms.Button
    Friend WithEvents bt_controlhorario As System.Windows.Forms.Button
    Friend WithEvents cmdSMS As System.Windows.Forms.Button
    Friend WithEvents cmdCorreoElectronico As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents cmdActivar As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents cmdIncidencias As System.Windows.Forms.Button
    Friend WithEvents cmdHora As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents cmdWhatsApp As System.Windows.Forms.Button
    Friend WithEvents cmdOrdenTrabajo As System.Windows.Forms.Button

    Private _employeePermissions As PermisosEmpleado.PermisosEmpleado
    Private _utilities As Utilidades.Utilidades1
    Private _activeItem As Object
    Private _lastPromoDate As Date
End Class
End Namespace
