Imports ConexionBD
Imports Utilidades
Imports Utilidades.GlobalFrmEspera

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmHistoricoTalleres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dim at class level is Private. Until assigned, these fields hold their defaults: Boolean
    ''' flags are False, numbers are 0, and strings and object references are Nothing. Any use of
    ''' BaseDatos, Utiles, dtVentas or bsVentas before assignment raises NullReferenceException.
    ''' </summary>
    Dim BaseDatos As ConexionBD.ConexionBD
    Dim Utiles As Utilidades.Utilidades1
    ''' <summary>
    ''' The four Boolean flags below are separate fields rather than one state value. Nothing in
    ''' these declarations stops combinations such as bDevueltos and bParciales both being True.
    ''' Code that treats them as mutually exclusive has to clear the other flag itself.
    ''' </summary>
    Dim bConectado As Boolean
    ''' <summary>
    ''' cEmpresa stays Nothing until assigned. VB's Len(cEmpresa) returns 0 in that case, but
    ''' cEmpresa.Length or cEmpresa.Trim() raises NullReferenceException.
    ''' </summary>
    Dim cEmpresa As String
    Dim bestaCargado As Boolean
    Dim bDevueltos As Boolean
    Dim bParciales As Boolean
    ''' <summary>
    ''' Shared, so there is one slot for the whole application domain rather than one per form.
    ''' Whatever it holds stays reachable after any single instance closes, until it is set to
    ''' Nothing.
    ''' </summary>
    Private Shared frmHist As frmHistoricoTalleres

    ''' <summary>
    ''' Disposing a container also disposes every component added to it, so components registered
    ''' here are released with it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls. Assigning a different object to
    ''' one of these fields moves the handlers to the new object. Dropping WithEvents makes any
    ''' Handles clause naming the field fail to compile.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' frDatos is a Panel. Setting its Visible or Enabled to False hides or disables every control
    ''' placed inside it. Showing it again restores the children whose own setting was left True.
    ''' </summary>
    Friend WithEvents frDatos As System.Windows.Forms.Panel
    Friend WithEvents cmdConvertir As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblCliente As System.Windows.Forms.Label
    Friend WithEvents lblImporte As System.Windows.Forms.Label
    Friend WithEvents lblFecha As System.Windows.Forms.Label
    Friend WithEvents lblNumero As System.Windows.Forms.Label
    Friend WithEvents lblSubTitulo As System.Windows.Forms.Label
    ''' <summary>
    ''' frAcciones is a GroupBox rather than a Panel, so it draws a captioned frame and has no
    ''' AutoScroll. Its child controls follow its Visible and Enabled in the same way as a Panel's.
    ''' </summary>
    Friend WithEvents frAcciones As System.Windows.Forms.GroupBox
    Friend WithEvents cmdMovimientos As System.Windows.Forms.Button
    Friend WithEvents cmdEnviar As System.Windows.Forms.Button
    Friend WithEvents cmdImprimir As System.Windows.Forms.Button
    Friend WithEvents cmdEliminar As System.Windows.Forms.Button
    Friend WithEvents cmdModificar As System.Windows.Forms.Button
    ''' <summary>
    ''' Grid columns declared as fields can be reached by name rather than by position in the
    ''' Columns collection.
    ''' </summary>
    Friend WithEvents Observacion As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' num_pago and num_Abono are text columns, so a cell shows its value through its ToString
    ''' form. When the cells hold strings, sorting by the header compares them as text, so "10"
    ''' sorts before "9".
    ''' </summary>
    Friend WithEvents num_pago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents num_Abono As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblTotalSaldo As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblNumFacturaCobro As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblNumFilas As System.Windows.Forms.Label
    Friend WithEvents lblInfoUltimas As System.Windows.Forms.Label
    ''' <summary>
    ''' gridVentas, gridRegistroAlbaranes and gridPagos are separate DataGridView instances, so
    ''' selection, CurrentCell and sort order on one never affect the others. iFilaActual and
    ''' iColumnaActual are single fields, so a value stored there does not record which grid it came
    ''' from.
    ''' </summary>
    Friend WithEvents gridVentas As System.Windows.Forms.DataGridView
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents cmdAbreFiltros As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents cmdBuscarNumero As System.Windows.Forms.Button
    Friend WithEvents cmdDevueltos As System.Windows.Forms.Button
    Friend WithEvents cmdParciales As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtTotalDevuelto As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' Showing a Double total in one of these TextBoxes means converting it to text, and the
    ''' current culture decides the separators. For 1234.5, ToString("N2") gives "1,234.50" under
    ''' en-US and "1.234,50" under es-ES.
    ''' </summary>
    Friend WithEvents txtTotalPendiente As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtTotalPagado As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtTotalParcial As System.Windows.Forms.TextBox
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Clicking an image column raises the grid's CellClick and CellContentClick with the column's
    ''' Index in e.ColumnIndex. Comparing e.ColumnIndex with DataGridViewImageColumn2.Index keeps
    ''' working after columns are inserted before it, which a literal number does not.
    ''' </summary>
    Friend WithEvents DataGridViewImageColumn2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' When no item is chosen, cbFormasPago.SelectedIndex is -1 and SelectedItem is Nothing.
    ''' Reading a member of the selection without checking for this first raises
    ''' NullReferenceException.
    ''' </summary>
    Friend WithEvents cbFormasPago As System.Windows.Forms.ComboBox
    Friend WithEvents cmdPagados As System.Windows.Forms.Button
    Friend WithEvents cmdPendientes As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdBuscar As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtBuscaCliente As System.Windows.Forms.TextBox
    Friend WithEvents NomEmpleado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents frFiltros As System.Windows.Forms.Panel
    ''' <summary>
    ''' txtNumFactura holds text. CLng("12a") raises InvalidCastException, while
    ''' Long.TryParse("12a", n) returns False and sets n to 0. CLng("12") gives 12, which fits a
    ''' Long such as lNumeroVenta.
    ''' </summary>
    Friend WithEvents txtNumFactura As System.Windows.Forms.TextBox
    Friend WithEvents codFPagoGrid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents frFechas As System.Windows.Forms.Panel
    Friend WithEvents cmdXFechas As System.Windows.Forms.Button
    Friend WithEvents cmdSinFechas As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' DateTimePicker.Value carries a time of day as well as a date. If dtpHasta.Value is 10:30 on
    ''' a given day, a row stamped 18:00 on that same day is greater than it. Comparing the .Date
    ''' parts of both pickers covers whole days.
    ''' </summary>
    Friend WithEvents dtpDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdAceptarFecha As System.Windows.Forms.Button
    ''' <summary>
    ''' The pickers do not stop dtpHasta from being set earlier than dtpDesde. Each control enforces
    ''' only its own MinDate and MaxDate, and assigning a Value outside them raises
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents dtpHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents frTalleres As System.Windows.Forms.Panel
    Friend WithEvents cmdConvertirOTAFactura As System.Windows.Forms.Button
    Friend WithEvents btnEnviarTalleres As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    ''' <summary>
    ''' dpDesdeTalleres and dpHastaTalleres are a second, independent pair of pickers. Changing
    ''' dtpDesde or dtpHasta leaves their Values untouched, so the two date ranges can differ at the
    ''' same moment.
    ''' </summary>
    Friend WithEvents dpDesdeTalleres As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents dpHastaTalleres As System.Windows.Forms.DateTimePicker
    Friend WithEvents frRegistroAlbaranes As System.Windows.Forms.Panel
    Friend WithEvents btnRegresar As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents gridRegistroAlbaranes As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewImageColumn3 As System.Windows.Forms.DataGridViewImageColumn
    ''' <summary>
    ''' frPagos, frEliminarPago and frEliminacionFactura are Panels. When siblings overlap, the one
    ''' at index 0 of the parent's Controls collection draws on top, and BringToFront moves a panel
    ''' to that index.
    ''' </summary>
    Friend WithEvents frPagos As System.Windows.Forms.Panel
    Friend WithEvents frEliminarPago As System.Windows.Forms.Panel
    Friend WithEvents frEliminacionFactura As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents lblInfoSaldo As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents gridPagos As System.Windows.Forms.DataGridView
    Friend WithEvents borrar As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Historial As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents NroMovimiento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fechapago As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A cell's Value is typed Object. When two of these cells hold strings, VB's + concatenates
    ''' them, so "10" + "5" gives "105". Converting each value with CDbl first gives 15.
    ''' </summary>
    Friend WithEvents Debe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Haber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Saldo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents importePago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Devolucion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Deuda As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PagoXDevolucion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Forma_Pago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ModificarFPago As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents cmdBuscarCif As System.Windows.Forms.Button
    Friend WithEvents cmbBuscarMatric As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtBuscarMatr As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtBuscarCif As System.Windows.Forms.TextBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtBuscaMatr2 As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtBuscaCif2 As System.Windows.Forms.TextBox
    Friend WithEvents cmdImprimirGridVentas As System.Windows.Forms.Button
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents numero As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumAbono As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Forma As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cif As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents datoscliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Matricula As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents emailCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents total As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FormaPago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Empleado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents estado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FacturaTicket As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Modificar, Eliminar and Reparar are image columns, whose SortMode defaults to NotSortable.
    ''' Clicking their headers therefore does not sort, unlike the text columns, which default to
    ''' Automatic.
    ''' </summary>
    Friend WithEvents Modificar As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Eliminar As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Reparar As System.Windows.Forms.DataGridViewImageColumn

    ''' <summary>
    ''' A DataTable keeps a row removed with Row.Delete() in RowState Deleted until AcceptChanges is
    ''' called. Reading a field of that row meanwhile raises DeletedRowInaccessibleException.
    ''' </summary>
    Dim dtVentas As System.Data.DataTable
    ''' <summary>
    ''' Suppose the form this field points at was shown with Show and then closed. It is then
    ''' disposed, but the field keeps the disposed object until it is set to Nothing, and calling
    ''' Show on it again raises ObjectDisposedException.
    ''' </summary>
    Dim frmEsperaCarga As Utilidades.frmEspera
    ''' <summary>
    ''' Point is a value type, so assigning it copies the coordinates. Its default is (0, 0).
    ''' </summary>
    Dim puntoRaton As System.Drawing.Point
    ''' <summary>
    ''' Both start at 0, which is also a valid DataGridView row and column index, so a 0 here does
    ''' not by itself mean that nothing has been picked.
    ''' </summary>
    Dim iFilaActual As Integer
    Dim iColumnaActual As Integer
    ''' <summary>
    ''' lNumeroVenta is a 64-bit Long. Narrowing it with CInt raises OverflowException above
    ''' 2,147,483,647; for example, CInt(3000000000L) fails.
    ''' </summary>
    Dim lNumeroVenta As Long
    ''' <summary>
    ''' Comparing sTipoDocumento or sSerieDocumento with = follows Option Compare, which defaults to
    ''' Binary. Under that default, "A" and "a" are different values.
    ''' </summary>
    Dim sTipoDocumento As String
    Dim sSerieDocumento As String
    ''' <summary>
    ''' Unlike the Dim fields around it, this is Friend, so code elsewhere in the same assembly can
    ''' read and write it. Renaming it or changing its type affects those callers too.
    ''' </summary>
    Friend lCodigoCliente As Long
    ''' <summary>
    ''' When a BindingSource wraps a DataTable, its Filter uses DataColumn expression syntax, with
    ''' text in single quotes and an embedded quote doubled, so it's becomes 'it''s'. With an empty
    ''' list, Position is -1 and Current is Nothing.
    ''' </summary>
    Dim bsVentas As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' lNumeroMovimiento starts at 0 like the other Long fields, and these declarations give 0 no
    ''' separate meaning. Code that reads it cannot tell an unset value from an assigned 0.
    ''' </summary>
    Dim lNumeroMovimiento As Long
    Dim bModificando As Boolean
    ''' <summary>
    ''' These four Double totals start at 0 with each new instance. Values held by one form instance
    ''' are not seen by another, unlike the Shared frmHist.
    ''' </summary>
    Dim dTotalParcial As Double
    ''' <summary>
    ''' Double holds decimal amounts in binary, so 0.1 + 0.2 gives 0.30000000000000004. An equality
    ''' test such as pending = 0 can therefore be False even when the amounts cancel on paper, and
    ''' Math.Round(x, 2) brings the value back to two decimals.
    ''' </summary>
    Dim dTotalPagado As Double
    Dim dTotalPendiente As Double
    Dim dTotalDevuelto As Double
    ''' <summary>
    ''' Like the other flags, bFiltrando is per instance and starts False. Once set, it keeps its
    ''' value until code assigns it again, including after an exception leaves the method that set
    ''' it.
    ''' </summary>
    Dim bFiltrando As Boolean
End Class
