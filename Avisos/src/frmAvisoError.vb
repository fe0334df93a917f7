' A pop-up notice form that shows either a normal or an urgent message panel, animating its own
' height so it rises from a fixed bottom edge and sinks back down. Both constructors end in
' ColocarAviso, which stacks the three panels in one spot and makes the chosen one visible. Load
' then collapses the form to zero height and starts the blinking timer only if the urgent panel
' was chosen. The exit button starts tmrCerrar, which shrinks the form one pixel per tick until it
' closes. Paint handlers give the panels a vertical gradient and make the listed labels
' transparent.
Imports System.Windows.Forms.Form
Imports System.Data.OleDb
Imports ConexionBD.ConexionBD
Imports Utilidades.Utilidades1

Public Class frmAvisoError
    ''' <summary>
    ''' Set by either constructor and handed to the helper objects that resize, color and read
    ''' settings for the form.
    ''' </summary>
    Dim conexionConBD As OleDbConnection

    ''' <summary>
    ''' ColocarAviso compares its argument with these two values; any other string leaves every
    ''' panel as the designer set it.
    ''' </summary>
    Public Const aviso_normal = "AvisoNormal"
    Public Const aviso_urgente = "AvisoUrgente"

    ''' <summary>
    ''' Saved in Load before the collapse so tmrAbrir can restore the exact height and top at the
    ''' end of the opening animation.
    ''' </summary>
    Private alturaFormulario As Integer
    Private posicionyFormulario As Integer

    ''' <summary>
    ''' Opens its own connection instead of receiving one, and always shows the urgent notice.
    ''' </summary>
    Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        Dim cadena3 As String
        Dim cadena2 As String
        Dim tipoAviso As String

        cadena2 = _DISCO & _CADENA_CONEX_PROG
        cadena3 = _CADENA_CONEX_GEN

        Dim objetoConexion As ConexionBD.ConexionBD = AbrirConexion()
        conexionConBD = objetoConexion.conexion

        Dim UtilidaesObjeto As Utilidades.Utilidades1 = _
            New Utilidades.Utilidades1(conexionConBD, _
                                       cadena3, _
                                       cadena2, _
                                       _TIPO_PROGRAMA, _
                                       Application.StartupPath)
        Dim fechaCaducidad As Date = UtilidaesObjeto.ObtenerFechaCaducidad

        tipoAviso = aviso_urgente
        ColocarAviso(tipoAviso)
    End Sub

    ''' <summary>
    ''' Scales the form from its designer size to tamaño, colors it from the given connection,
    ''' places it and then shows the requested notice type.
    ''' </summary>
    Sub New(ByVal conexion As OleDbConnection _
             , ByVal disco As String, _
                ByVal proc As String, _
                ByVal posicion As Point, _
                ByVal tamaño As Size, _
            ByVal tipoAviso As String)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        conexionConBD = conexion

        Dim objetoRedimen As New Redimensionar.Redimensionar()
        objetoRedimen.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)

        Dim objetoColorear As New Redimensionar.Colorear(conexionConBD, _
                                         disco, proc)
        objetoColorear.ColorearFormulario(Me)

        ' Set before Load runs, so the top saved there is this position and the opening animation
        ' ends on it.
        Me.Location = posicion

        ColocarAviso(tipoAviso)

    End Sub

    'Pongo el aviso del tipo que se reccibe por la variable , ya sea normal o urgente
    'Útil para mantenimiento para distinguir un tipo de aviso u otroy pasar un aviso a urgente
    Private Sub ColocarAviso(ByVal tipoAviso As String)
        ' All three panels share frAviso's bounds, so switching notice type is only a change of
        ' visibility.
        Me.frUrgente.Location = Me.frAviso.Location
        Me.frUrgente.Size = Me.frAviso.Size

        Me.frMasInfo.Location = Me.frAviso.Location
        Me.frMasInfo.Size = Me.frAviso.Size

        Select Case tipoAviso
            Case aviso_normal
                Me.frAviso.Visible = True
            Case aviso_urgente
                Me.frUrgente.Visible = True
        End Select
    End Sub

    Private Sub cmdSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        'desaparece el formulario
        Me.tmrCerrar.Enabled = True
    End Sub

    Private Sub cmdMasInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMasInfo.Click

        ' More-info replaces whichever notice was showing; tmrUrgente is not stopped, so
        ' lblUrgente keeps blinking behind it.
        Me.frMasInfo.Visible = True
        Me.frAviso.Visible = False
        Me.frUrgente.Visible = False
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Altura
        Me.posicionyFormulario = Me.Top
        Me.alturaFormulario = Me.Height
        Me.Height = 0
        Me.Top = Me.Top + alturaFormulario

        'poner el color de la cabecera con masinfo

        Me.Panel2.BackColor = Me.cmdMasInfo.BackColor

        If frUrgente.Visible = True Then
            Me.tmrUrgente.Enabled = True
        End If

    End Sub

    Private Sub tmrAbrir_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAbrir.Tick

        ' Each tick adds one pixel of height and raises the top by one, keeping the bottom edge in
        ' place.
        Me.Height = Me.Height + 1
        Me.Top = Me.Top - 1

        ' The last step snaps to the saved values so the form ends exactly at its original height
        ' and top.
        If Me.Height >= alturaFormulario Then
            tmrAbrir.Enabled = False
            Me.Height = Me.alturaFormulario
            Me.Top = Me.posicionyFormulario
        End If
    End Sub

    Private Sub frAviso_Paint(ByVal Sender As Object, _
                        ByVal paint_event_ex As System.Windows.Forms.PaintEventArgs) _
                        Handles frAviso.Paint, frMasInfo.Paint, frUrgente.Paint
        'dibuja el panel con degradado (que son los bordes)

        Dim X As Integer = 0
        Dim y As Integer = 0
        ' Sender is an Object, so these members are resolved at run time; the handler serves all
        ' three panels.
        Dim Wid As Integer = Sender.Width()
        Dim Hi As Integer = Sender.Height()

        Dim startColor As System.Drawing.Color = Sender.BackColor()
        Dim endColor As System.Drawing.Color = System.Drawing.Color.White()

        ' The gradient runs from the panel's own back color at the top to white at the bottom,
        ' over its full height.
        Dim gradientBrush As _
        New System.Drawing.Drawing2D.LinearGradientBrush( _
            New Point(X, y), _
            New Point(X, y + Hi), _
            startColor, _
            endColor)
        paint_event_ex.Graphics.FillRectangle( _
            gradientBrush, X, y, _
            Wid, Hi)

        gradientBrush.Dispose()

        y = y + Hi + 1   ' Big enough to leave a 1 pixel line and then start with more gradient

    End Sub

    Private Sub Panel2_Paint(ByVal Sender As Object, _
                       ByVal paint_event_ex As System.Windows.Forms.PaintEventArgs) _
                         Handles Panel2.Paint
        'dibuja el panel con degradado (que son los bordes)

        Dim X As Integer = 0
        Dim y As Integer = 0
        Dim Wid As Integer = Sender.Width()
        Dim Hi As Integer = Sender.Height()

        ' Uses Panel2's color, which Load copies from cmdMasInfo, so the header matches that
        ' button.
        Dim startColor As System.Drawing.Color = Me.Panel2.BackColor
        Dim endColor As System.Drawing.Color = System.Drawing.Color.White()

        Dim gradientBrush As _
        New System.Drawing.Drawing2D.LinearGradientBrush( _
            New Point(X, y), _
            New Point(X, y + Hi), _
            startColor, _
            endColor)
        paint_event_ex.Graphics.FillRectangle( _
            gradientBrush, X, y, _
            Wid, Hi)

        gradientBrush.Dispose()

        y = y + Hi + 1   ' Big enough to leave a 1 pixel line and then start with more gradient

    End Sub

    Private Sub lblInfoCad_Paint(ByVal Sender As Object, _
                       ByVal paint_event_ex As System.Windows.Forms.PaintEventArgs) _
                         Handles lblInfoCad.Paint, lblUrgente.Paint, Label1.Paint, Label2.Paint, Label3.Paint _
                         , Label4.Paint, Label5.Paint, Label6.Paint, Label7.Paint _
                         , Label10.Paint, Label11.Paint, lblRenovacion.Paint

        ' lblUrgente keeps its fore color here so the color set by tmrUrgente is not overwritten
        ' on repaint.
        Sender.backcolor = System.Drawing.Color.Transparent
        If Sender.Name <> "lblUrgente" Then Sender.forecolor = System.Drawing.Color.Black
    End Sub

    Private Sub tmrCerrar_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCerrar.Tick
        ' Reverses the opening: height shrinks and top drops by one per tick, so the bottom edge
        ' stays fixed until the form closes at zero height.
        Me.Height = Me.Height - 1
        Me.Top = Me.Top + 1

        If Me.Height <= 0 Then
            tmrCerrar.Enabled = False
            Me.Close()
        End If
    End Sub

    Private Sub tmrUrgente_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUrgente.Tick
        ' Alternates lblUrgente between dark red and black on each tick, which makes the urgent
        ' text blink.
        If Me.lblUrgente.ForeColor = System.Drawing.Color.DarkRed Then
            Me.lblUrgente.ForeColor = Color.Black
        Else
            Me.lblUrgente.ForeColor = Color.DarkRed
        End If
    End Sub

End Class
