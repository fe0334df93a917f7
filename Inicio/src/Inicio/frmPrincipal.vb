Namespace Inicio

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These fields are not declared WithEvents, so no Handles clause can bind to them. Any events
    ''' they raise must be wired with AddHandler and released with RemoveHandler.
    ''' </summary>
    Private _permisosEmpleado As PermisosEmpleado.PermisosEmpleado
    Private _utilidades As Utilidades.Utilidades1
    ''' <summary>
    ''' As a Date value type this field is never Nothing as a reference would be; until something
    ''' assigns it, it holds Date.MinValue, which compares earlier than any later promotion date.
    ''' </summary>
    Private _fechaPromocion As Date
    Private _colorizer As Redimensionar.Colorear
    ''' <summary>
    ''' Typed as the IContainer interface, so any container implementation can be assigned to it,
    ''' and it stays Nothing until code sets it.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Friend WithEvents lets Handles clauses in any part of this partial class bind to these
    ''' controls, and assigning a new control to one of these fields automatically moves its bound
    ''' handlers from the old control to the new one.
    ''' </summary>
    Friend WithEvents Button1 As Button
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents cmdCompras As Button
    Friend WithEvents cmdStockFacturacion As Button
    Friend WithEvents cmdVentasFacturacion As Button
    Friend WithEvents cmdVentas As Button
    Friend WithEvents cmdStock As Button
    Friend WithEvents cmdInfoGratuita As Button
    Friend WithEvents DataGridView1 As DataGridView
    ''' <summary>
    ''' Holding each column object in a field lets code reach it directly, without a lookup by name
    ''' or index in a grid's Columns collection.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents Panel6 As Panel
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents Button5 As Button
    Friend WithEvents cmdAyuda As Button
    Friend WithEvents cmdTPV As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents lblIDAzure As Label
    Friend WithEvents PromoFrame As Panel
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents Label16 As Label
    Friend WithEvents lblComprados As Label
    Friend WithEvents cmdComprarPromo As Button
    Friend WithEvents lblHoras As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents lblCodPromocion As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents lblDescuento As Label
    ''' <summary>
    ''' Because this timer is declared WithEvents, its periodic event handler can be attached with a
    ''' Handles clause rather than AddHandler.
    ''' </summary>
    Friend WithEvents tmr_Promo_1 As Timer
    Friend WithEvents lblBanner As Label
    ''' <summary>
    ''' A separate timer from tmr_Promo_1, so its handler binding and interval are independent of
    ''' the promotion timer's.
    ''' </summary>
    Friend WithEvents TmrBanner As Timer
    Friend WithEvents cmdFacturaE As Button
    Friend WithEvents PanelGrati As Panel
    Friend WithEvents Label18 As Label
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents bt_controlhorario As Button
    Friend WithEvents cmdCorreo As Button
    Friend WithEvents cmdSMS As Button
    Friend WithEvents cmdWhatsApp As Button
    Friend WithEvents cmdOrdenTrabajo As Button
    Friend WithEvents PicTalleres As PictureBox

End Class

End Namespace
