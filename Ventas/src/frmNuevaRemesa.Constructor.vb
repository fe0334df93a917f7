''' <summary>How a new remittance is opened from the sales menus: tipo names the invoices it collects.</summary>
Partial Public Class frmNuevaRemesa

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal empleado As PermisosEmpleado.PermisosEmpleado, ByVal tipo As String)
        InitializeComponent()
        conexion = bd : _BD = bd
        util = ut : _Utilidades = ut
        FacturasNombreTabla = tipo
    End Sub

    Public Shared ReadOnly Property Instance(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal empleado As PermisosEmpleado.PermisosEmpleado, ByVal tipo As String) As frmNuevaRemesa
        Get
            If instancia Is Nothing OrElse instancia.IsDisposed Then
                instancia = New frmNuevaRemesa(bd, ut, empleado, tipo)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property

    ' Where the sales invoices are (the remittance of a purchases' table numbers its receipts COM).
    Private Const TABLA_BBDD_VENTAS_FACTURAS As String = "ventas"
    Private Const DECIMALES_WS As Integer = 2

    ''' <summary>The invoices still to collect, each with what is pending of it.</summary>
    Private Sub frmNuevaRemesa_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtTotal.Text = FormatNumber(0, DECIMALES_WS, TriState.True, TriState.False, TriState.False)
        gridVentas.Rows.Clear()
        For Each v As DataRow In Principal.ConsultaSQL(_BD, "SELECT numVenta, codCliente, nomCliente, fecha, total, formaPago FROM ventas WHERE tipo = ? AND estado = ? ORDER BY fecha, numVenta",
                                                       Principal.TIPO_FACTURA, Principal.ESTADO_PENDIENTE).Rows
            gridVentas.Rows.Add()
            With gridVentas.Rows(gridVentas.Rows.Count - 1)
                .Cells("Serie").Value = v("numVenta")
                .Cells("id").Value = v("numVenta")
                .Cells("CodigoCliente").Value = "" & v("codCliente").ToString()
                .Cells("cliente").Value = v("nomCliente")
                .Cells("Fecha").Value = v("fecha")
                .Cells("FechaVto").Value = v("fecha")
                .Cells("ModoPago").Value = v("formaPago")
                .Cells("Total").Value = v("total")
                .Cells("PendienteFactura").Value = CDbl(v("total")) - Principal.ImporteCobrado(_BD, CLng(v("numVenta")))
                .Cells("Vehiculo").Value = ""
            End With
        Next
    End Sub

    ''' <summary>The invoice clicked is the one a receipt is asked for, for what is pending of it.</summary>
    Private Sub gridVentas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridVentas.CellClick
        If e.RowIndex < 0 Then Return
        filaAct = gridVentas.Rows(e.RowIndex)
        lblPendiente.Text = CStr(filaAct.Cells("PendienteFactura").Value)
        txtImporteCobrar.Text = lblPendiente.Text
        frGrid.Enabled = False
        Panel2.Enabled = False
        frImporteRecibo.Visible = True
    End Sub

End Class
