Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Lb_general As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents cmdGuardar As System.Windows.Forms.Button
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents txtCuenta As System.Windows.Forms.TextBox
    Friend WithEvents Group_numeracion As System.Windows.Forms.GroupBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents optFactA5 As System.Windows.Forms.RadioButton
    Friend WithEvents optFactA4 As System.Windows.Forms.RadioButton
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents optNum_Anyo As System.Windows.Forms.RadioButton
    Friend WithEvents optNum As System.Windows.Forms.RadioButton
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents frConfiguracion1 As System.Windows.Forms.Panel
    Friend WithEvents frConfiguracion2 As System.Windows.Forms.Panel
    Friend WithEvents cmdCopiaSeguridad As System.Windows.Forms.Button
    Friend WithEvents cmdPWDireccion As System.Windows.Forms.Button
    Friend WithEvents cmdEliminarDatosPrueba As System.Windows.Forms.Button
    Friend WithEvents cmdConfEmail As System.Windows.Forms.Button
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents cmdPermisos As System.Windows.Forms.Button
    Friend WithEvents cmdAltaImpresoras As System.Windows.Forms.Button
    Friend WithEvents cmdPidePWActivo As System.Windows.Forms.Button
    Friend WithEvents cmdPidePW As System.Windows.Forms.Button
    Friend WithEvents cmdPrecios As System.Windows.Forms.Button
    Friend WithEvents cmdDisenoTicket As System.Windows.Forms.Button
    Friend WithEvents cmdConfCajetin As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAlbaran As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
End Class
