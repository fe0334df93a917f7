Namespace Inicio
Partial Class frmPrincipalTalmeLin
    Inherits System.Windows.Forms.Form

    Friend WithEvents tmrExtras As Timer
    Friend WithEvents tmr_Reloj As Timer
    Friend WithEvents tmrActiva180 As Timer
    Friend WithEvents tmr_Promo_1 As Timer
    Friend WithEvents tmr_Promo_Mov As Timer
    Friend WithEvents tmrInfo As Timer
    Friend WithEvents tmrEspera As Timer
    Friend WithEvents imgQrSolver As PictureBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents PictureBox18 As PictureBox
    Friend WithEvents cmd_Ayuda As Panel
    Friend WithEvents lblHora As Label
    Friend WithEvents PictureBox19 As PictureBox
    Friend WithEvents cmd_Hora As Panel
    Friend WithEvents lblUsuario As Label
    Friend WithEvents PictureBox20 As PictureBox
    Friend WithEvents cmd_usuario As Panel
    Friend WithEvents cmdTipoRegistro As Panel
    Friend WithEvents lblTipoReg As Label
    Friend WithEvents PictureBox17 As PictureBox
    Friend WithEvents Label21 As Label
    Friend WithEvents frMarquesina As Panel
    Friend WithEvents cmd_Terminal As Panel
    Friend WithEvents PictureBox21 As PictureBox
    Friend WithEvents Button2 As Button
    Friend WithEvents lblSerieReloj As Label
    Friend WithEvents lblVersion As Label
    Friend WithEvents lblPrograma As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents cmdSalirHora As Button
    Friend WithEvents lbl_Reloj As Label
    Friend WithEvents fr_Reloj As Panel
    Friend WithEvents frHijo As Panel
    Friend WithEvents frExtras As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents cmdIncidencias As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents cmdHora As Button
End Class
End Namespace
