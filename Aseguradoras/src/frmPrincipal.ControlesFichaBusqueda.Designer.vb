Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtObservaciones As TextBox
    Friend WithEvents txtNombre As TextBox
    Friend WithEvents txtWeb As TextBox
    Friend WithEvents cmdSalir As Button
    Friend WithEvents cmdAyuda As Button
    Friend WithEvents gridProveedores As DataGridView
    Friend WithEvents Label8 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents txtBuscaCIF As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents txtBuscaNombre As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents cmdEliminar As Button
    Friend WithEvents cmdNuevo As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents txtEmail As TextBox
    Friend WithEvents txtMovil As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents txtTelefono As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents txtCIF As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents txtPais As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents txtCP As TextBox
    Friend WithEvents txtProvincia As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txtPoblacion As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtDireccion As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents frBanco As Panel
    Friend WithEvents Label19 As Label
End Class
