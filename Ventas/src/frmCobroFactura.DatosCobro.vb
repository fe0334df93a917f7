''' <summary>
''' The collection of an invoice: the names its payment code (frmCobroFactura.AceptarPago) reads the invoice,
''' the amount and the payment method under, set from the constructor's values when the form loads.
''' </summary>
Partial Public Class frmCobroFactura

    ' The till terminal the payment is taken at.
    Private terminal As String

    Private BDatos As ConexionBD.ConexionBD
    Private intVenta As Long
    Private tpvTipoDoc As String
    Private formaPago As String
    Private EsProfesional As Boolean
    Private EsReparacion As Boolean
    Private bloquearCobro As Boolean
    Private tpvContinuar As Boolean = True
    ' The document a refund is set against, when it is not the one collected.
    Private pagaParaFact As Long
    ' What had been paid of the debt before, by method.
    Private Import_Pagado_Ant As Double
    Private Import_Tarjeta_Ant As Double
    Private Import_TarjetaMix_Ant As Double
    Private Import_EfectMix_Ant As Double

    Private Const TipoDocFactura As String = "FACTURA"
    Private Const TipoDocTicket As String = "TICKET"
    Private Const TipoDocFacRapida As String = "FACTURA RAPIDA"
    Private Const TipoDocFacVenta As String = "FACTURA VENTA"
    Private Const TipoDocIngVenta As String = "INGRESO VENTA"
    Private Const TipoDocFactRapida As String = "FACTURA RAPIDA"
    Private Const FPagoEfectivo As String = "EFECTIVO"
    Private Const FPagoTarjeta As String = "TARJETA"
    Private Const FPagoMixto As String = "MIXTO"
    Private Const FPagoEfectMixto As String = "EFECTIVO MIXTO"
    Private Const FPagoAplazadoId As String = "APLAZADO"
    ' Choosing to invoice the pending sale paid: not chosen unless a document is picked.
    Private Const PagaFacturaSelecc As Long = -1
    Private Const NomTablaCobroFact As String = "CobrosFacturas"
    Private Const FormatFechaSql As String = "yyyy-MM-dd"

    Private Sub frmCobroFactura_Load(sender As Object, e As EventArgs) Handles Me.Load
        BDatos = _bd : _CBD = _bd
        UtilidadesVarias = _ut
        intVenta = _numFactura
        tpvTipoDoc = _tipoVenta
        EsReparacion = _tipoVenta = "REPARACION"
        Principal.usuarioActivo = Principal.empAcceso
        formaPago = FPagoEfectivo
        lblNomFPago.Text = "Efectivo"
        lblNomFPago.Tag = formaPago
        ' What has been paid of the document already is taken off the debt shown.
        Import_Pagado_Ant = Principal.ImporteCobrado(_bd, _numFactura)
        txtDeuda.Text = FormatNumber(CDbl(txtTotalDeuda.Text) - Import_Pagado_Ant, Principal.numDecimales, TriState.UseDefault, TriState.False, TriState.False)
        txtImporte.Text = txtDeuda.Text
        Dim cliente As DataTable = Principal.ConsultaSQL(_bd, "SELECT nombre, cif, direccion, poblacion, provincia, telefono, Email FROM Clientes WHERE codigo_cli = ?", _codCliente)
        If cliente.Rows.Count > 0 Then
            lblNomCliente.Text = "" & cliente.Rows(0)("nombre").ToString()
            lblCif.Text = "" & cliente.Rows(0)("cif").ToString()
            lblDirFact.Text = "" & cliente.Rows(0)("direccion").ToString()
            lblPobFact.Text = "" & cliente.Rows(0)("poblacion").ToString()
            lblProvFact.Text = "" & cliente.Rows(0)("provincia").ToString()
            lblTelefono.Text = "" & cliente.Rows(0)("telefono").ToString()
            lblEmail.Text = "" & cliente.Rows(0)("Email").ToString()
        End If
        lblNumFacturaCobro.Text = CStr(_numFactura)
    End Sub

    Private Sub frmCobroFactura_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtImporte.Focus()
    End Sub

    ''' <summary>A payment goes ahead with an amount above zero.</summary>
    Private Function ParaOrdenTrabajo() As Boolean
        If Not IsNumeric(txtImporte.Text) OrElse CDbl(txtImporte.Text) <= 0 Then
            MsgBox("El importe a cobrar no es válido.", MsgBoxStyle.Exclamation, "Cobro")
            Return False
        End If
        Return True
    End Function

    ' The sister payment code (frmAccionesGuardar) passes 0 where this one passes FNula; a null number
    ' and a null date are the program's own (#1/1/1900# stands for no date).
    Private Const FNula As Integer = 0
    Private Const NumNulo As Long = 0
    Private ReadOnly FechaNula As Date = #1/1/1900#
    ' The vouchers' colour and the customer some databases start the collection on (set by the
    ' constructor; nothing else reads them).
    Private _colorVale As String = ""
    Private estructCliente As Boolean
    Private NombreClienteCodigo As String = ""
    Private ClienteSeleccionado As String = ""

    ''' <summary>The date of the sale collected (Principal.obtenerFecha_PresupuestoFactura reads it).</summary>
    Private Function obtenerFechaVenta(ByVal bd As ConexionBD.ConexionBD, ByVal numVenta As Long) As Date
        Return Principal.obtenerFecha_PresupuestoFactura(bd, numVenta, tpvTipoDoc)
    End Function

End Class
