' Exposes the result of a payment (method name, amount handed over, total, change) and invoice
' printing options as properties, and fills a touch panel with payment-method buttons.
' LoadPaymentMethods reads active methods whose parent id is 0 from the database, wraps each in an
' ObjetoPanel wired to BCobrarTactil_Click, and passes the list to panelFormasPago.
Imports PanelTactil

Partial Public Class frmCobrar
    Inherits System.Windows.Forms.Form

    Public Property ImprimirFactura As Boolean
    Public Property NumFacturaCobrada As Long
    Public Property TamañoFactura As String

    Public ReadOnly Property FormaPago As String
        Get
            FormaPago = _paymentMethodName
        End Get
    End Property

    Public ReadOnly Property Entrega As Double
        Get
            Entrega = _entregaCobrada
        End Get
    End Property

    Public ReadOnly Property Total As Double
        Get
            Total = _totalCobrado
        End Get
    End Property

    Public ReadOnly Property Devolucion As Double
        Get
            Devolucion = _devolucion
        End Get
    End Property

    Private Sub HandleCloseRequest(sender As System.Object, e As System.EventArgs) Handles cmdSalirCobrar.Click
        ' Setting Cancel before closing tells the caller that no payment was completed.
        DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub

    Private Sub LoadPaymentMethods()
        Dim listaObjetos As New List(Of Object)
        Dim i, color As Integer
        Dim cadenaFormaPago As String = "SELECT * FROM FormasPago WHERE Activo=-1 AND IdFormaPagoPadre = 0 ORDER BY IdFormaPago"
        Dim colorTitulo As Drawing.Color

        i = 0
        'Ponemos las formas de pago en el panel
        Dim res As OleDb.OleDbDataReader = ConsultaBD(cadenaFormaPago)
        ' Starting at 7 gives the first button 7 Mod 8 = 7, the second 8 Mod 8 = 0, then 1, 2 and
        ' so on, cycling through color indices 0 to 7.
        color = 7
        Dim objFormaPago As ObjetoPanel
        While res.Read
            color = color Mod 8
            colorTitulo = numeroColor(color)
            objFormaPago = New ObjetoPanel(res("IdFormaPago").ToString, res("FormaPago").ToString, "",
                                               imagenDecoradoBoton,
                                               colorTitulo, colorTitulo, "", CBool(res("AccionEspecial")))
            AddHandler objFormaPago.ClickBoton, AddressOf BCobrarTactil_Click
            listaObjetos.Add(objFormaPago)
            i = i + 1
            color = color + 1
        End While
        ' The reader is closed once all rows are read, before the panel is filled.
        res.Close()
        panelFormasPago.MostrarLista(listaObjetos)
    End Sub
End Class
