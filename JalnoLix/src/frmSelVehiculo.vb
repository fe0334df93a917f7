''' <summary>
''' Shows the vehicles registered to one client in a grid and hands the user's choice back through
''' the dialog result and FilaVehiculo. The constructor titles the form from the sale type and
''' colors it, and the grid is filled on load and again after a new vehicle is added. Clicking a
''' data row stores its index and closes with OK. The print-order button closes with OK and
''' FilaVehiculo -1, and the other button closes with Cancel.
''' </summary>
Public Class frmSelVehiculo

    Dim bd As ConexionBD.ConexionBD
    Dim idAviso As Long
    Dim codusuario As String
    Dim numero_serie As Single
    Dim CodCliente As Long
    Dim total_recepcionado As Double
    Dim TipoVenta As String
    Dim ut As Utilidades.Utilidades1
    Public Property FilaVehiculo As Long = -1


    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _tipoVenta As String, _codCliente As Long)
        bd = _bd
        ut = _ut
        TipoVenta = _tipoVenta
        CodCliente = _codCliente
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        If TipoVenta = "Nuevo" Then
            lblTitulo.Text = "NUEVO VEHICULO"
        ElseIf TipoVenta = "Repersonalizar" Then
            lblTitulo.Text = "CAMBIO COLOR"
        ElseIf TipoVenta = "AgregarExtra" Then
            lblTitulo.Text = "REPARACION"
        ElseIf TipoVenta = "SatipolNuevo" Then
            lblTitulo.Text = "VENTA VEHICULO USADO"
        ElseIf TipoVenta = "SatipolUsado" Then
            lblTitulo.Text = "REPASO TALLER"
        End If

        If bd.conexion.ConnectionString.Contains("EMPRESAUNO") Then
        ElseIf UCase(bd.conexion.ConnectionString).Contains("EMPRESADOS") Then
        End If


        Dim coloreador As New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        coloreador.ColorearFormulario(Me)
    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Reservado()
    End Sub

    Private Sub frmAlbaranEC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarDatosVehiculo()
    End Sub

    Private Sub btnNuevoVehiculo_Click(sender As Object, e As EventArgs) Handles btnNuevoVehiculo.Click
        ' Dropped while the vehicle dialog is open so this form does not cover it, and restored
        ' once that dialog closes.
        TopMost = False

        Dim frm As Vehiculos.frmPrincipal
        frm = Vehiculos.frmPrincipal.Instance(bd, ut, CInt(CodCliente), False)
        Dim result As DialogResult = frm.ShowDialog()
        ' Reloaded whatever the dialog returned, so a vehicle added there appears in the grid.
        CargarDatosVehiculo()
        TopMost = True

    End Sub

    Sub CargarDatosVehiculo()
        ' The inner join on modelos drops vehicles whose model has no match, while the left join
        ' keeps vehicles whose brand is missing.
        Dim consulta As String = "SELECT Vehiculos.codigo as codigovehiculo,Vehiculos.matricula,marcas.Nombre as nommarca ,modelos.Nombre as nommodelo from vehiculos inner join modelos on modelos.Codigo = Vehiculos.modelo left join marcas on modelos.codigoMarca = marcas.Codigo where cliente = " & CodCliente
        Dim DT As DataTable

        DT = bd.ConsultaBD_DataTable(consulta)
        gridVehiculos.DataSource = DT

    End Sub

    Private Sub gridVehiculos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridVehiculos.CellClick
        ' Header cells report row index -1, so clicks on them are ignored.
        If e.RowIndex > -1 Then
            FilaVehiculo = e.RowIndex
            DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnImprimirOrdenTrabajo_Click(sender As Object, e As EventArgs) Handles btnImprimirOrdenTrabajo.Click
        FilaVehiculo = -1
        DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
