''' <summary>
''' Shows a modal notice with a title, a product name and a quantity, placed at the caller's point
''' and scaled to the caller's size. The constructor fills the labels, moves and resizes the form,
''' colours it, and may change the shared default label depending on the database server. Enter and
''' Escape act like the accept and cancel buttons, and each one closes the form with the matching
''' DialogResult.
''' </summary>
Public Class frmAviso
    Dim tipoaviso As Integer
    Public codempleado As Long = 0
    Friend WithEvents objPanel_Empleado As New PanelTactil.ObjetoPanel

    Sub New(ByVal tipo As Integer, ByVal titulo As String, ByVal nomproducto As String, ByVal cantidad As Double, ByVal posicion As Point, ByVal tamaño As Size)

        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

        Me.lblTitulo.Text = titulo
        Me.lblNombre.Text = nomproducto
        ' A Double assigned to Text is converted with the current culture, so 2.5 may display as
        ' "2,5".
        Me.text_Unidades.Text = cantidad

        Me.Top = posicion.Y
        Me.Left = posicion.X

        Dim objRedimensionar As New Redimensionar.Redimensionar
        objRedimensionar.CambiarTamaño(Me, Width, Height, tamaño.Width, tamaño.Height)

        Dim objcolorear As New Redimensionar.Colorear(Globals.AppState.Database.conexion, Globals.AppState.Utilities.disco_num, Globals.AppState.Utilities.proc)
        objcolorear.ColorearFormulario(Me)

        ' Only the connection string is lowercased, so a server name only matches here if it is
        ' lowercase. DefaultLabel changes only for serverRTE, and a match on serverERP leaves it
        ' as it is.
        If LCase(Globals.AppState.Database.conexion.ConnectionString).Contains("server=" & serverERP) = True Then
        ElseIf LCase(Globals.AppState.Database.conexion.ConnectionString).Contains("server=" & serverRTE) Then
            Globals.AppState.DefaultLabel = "[DB_83950]"
        End If

        Me.tipoaviso = tipo
    End Sub

#Region "Eventos:"

    Private Sub frmAviso_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' KeyPreview lets the form see key presses before the focused control does, so Enter and
        ' Escape work from any control.
        Me.KeyPreview = True
        AddHandler Me.KeyDown, AddressOf frmAviso_KeyDown
    End Sub

    Private Sub frmAviso_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Only Enter and Escape are consumed here. Every other key is released so it still reaches
        ' the control that has focus.
        e.SuppressKeyPress = True
        Select Case e.KeyValue
            Case Keys.Enter
                cmdAceptar_Click(cmdAceptar, Nothing)
            Case Keys.Escape
                cmdCancelar_Click(cmdCancelar, Nothing)
            Case Else
                e.SuppressKeyPress = False
        End Select
    End Sub

#End Region

#Region "Procedimientos:"

    Private Sub cmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click
        ' ShowDialog returns the DialogResult that is set before Close.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


#End Region


End Class
