' Dialog that shows one customer's stored details so the user can fill in whatever is missing
' before continuing. The constructor keeps the customer code, then builds, colours, scales and
' places the form. On load, the text boxes are filled from the stored record. Accepting writes all
' five fields back to the Clientes row only when none is empty and closes with OK, while
' cancelling closes with Cancel, so the caller branches on DialogResult.
Imports ConexionBD
Public Class frmAvisoClienteIncompleto
    'Aviso de faltan datos cliente
    Dim codCliente As Int64

    ''' <summary>
    ''' The code is stored before lanzarPrincipal runs, and Load reads it later to fetch the record.
    ''' </summary>
    Public Sub New(ByVal posicion As Point, ByVal tamaño As Size, ByVal _codCliente As Int64)

        Me.codCliente = _codCliente

        'Redimensionar tamaño pantalla-----------------------
        lanzarPrincipal(tamaño, posicion)

    End Sub

    ''' <summary>
    ''' Controls exist only after InitializeComponent, so colouring and resizing must come after it.
    ''' </summary>
    Public Sub lanzarPrincipal(ByVal tamaño As Drawing.Size, ByVal posicion As Drawing.Point)

        InitializeComponent()

        ' Inicializamos el color segun el color corporativo
        Principal.ColorPrincipal.ColorearFormulario(Me)

        'Redimensionar tamaño pantalla-----------------------
        Principal.Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)
        ' Position is set after scaling, using the caller's screen coordinates.
        Me.Top = posicion.Y
        Me.Left = posicion.X
        'Redimensionar tamaño pantalla-----------------------


    End Sub

    Private Sub frmAvisoClienteIncompleto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Color
        Me.BackColor = Principal.ColorPrincipal.ObtenerColor_Barras

        RellenarCliente()
    End Sub
    Private Sub RellenarCliente()
        'Recupera los datos del cliente actual y lo rellena en la pantalla para su corrección/reedición
        Dim Nombre As String = ""
        Dim Apellido As String = ""
        Dim Nif As String = ""
        Dim CPostal As String = ""
        Dim Direccion As String = ""

        ' The name is the return value, and the other four values come back through the locals
        ' passed in.
        Nombre = Principal.recuperar_Datos_del_Cliente(Principal.BD, Me.codCliente, Apellido, Nif, CPostal, Direccion)

        txtnombre.Text = Nombre
        txtapellidos.Text = Apellido
        txtNIF.Text = Nif
        txtCP.Text = CPostal
        txtDireccion.Text = Direccion

    End Sub
    Private Sub cmdAplicaTRegalo_Click(sender As Object, e As EventArgs) Handles cmdAplicaTRegalo.Click

        'Si rellenó todos, lo guarda y actualiza BBDD
        If (txtnombre.Text.Length > 0 And txtapellidos.Text.Length > 0 And txtNIF.Text.Length > 0 And txtCP.Text.Length > 0 And txtDireccion.Text.Length > 0) Then
            'Actualiza el cliente en BD
            Dim Sql As String = ""
            ' Doubling each single quote keeps an input such as O'Neill inside the SQL string
            ' literal.
            Sql = Sql & "nombre = '" & txtnombre.Text.Replace("'", "''") & "', "
            Sql = Sql & "apellidos = '" & txtapellidos.Text.Replace("'", "''") & "', "
            Sql = Sql & "nif = '" & txtNIF.Text.Replace("'", "''") & "', "
            Sql = Sql & "direccion = '" & txtDireccion.Text.Replace("'", "''") & "', "
            Sql = Sql & "CPostal = '" & txtCP.Text.Replace("'", "''") & "', "

            ' Only the row whose cod_cliente equals the constructor's code is updated.
            Dim ret As Integer = Principal.BD.Update_BD_Local("Clientes", Sql, "cod_cliente = " & Me.codCliente)

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()


        Else
            ' The form stays open so the user can complete the missing fields.
            MsgBox("Para poder continuar, debe completar todos los datos", MsgBoxStyle.Information, "Complete datos obligatorios")
        End If

    End Sub

    Private Sub cmdCancelaTRegalo_Click(sender As Object, e As EventArgs) Handles cmdCancelaTRegalo.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only txtnombre uses this highlight-and-select-all on focus.
    ''' </summary>
    Private Sub txtnombre_GotFocus(sender As Object, e As EventArgs) Handles txtnombre.GotFocus
        sender.backColor = Principal.ColorPrincipal.ObtenerColor_Foco
        sender.SelectAll()
    End Sub

    Private Sub txtnombre_LostFocus(sender As Object, e As EventArgs) Handles txtnombre.LostFocus
        sender.backColor = Principal.ColorPrincipal.ObtenercolorTextBox

    End Sub
End Class
