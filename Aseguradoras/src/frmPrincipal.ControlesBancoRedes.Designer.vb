Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtIBAN As TextBox
    Friend WithEvents txtNomBanco As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents frContacto As Panel
    Friend WithEvents txtContacto As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents cmdDatosBanco As Button
    Friend WithEvents cmdDatosContacto As Button
    Friend WithEvents frEliminar As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents cmdEliminarProveedor As Button
    Friend WithEvents Label23 As Label
    Friend WithEvents cmdCancelarEliminar As Button
    Friend WithEvents lblInfo As Label
    Friend WithEvents lblDescripcion As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents txtSwift As TextBox
    Friend WithEvents txtCuenta As MaskedTextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents frOkCancel As Panel
    Friend WithEvents cmdCancelar As Button
    Friend WithEvents cmdGuardar As Button
    Friend WithEvents cmdPago As Button
    Friend WithEvents frRedesSociales As Panel
    Friend WithEvents picYoutube As PictureBox
    Friend WithEvents txtYoutube As TextBox
    Friend WithEvents Label60 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents txtLine As TextBox
    Friend WithEvents Label52 As Label
    Friend WithEvents txtWhatsapp As TextBox
    Friend WithEvents Label47 As Label
    Friend WithEvents picEnviarCorreo2 As PictureBox
    Friend WithEvents picTwitter As PictureBox
    Friend WithEvents picFacebook As PictureBox
    Friend WithEvents txtTwitter As TextBox
    Friend WithEvents Label49 As Label
    Friend WithEvents txtFacebook As TextBox
    Friend WithEvents txtEmail2 As TextBox
    Friend WithEvents Label50 As Label
End Class
