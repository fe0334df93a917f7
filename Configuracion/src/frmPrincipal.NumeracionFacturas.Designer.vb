Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdYoutube As System.Windows.Forms.Button
    Friend WithEvents cmdBloqueaVentaActivo As System.Windows.Forms.Button
    Friend WithEvents cmdBloqueaVentaSinStock As System.Windows.Forms.Button
    Friend WithEvents frInfoFactEspeciales As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chkFacturasEspeciales As System.Windows.Forms.CheckBox
    Friend WithEvents txtEspecial4 As System.Windows.Forms.TextBox
    Friend WithEvents txtEspecial3 As System.Windows.Forms.TextBox
    Friend WithEvents txtEspecial2 As System.Windows.Forms.TextBox
    Friend WithEvents txtEspecial1 As System.Windows.Forms.TextBox
    Friend WithEvents txtBoleta As System.Windows.Forms.TextBox
    Friend WithEvents txtAbono As System.Windows.Forms.TextBox
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents chkNuncaCaducaPresupuesto As System.Windows.Forms.CheckBox
    Friend WithEvents cmdImportaDatos As System.Windows.Forms.Button
    Friend WithEvents optModFac2 As System.Windows.Forms.RadioButton
    Friend WithEvents optModFac1 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents PicModFac2 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdContratro As System.Windows.Forms.Button
    Friend WithEvents chkDobleNumeracion As System.Windows.Forms.CheckBox
    Friend WithEvents txtHelp As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents cmd_configuraciongeneral As System.Windows.Forms.Button
    Friend WithEvents group_tiponumeracion As System.Windows.Forms.GroupBox
    Friend WithEvents lb_info As System.Windows.Forms.Label
    Friend WithEvents picture_info As System.Windows.Forms.PictureBox
    Friend WithEvents group_tipo As System.Windows.Forms.GroupBox
End Class
