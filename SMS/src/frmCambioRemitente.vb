' A window for viewing and replacing the sender name and phone number stored in the local
' ConfigRemitente table. Instance keeps a single shared form. The constructor stores the
' connection and utilities, and lanzarPrincipal then colours, resizes and places the form. On
' Load, the stored values fill the text boxes. Accept writes the new values back. Both Accept and
' Exit clear the shared slot, so the next request builds a new form.
Imports Redimensionar.Redimensionar
Imports Utilidades.Utilidades1
Public Class frmCambioRemitente
    Dim miRedimensionador As New Redimensionar.Redimensionar
    Dim old_size_x As Double
    Dim old_size_y As Double
    Dim _conexionBD As ConexionBD.ConexionBD
    Dim colores As Redimensionar.Colorear
    Dim _utilidades As Utilidades.Utilidades1
    ''' <summary>
    ''' Holds the single open form; Nothing means a new one must be built.
    ''' </summary>
    Private Shared _instance As frmCambioRemitente
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD,
                                             ByVal _ut As Utilidades.Utilidades1,
                                             ByVal posicion As Point, ByVal tamaño As Size) As frmCambioRemitente
        Get
            ' Only the first request uses the arguments; later requests just bring the existing
            ' form to the front.
            If frmCambioRemitente._instance Is Nothing Then
                frmCambioRemitente._instance = New frmCambioRemitente(_bd, _ut, posicion, tamaño)
            Else
                frmCambioRemitente._instance.Activate()
            End If
            Return frmCambioRemitente._instance
        End Get
    End Property

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD,
                   ByVal _ut As Utilidades.Utilidades1,
                   ByVal posicion As Point, ByVal tamaño As Size)
        Me._conexionBD = _bd
        Me._utilidades = _ut
        ' Store both dependencies before this call, because lanzarPrincipal reads _conexionBD and
        ' _utilidades to build the colouring.
        lanzarPrincipal(posicion, tamaño)
    End Sub

    Public Sub lanzarPrincipal(ByVal posicion As Point, ByVal tamaño As Size)
        InitializeComponent()
        colores = New Redimensionar.Colorear(_conexionBD.conexion, _utilidades.disco_num, _utilidades.proc)
        colores.ColorearFormulario(Me)
        miRedimensionador = New Redimensionar.Redimensionar
        'Aquí redimensionamos.
        miRedimensionador.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)
        Me.Top = posicion.Y
        Me.Left = posicion.X
        ' Pushes this form's text colour and button border colour into shared helper settings that
        ' other code can read.
        App.DatabaseHelpers.AlternateColor = colores.Obtenercolorletra
        App.DatabaseHelpers.HighlightColor = cmd_Salir.FlatAppearance.BorderColor
    End Sub

    ''' <summary>
    ''' One handler serves all three boxes; sender is an Object, so .backcolor is resolved late, at
    ''' run time.
    ''' </summary>
    Private Sub txtTelefono_GotFocus(sender As Object, e As EventArgs) Handles txtTelefono.GotFocus, txtRemitente.GotFocus, txtNuevoRemitente.GotFocus
        sender.backcolor = colores.ObtenerColor_Foco
    End Sub

    Private Sub txtTelefono_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTelefono.KeyPress
        Dim _comprobacion As New Comprobaciones.Comprobaciones
        ' Each typed key is replaced by whatever textoSoloNumeros returns.
        e.KeyChar = _comprobacion.textoSoloNumeros(e.KeyChar)
    End Sub

    Private Sub txtTelefono_LostFocus(sender As Object, e As EventArgs) Handles txtTelefono.LostFocus, txtRemitente.LostFocus, txtNuevoRemitente.LostFocus
        sender.backcolor = colores.ObtenercolorTextBox
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' Clearing the slot before closing makes the next Instance call create a form instead of
        ' activating this closed one.
        _instance = Nothing
        Me.Close()
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ' Builds the SET list with single quotes doubled, so typed text stays inside the SQL
        ' literals; for example, O'Neil is sent as O''Neil.
        Dim consulta As String = "RemitenteCliente='" & txtNuevoRemitente.Text.Replace("'", "''") & "'"
        consulta = consulta + ", TamanioRemitente='" & txtTelefono.Text.Length & "'"
        consulta = consulta + ", Telefono='" & txtTelefono.Text.Replace("'", "''") & "'"
        _conexionBD.Update_BD_Local("ConfigRemitente", consulta, "")
        _instance = Nothing
        Me.Close()
    End Sub
    Private Sub cargaInicial()
        Dim datael = _conexionBD.ConsultaBD_DataTableReader("SELECT * FROM ConfigRemitente")
        ' Only the first row is read; if the table is empty, the boxes keep their designer text,
        ' and DBNull columns show as "".
        If (datael.Read) Then
            txtRemitente.Text = IIf(IsDBNull(datael("RemitenteCliente")), "", datael("RemitenteCliente"))
            txtTelefono.Text = IIf(IsDBNull(datael("Telefono")), "", datael("Telefono"))
        End If
    End Sub
    Private Sub frmCambioRemitente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cargaInicial()
    End Sub
End Class
