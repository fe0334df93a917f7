Namespace Inicio
Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmdListados As System.Windows.Forms.Button
    Friend WithEvents cmdConfiguracion As System.Windows.Forms.Button
    Friend WithEvents cmdGastos As System.Windows.Forms.Button
    Friend WithEvents cmdEstadisticas As System.Windows.Forms.Button
    Friend WithEvents cmdMantenimiento As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdConectarEnRed As System.Windows.Forms.Button
    Friend WithEvents cmdCondicionesUso As System.Windows.Forms.Button
    Friend WithEvents cmdActivarLicencia As System.Windows.Forms.Button
    Friend WithEvents cmdTienda As System.Windows.Forms.Button
    Friend WithEvents cmdTipoLicencia As System.Windows.Forms.Button
    Friend WithEvents cmdAsistencia As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdPasarBasica As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ct_FacturaPymes As System.Windows.Forms.TextBox
    Friend WithEvents frTipoLicencia As System.Windows.Forms.Panel
    Friend WithEvents gridTiposLicencia As System.Windows.Forms.DataGridView
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdSalirTipoLicencia As System.Windows.Forms.Button
    Friend WithEvents lblTipoLicencia As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmdPasarBasicoInfo As System.Windows.Forms.Button
    Friend WithEvents tmrResaltoTipoLicencia As System.Windows.Forms.Timer
    Friend WithEvents lblInfoLicencia As System.Windows.Forms.Label
    Friend WithEvents lblGratuita As System.Windows.Forms.Label
    Friend WithEvents lblTerminal As System.Windows.Forms.Label
    Friend WithEvents cmdAgenda As System.Windows.Forms.Button
    Friend WithEvents cmdClientes As System.Windows.Forms.Button
    Friend WithEvents lblNomUsuario As System.Windows.Forms.Label
    Friend WithEvents cmdNivelesAcceso As System.Windows.Forms.Button
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents frFacturacion As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
End Namespace
