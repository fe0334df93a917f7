Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtCodCabys As System.Windows.Forms.TextBox
    Friend WithEvents codigo_cli As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pasillo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fila As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Columna As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stockminimo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Descripcion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stock As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coste As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents precio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigo_interno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents proveedor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents seccion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents subseccion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents impuesto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents observaciones As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents color As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents imagen As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Activo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents modoVenta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Producto_Elaborado As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
