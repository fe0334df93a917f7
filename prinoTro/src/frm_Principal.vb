' Main form that fills the shared NumberGenerator state (connection, process code, unit code and
' the starting LastNumber), either from constructor arguments or from resource strings, and then
' builds the form and rescales it to the primary screen's working area. Its buttons open other
' dialogs modally. Requesting leaves this form open, while recovering and registering pass the
' child's result on as this form's DialogResult and close it. Registering hands the shared
' connection and codes onward.
Imports Embedded

Partial Public Class frm_Principal

    Dim ventanaPrincipal As frm_Principal
    Dim snif As Threading.Thread

    Sub New(ByVal conexion As OleDb.OleDbConnection _
             , ByVal disco As String _
             , ByVal proc As String _
             )
        NumberGenerator.Connection = conexion
        NumberGenerator.ProcessCode = disco
        NumberGenerator.UnitCode = proc
        ' LastNumber starts as the two codes joined, e.g. process "A" and unit "B" give "AB".
        NumberGenerator.LastNumber = NumberGenerator.ProcessCode & NumberGenerator.UnitCode
        lanzarPrincipal()
    End Sub
    Sub New()
        conf_LOG()

        lanzarPrincipal()
    End Sub

    Sub conf_LOG()
        NumberGenerator.ProcessCode = ResourceStrings.ReadString(3698)
        NumberGenerator.UnitCode = ResourceStrings.ReadString(3719)
        ' The codes are read before LastNumber is built from them below.
        NumberGenerator.OpenConnection(NumberGenerator.Connection)

        NumberGenerator.LastNumber = NumberGenerator.ProcessCode & NumberGenerator.UnitCode
    End Sub
    Sub lanzarPrincipal()
        InitializeComponent()
        Dim re As New Redimensionar.Redimensionar
        re.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
    End Sub

    Function obtenerNombreBD() As String
        Dim txtAr As String = ""
        ' Splits the data source's file name on a resource-read separator and keeps the fourth
        ' piece; a name with fewer than four pieces throws IndexOutOfRangeException.
        txtAr = Split(IO.Path.GetFileName(NumberGenerator.Connection.DataSource), ResourceStrings.ReadString(2289))(3)
        Return UCase(txtAr)
    End Function

    Private Sub cmd_Salir_Click(sender As System.Object, e As System.EventArgs) Handles cmd_Salir.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdSolicitar_Click_1(sender As System.Object, e As System.EventArgs) Handles cmdSolicitar.Click
        Dim ventana As New frmSolicitar("")
        Dim resultado As DialogResult = ventana.ShowDialog()
        ventana.Dispose()

    End Sub

    Private Sub cmdRecuperar_Click_1(sender As System.Object, e As System.EventArgs) Handles cmdRecuperar.Click
        Dim frContra As New frmRecuperar
        ' The child dialog's result becomes this form's result, and the form closes whatever it
        ' was.
        Me.DialogResult = frContra.ShowDialog
        frContra.Dispose()
        Me.Close()

    End Sub

    Private Sub cmdRegistrar_Click_1(sender As System.Object, e As System.EventArgs) Handles cmdRegistrar.Click
        Dim frRegistrar As New frm_Registro(NumberGenerator.Connection, NumberGenerator.ProcessCode, NumberGenerator.UnitCode)
        Me.DialogResult = frRegistrar.ShowDialog
        frRegistrar.Dispose()
        Me.Close()

    End Sub

    Private Sub frHijo_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles frHijo.Paint
        Dim posY As Integer = 50
        Dim posX As Integer = 10

        ' sender is typed Object, so Width and Height are read by late binding.
        Dim ancho As Integer = sender.Width
        Dim alto As Integer = sender.Height
        Dim colorInicio As Color = Color.White
        Dim colorFin As Color = Me.Panel3.BackColor
        ' Vertical gradient from white at posY down to Panel3's colour at posY plus the panel
        ' height; since the fill starts at (10, 50), its lower and right edges fall outside the
        ' panel and are clipped.
        Dim pincel As New Drawing2D.LinearGradientBrush(New Point(posX, posY), New Point(posX, posY + alto), colorInicio, colorFin)

        e.Graphics.FillRectangle(pincel, posX, posY, ancho, alto)
        pincel.Dispose()

        posY += alto + 20
    End Sub
End Class
