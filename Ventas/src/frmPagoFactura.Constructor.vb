''' <summary>How the pending and paid invoices screen is opened from the sales menus.</summary>
Partial Public Class frmPagoFactura

    ''' <summary>
    ''' Stores the connection, utilities, paid-invoices flag and filter text in the form's fields,
    ''' and shows the given caption in lblTitulo.
    ''' </summary>
    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal pagadas As Boolean, ByVal titulo As String,
                   ByVal tipo As String, ByVal empleado As PermisosEmpleado.PermisosEmpleado)
        InitializeComponent()
        cnn = bd
        band = ut
        mostrarPagadas = pagadas
        textoFiltro = tipo
        lblTitulo.Text = titulo
    End Sub

    Public Shared ReadOnly Property Instance(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal pagadas As Boolean, ByVal titulo As String,
                                             ByVal tipo As String, ByVal empleado As PermisosEmpleado.PermisosEmpleado) As frmPagoFactura
        Get
            ' The form is built again only when none exists or the last one was disposed.
            ' Otherwise the open form is just activated, and the new paid flag, caption and filter
            ' are ignored.
            If objeto Is Nothing OrElse objeto.IsDisposed Then
                objeto = New frmPagoFactura(bd, ut, pagadas, titulo, tipo, empleado)
            Else
                objeto.Activate()
            End If
            Return objeto
        End Get
    End Property

End Class
