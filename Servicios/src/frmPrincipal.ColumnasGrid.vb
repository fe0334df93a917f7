Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents, so methods of this partial class can handle its events through a
    ''' Handles clause, and assigning a new instance to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' These columns are text-box columns, so price, cost and tax cells are edited as text rather
    ''' than as typed numbers.
    ''' </summary>
    Friend WithEvents codigo_cli As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coste As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Being a text-box column, this one shows its cell value as text rather than drawing a
    ''' picture, as an image column would.
    ''' </summary>
    Friend WithEvents imagen As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents color As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents subseccion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Descripcion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents precio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigo_interno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents impuesto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents observaciones As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Friend access lets any code in the same assembly reach this column directly.
    ''' </summary>
    Friend WithEvents seccion As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
