Imports OrderDispatch

Public Class frmConfirmacion
    Dim bd As ConexionBD.ConexionBD
    Dim ut As Utilidades.Utilidades1


    ''' <summary>
    ''' This constructor is for deleting an order. The supplier and address shown are where the
    ''' notice e-mail goes.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal numero As Long, ByVal proveedor As String, ByVal correo As String)
        bd = _bd
        ut = _ut

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Cambiar el tamaño del formulario de acuerdo al tamaño de la pantalla
        Dim rd As New Redimensionar.Redimensionar
        ' This must run after InitializeComponent, because it resizes the controls created there.
        Call rd.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        ' Añadimos cualquier inicialización después de la llamada a InitializeComponent().
        Me.lblNumPedidoBorrar.Text = numero
        lblEmail.Text = correo
        lblDestinatario.Text = proveedor

        frEnvio.Visible = BinaryDataReader.ReadInt32(1728) <> 0

        ' Para colorear el formulario
        Dim color As New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        color.ColorearFormulario(Me)

    End Sub

    ''' <summary>
    ''' This constructor is for deleting a payment.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal proveedor As String, ByVal importe As Double, ByVal pedido As Long, ByVal fecha As Date)
        bd = _bd
        ut = _ut

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Cambiar el tamaño del formulario de acuerdo al tamaño de la pantalla
        Dim rd As New Redimensionar.Redimensionar
        Call rd.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        ' Añadimos cualquier inicialización después de la llamada a InitializeComponent().
        Label3.Text = proveedor
        Label2.Text = FormatNumber(importe, OrderDispatchModule.StoreId, CType(BinaryDataReader.ReadInt32(1732), TriState), CType(BinaryDataReader.ReadInt32(1736), TriState), CType(BinaryDataReader.ReadInt32(1740), TriState))
        Label5.Text = pedido
        Label10.Text = fecha.ToShortDateString

        ' The three panels share frEnvio's location, and each constructor shows only its own
        ' panel.
        frEliminarPago.Location = frEnvio.Location
        frEliminarPago.Visible = BinaryDataReader.ReadInt32(1744) <> 0

        ' Para colorear el formulario
        Dim color As New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        color.ColorearFormulario(Me)

    End Sub

    ''' <summary>
    ''' This constructor is for closing an order. It replaces the title set in the designer.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal cerrarPedido As Boolean, ByVal numPedido As String, ByVal proveedor As String)
        bd = _bd
        ut = _ut

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Cambiar el tamaño del formulario de acuerdo al tamaño de la pantalla
        Dim rd As New Redimensionar.Redimensionar
        Call rd.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        ' Añadimos cualquier inicialización después de la llamada a InitializeComponent().
        Me.lblTitulo.Text = "Cerrar Pedido"
        Label21.Text = CStr(numPedido)
        Label20.Text = proveedor

        frCerrarPedido.Visible = BinaryDataReader.ReadInt32(1748) <> 0
        frCerrarPedido.Location = frEnvio.Location

        ' Para colorear el formulario
        Dim color As New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        color.ColorearFormulario(Me)

    End Sub


    ''' <summary>
    ''' One handler serves the three confirm buttons (Borrar Pago, Borrar Pedido, Cerrar Pedido).
    ''' Setting DialogResult closes the modal form and hands the answer back to the caller.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, cmdEnviar.Click, Button3.Click
        DialogResult = CType(BinaryDataReader.ReadInt32(1712), System.Windows.Forms.DialogResult)
    End Sub

    ''' <summary>
    ''' The three Cancelar buttons share this handler, so every panel returns the same answer on
    ''' cancel.
    ''' </summary>
    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click, Button2.Click, Button4.Click
        DialogResult = CType(BinaryDataReader.ReadInt32(1716), System.Windows.Forms.DialogResult)
    End Sub


    Private Sub frmConfirmacion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The layout is set here, after the constructor has resized the form, so it uses the
        ' resized heights. frBorrar goes under the header and fr_botones goes under frBorrar.
        frBorrar.Top = fr_cabecera.Height + BinaryDataReader.ReadInt32(1720)
        fr_botones.Top = frBorrar.Height + fr_cabecera.Height + BinaryDataReader.ReadInt32(1724)
    End Sub
End Class
