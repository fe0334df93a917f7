' Shows an expiry notice: the "(**)" placeholder in lblInfoCad is replaced with the expiry date,
' and the form slides up from below and slides back down before closing. One constructor opens its
' own connection and asks the utility object for the date. The other receives the connection,
' position, size and date, then resizes and colours the form and decides whether the renewal
' panels are shown. Load collapses the form, tmrAbrir grows it, and cmdSalir starts tmrCerrar,
' which shrinks and closes it. The Paint handlers draw gradients and make the labels transparent
' so those gradients show behind the text.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.IO

Public Class frmAvisoCaducidadGrati

    Private tipoLicencia As String = ""
    Private disco As String
    Private proc As String
    Private conexion As OleDbConnection

    ''' <summary>
    ''' Full height and original Top, saved in Load so the opening animation knows where to stop.
    ''' </summary>
    Private altFinal As Integer
    Private topInicial As Integer

    Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Me.disco = ""
        Me.proc = ""

        ''base
        Dim conex As ConexionBD.ConexionBD = ConexionBD.ConexionBD.AbrirConexion
        Me.conexion = conex.conexion
        Me.Top = 48
        Me.Left = 170

        ' The license type passed here is the field's current value, so the utility receives
        ' whatever tipoLicencia holds at this point.
        Dim objUtilidad As New Utilidades.Utilidades1(Me.conexion, Me.disco, Me.proc, Me.tipoLicencia, Application.StartupPath)
        Dim fecha As Date = objUtilidad.ObtenerFechaCaducidad()

        Me.lblInfoCad.Text = Me.lblInfoCad.Text.Replace("(**)", fecha.ToShortDateString())
    End Sub

    Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal posicion As Point, _
                    ByVal tamaño As Size, ByVal fechaCad As Date)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        ''base
        Me.conexion = conexion
        Me.disco = disco
        Me.proc = proc

        Dim REDM As New Redimensionar.Redimensionar

        ' Scales the form and its controls from the designer size to the caller's size.
        REDM.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)

        Dim color As New Redimensionar.Colorear(Me.conexion, Me.disco, Me.proc)

        color.ColorearFormulario(Me)

        Me.Location = posicion

        Me.lblTipoPrograma.Text = Me.tipoLicencia

        Me.lblInfoCad.Text = Me.lblInfoCad.Text.Replace("(**)", fechaCad.ToShortDateString())
        ' Panel1 is placed over frAvisoRenovacion, so both panels are shown or hidden together.
        Me.Panel1.Location = Me.frAvisoRenovacion.Location
        Me.frAvisoRenovacion.Visible = True
        Me.Panel1.Visible = True

        ' An expiry date still in the future hides both renewal panels; a date that is today or
        ' past leaves them visible.
        If (fechaCad > Date.Now) = True Then
            Me.frAvisoRenovacion.Visible = False
            Me.Panel1.Visible = False
        End If
    End Sub
    Public Function obtenerNombreBD() As String
        Dim nombreBD As String = ""


        ' Keeps the file name of the data source up to the first comma and uppercases it, e.g.
        ' "C:\datos\gestion.mdb" gives "GESTION.MDB".
        nombreBD = Split(Path.GetFileName(Me.conexion.DataSource), ",")(0)
        Return UCase(nombreBD)
    End Function
    Private Sub frmAvisoCaducidadGrati_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.lblTipoPrograma.Text = GetProgramTypeText()

        Me.topInicial = Me.Top
        Me.altFinal = Me.Height

        ' The form starts with zero height and its Top pushed down by the full height, so tmrAbrir
        ' can grow it upward from its bottom edge.
        Me.Height = 0
        Me.Top = Me.Top + altFinal

        Me.Panel2.BackColor = Me.cmdComprar.BackColor
    End Sub
    Friend Function GetProgramTypeText() As String
        Dim op As String
        op = tipoLicencia
        ' Known license keys map to display names; any other value is returned unchanged.
        Select Case op
            Case Utilidades.Claves.LicItbEstandar
                op = "Itb Estándar"
            Case Utilidades.Claves.LicItbPyme
                op = "Itb Pyme"
            Case Utilidades.Claves.LicItbProfesional
                op = "Itb Profesional"
        End Select
        Return op
    End Function

    Private Sub cmdSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSalir.Click
        Me.tmrCerrar.Enabled = True
    End Sub

    Private Sub cmdComprar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdComprar.Click
        Dim url As String = "http://www.tienda-software.example/gestion"
        System.Diagnostics.Process.Start(url)
    End Sub

    Private Sub tmrEspera_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrEspera.Tick
        cmdSalir_Click(sender, EventArgs.Empty)
    End Sub

    Private Sub tmrAbrir_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrAbrir.Tick
        Me.Height = Me.Height + 40
        Me.Top = Me.Top - 20
        ' Top rises only 20 px for every 40 px of height, so the last step resets both values. For
        ' example, with altFinal = 200 the form reaches full height after 5 ticks while Top has
        ' risen only 100, and it then jumps to topInicial.
        If (Me.Height < Me.altFinal) = False Then
            tmrAbrir.Enabled = False
            Me.Height = Me.altFinal
            Me.Top = Me.topInicial
        End If
    End Sub

    Private Sub tmrCerrar_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrCerrar.Tick
        Me.Height = Me.Height - 40
        Me.Top = Me.Top + 20
        ' Shrinks 40 px per tick, so a 200 px form closes on the fifth tick, when its height
        ' reaches 0.
        If (Me.Height > 0) = False Then
            Me.tmrCerrar.Enabled = False
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Serves both frAvisoRenovacion and Panel2. Size comes from the control being painted, but the
    ''' start colour always comes from Panel2, whose BackColor Load copies from cmdComprar. The
    ''' vertical gradient fades to white and starts 20 px from the left edge.
    ''' </summary>
    Private Sub Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles frAvisoRenovacion.Paint, Panel2.Paint
        Dim topDeseado As Integer = 0
        Dim leftDeseado As Integer = 20
        Dim ancho As Integer = sender.Width
        Dim altura As Integer = sender.Height
        Dim colorInicial As Color
        Dim difBlanco As Color

        colorInicial = Me.Panel2.BackColor
        difBlanco = Color.White

        Dim myLinealBrush As New LinearGradientBrush(New Point(leftDeseado, topDeseado), New Point(leftDeseado, topDeseado + altura), colorInicial, difBlanco)
        e.Graphics.FillRectangle(myLinealBrush, leftDeseado, topDeseado, ancho, altura)
        myLinealBrush.Dispose()
        topDeseado = topDeseado + (altura + 20)
    End Sub

    Private Sub Label_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label2.Paint, Label4.Paint, Label1.Paint, Label3.Paint, lblInfoCad.Paint, lblRenovacion.Paint
        ' Reapplied on every paint so the panel gradient stays visible behind these labels.
        sender.BackColor = Color.Transparent
        sender.ForeColor = Color.Black
    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        Dim topDeseado As Integer = 0
        Dim leftDeseado As Integer = 20
        Dim ancho As Integer = sender.Width
        Dim altura As Integer = sender.Height
        Dim colorInicial As Color
        Dim difBlanco As Color

        ' Same gradient as Panel2_Paint, but the start colour is Panel1's own BackColor.
        colorInicial = Me.Panel1.BackColor
        difBlanco = Color.White

        Dim myLinealBrush As New LinearGradientBrush(New Point(leftDeseado, topDeseado), New Point(leftDeseado, topDeseado + altura), colorInicial, difBlanco)
        e.Graphics.FillRectangle(myLinealBrush, leftDeseado, topDeseado, ancho, altura)
        myLinealBrush.Dispose()
        topDeseado = topDeseado + (altura + 20)
    End Sub
End Class
