Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblInfoLabel As System.Windows.Forms.Label
    Friend WithEvents txtDescripcion As System.Windows.Forms.TextBox
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents gridIncidencias As System.Windows.Forms.DataGridView
    Friend WithEvents lblInfoGrid As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents cmdGuardar As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optBaja As System.Windows.Forms.RadioButton
    Friend WithEvents optAlta As System.Windows.Forms.RadioButton
    Friend WithEvents optMedia As System.Windows.Forms.RadioButton
    Friend WithEvents lblTipoCliente As System.Windows.Forms.Label
    Friend WithEvents lblNomCliente As System.Windows.Forms.Label
    Friend WithEvents lblCaracteres As System.Windows.Forms.Label
    Friend WithEvents cmdCerrados As System.Windows.Forms.Button
    Friend WithEvents gridIncidenciasCerradas As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nPrioridadCerrado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescPrioridadCerrado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Empleado_Cierre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fecha_Cierre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblSinIncidencias As System.Windows.Forms.Label
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button
    Friend WithEvents Eliminar As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodTipoCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescTipoCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EmailClienteGrid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Incidencia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Hora As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Empleado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents empNotificado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nPrioridad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescPrioridad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents descEstado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Estado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Sugerencia As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
