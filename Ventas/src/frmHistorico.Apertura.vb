''' <summary>How the sales history is opened from the sales menus: tipo is the kind of document it lists.</summary>
Partial Public Class frmHistorico

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal tipo As String, ByVal empleado As PermisosEmpleado.PermisosEmpleado,
                   ByVal consultas As Boolean, ByVal completo As Boolean)
        InitializeComponent()
        ' The history's pieces read the connection and the utilities under these names.
        conexion = bd : conex = bd : Me.bd = bd : _conBD = bd : conexionBDLocal = bd : db = bd : cnn = bd
        util = ut : _Tablas = ut : Utilidades = ut
        tipoDocumento = tipo
    End Sub

    Public Shared ReadOnly Property Instance(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal tipo As String, ByVal empleado As PermisosEmpleado.PermisosEmpleado,
                                             ByVal consultas As Boolean, ByVal completo As Boolean) As frmHistorico
        Get
            If instancia Is Nothing OrElse instancia.IsDisposed Then
                instancia = New frmHistorico(bd, ut, tipo, empleado, consultas, completo)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property

End Class

Partial Public Class frmHistorico
    ' The kinds of document (and their tables) the history works on.
    Private Const CLIENTES As String = "CLIENTES"
    Private Const VENTAS As String = "VENTAS"
    Private Const TICKETS As String = "TICKETS"
    Private Const TALLER As String = "TALLER"

    ' The column (and field) of a document's number and of its state, and the states the history works with.
    Private Const C_ID As String = "numVenta"
    Private Const C_ESTADO As String = "estado"
    Private Const BORRADOR As String = "borrador"
    Private Const COMPLETADO As String = "estado@COMPLETADO;"
    Private Const EsVentas As Boolean = False

    Private Sub frmHistorico_Load(sender As Object, e As EventArgs) Handles Me.Load
        cmdEstados.Items.Clear()
        cmdEstados.Items.AddRange(New Object() {Principal.ESTADO_PENDIENTE, Principal.ESTADO_COBRADA, Principal.ESTADO_FACTURADO})
        cbFormasPago.Items.Clear()
        For Each f As DataRow In Principal.ConsultaSQL(conexion, "SELECT DISTINCT formaPago FROM ventas WHERE formaPago IS NOT NULL").Rows
            cbFormasPago.Items.Add(f(0))
        Next
        Busca_Factura(False, False)
    End Sub

    ''' <summary>The filters chosen (customer, state, payment method or dates) are applied.</summary>
    Private Sub cmdAceptarFecha_Click(sender As Object, e As EventArgs) Handles cmdAceptarFecha.Click
        Busca_Factura(False, False)
    End Sub

    ''' <summary>
    ''' Lists the documents that meet the filters on screen: by number, or the credit notes, or by
    ''' customer, state, payment method and dates; and totals what is paid, pending and returned.
    ''' </summary>
    Private Sub Busca_Factura(ByVal porNumero As Boolean, ByVal devoluciones As Boolean)
        Dim sql As String = "SELECT numVenta, tipo, fecha, nomCliente, total, formaPago, nomEmpleado, estado, codCliente FROM ventas WHERE 1 = 1"
        Dim valores As New List(Of Object)
        If devoluciones Then
            sql &= " AND tipo = ?" : valores.Add(Principal.TIPO_ABONO)
        ElseIf porNumero Then
            sql &= " AND numVenta = ?" : valores.Add(CLng(Val(txtNumFactura.Text)))
        End If
        If txtBuscaCliente.Text <> "" Then sql &= " AND nomCliente LIKE ?" : valores.Add("%" & txtBuscaCliente.Text & "%")
        If estadoSeleccionado <> "" Then sql &= " AND estado = ?" : valores.Add(estadoSeleccionado)
        If cbFormasPago.Text <> "" Then sql &= " AND formaPago = ?" : valores.Add(cbFormasPago.Text)
        If "" & frFechas.Tag = "Fecha" Then
            sql &= " AND fecha >= ? AND fecha < ?"
            valores.Add(dtpDesde.Value.Date) : valores.Add(dtpHasta.Value.Date.AddDays(1))
        End If
        Dim pagado As Double = 0, pendiente As Double = 0, devuelto As Double = 0
        gridVentas.Rows.Clear()
        For Each v As DataRow In Principal.ConsultaSQL(conexion, sql & " ORDER BY fecha DESC, numVenta DESC", valores.ToArray()).Rows
            gridVentas.Rows.Add()
            With gridVentas.Rows(gridVentas.Rows.Count - 1)
                .Cells(C_ID).Value = v("numVenta")
                .Cells("Tipo").Value = v("tipo")
                .Cells("fecha").Value = v("fecha")
                .Cells("cliente").Value = v("nomCliente")
                .Cells("datoscliente").Value = v("codCliente")
                .Cells("total").Value = v("total")
                .Cells("FormaPago").Value = v("formaPago")
                .Cells("Empleado").Value = v("nomEmpleado")
                .Cells(C_ESTADO).Value = v("estado")
            End With
            Dim importe As Double = If(IsDBNull(v("total")), 0, CDbl(v("total")))
            If "" & v("tipo").ToString() = Principal.TIPO_ABONO Then
                devuelto += importe
            ElseIf "" & v("estado").ToString() = Principal.ESTADO_COBRADA Then
                pagado += importe
            ElseIf "" & v("estado").ToString() = Principal.ESTADO_PENDIENTE Then
                pendiente += importe
            End If
        Next
        lblNumFilas.Text = CStr(gridVentas.Rows.Count)
        txtTotalPagado.Text = FormatNumber(pagado, Principal.numDecimales)
        txtTotalPendiente.Text = FormatNumber(pendiente, Principal.numDecimales)
        txtTotalDevuelto.Text = FormatNumber(devuelto, Principal.numDecimales)
    End Sub

    ''' <summary>The document clicked is the one the actions (print, convert, delete) work on.</summary>
    Private Sub gridVentas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridVentas.CellClick
        If e.RowIndex < 0 Then Return
        Dim fila As DataGridViewRow = gridVentas.Rows(e.RowIndex)
        idServicio = CLng(fila.Cells(C_ID).Value)
        idCliente = If(IsDBNull(fila.Cells("datoscliente").Value) OrElse fila.Cells("datoscliente").Value Is Nothing, 0, CLng(fila.Cells("datoscliente").Value))
        nombreCliente = "" & fila.Cells("cliente").Value
        lblNumero.Text = CStr(idServicio)
        lblCliente.Text = nombreCliente
        lblImporte.Text = "" & fila.Cells("total").Value
        lblFecha.Text = "" & fila.Cells("fecha").Value
    End Sub

    ' The question before deleting a document.
    Private Const msgBorrarFactura As String = "¿Desea borrar el documento seleccionado?"
    Private Const msgCaption As String = "Borrar"

    ''' <summary>
    ''' Deletes the sales document with its lines and payments; gives in numFact the number of the
    ''' document deleted, which the e-invoicing steps after it report.
    ''' </summary>
    Private Function BorrarVenta(ByVal estado As String, ByVal idVenta As Long, ByRef numFact As Long) As Boolean
        If Principal.EjecutarSQL(conexionBDLocal, "DELETE FROM ventas WHERE numVenta = ?", idVenta) <> 1 Then Return False
        Principal.EjecutarSQL(conexionBDLocal, "DELETE FROM DetallesVentas WHERE numVenta = ?", idVenta)
        Principal.EjecutarSQL(conexionBDLocal, "DELETE FROM MovimientosVentas WHERE numVenta = ?", idVenta)
        numFact = idVenta
        Return True
    End Function

    ''' <summary>Prints the document double-clicked, as the print button does.</summary>
    Private Sub ImprimirFactura(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Global.Utilidades.Utilidades1, ByVal tipo As String, ByVal numero As Long,
                                ByVal cliente As String, ByVal codCliente As Long)
        Dim informe As New ImpresionVentas.MostrarReport(bd, tipo, numero)
    End Sub

End Class
