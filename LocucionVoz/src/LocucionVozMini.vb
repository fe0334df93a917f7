' A button control with the same behaviour as the image version. A click on boton with a non-empty
' IdAudio creates a NarradorTexto for the id and calls Reproducir. With an empty IdAudio, the
' click shows the form returned by frmConsultas.Instance for the three help values. A right-button
' press on boton with an id set plays through NarradorId instead. ColorFondoBoton forwards
' straight to boton.BackColor, so the colour has no backing field.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Public Class LocucionVozMini
    ''' <summary>
    ''' Starts empty, so a new control opens the help form on click until IdAudio is assigned.
    ''' </summary>
    Private m_idaudio As String = ""
    ''' <summary>
    ''' These three help values are read only when IdAudio is empty, and they are passed on as
    ''' given, empty strings included.
    ''' </summary>
    Private m_AudiosBotonAyuda As String = ""
    Private m_AudiosTipoProgramaAyuda As String = ""
    Private m_AudiosNomPrograma As String = ""
    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property AudiosNomPrograma() As String
        Get
            Return m_AudiosNomPrograma
        End Get
        Set(ByVal Value As String)
            m_AudiosNomPrograma = Value
        End Set
    End Property
    Public Property AudiosBotonAyuda() As String
        Get
            Return m_AudiosBotonAyuda
        End Get
        Set(ByVal Value As String)
            m_AudiosBotonAyuda = Value
        End Set
    End Property
    Public Property AudiosTipoProgramaAyuda() As String
        Get
            Return m_AudiosTipoProgramaAyuda
        End Get
        Set(ByVal Value As String)
            m_AudiosTipoProgramaAyuda = Value
        End Set
    End Property

    Public Property IdAudio() As String
        Get
            Return m_idaudio
        End Get
        Set(ByVal Value As String)
            m_idaudio = Value
        End Set
    End Property

    ''' <summary>
    ''' Any change made to boton.BackColor elsewhere is what this getter returns, since nothing else
    ''' stores the colour.
    ''' </summary>
    Public Property ColorFondoBoton As Color
        Get
            Return boton.BackColor
        End Get
        Set(ByVal Value As Color)
            boton.BackColor = Value
        End Set
    End Property

    Private Sub boton_Click(sender As Object, e As EventArgs) Handles boton.Click
        ' For example, IdAudio = "" gives Length 0 and takes the Else branch, while any id of one
        ' character or more plays audio.
        If IdAudio.Length > 0 Then
            Dim narrador As NarradorTexto = New NarradorTexto(IdAudio)
            narrador.Reproducir()
        Else
            Dim FormaConsultas = frmConsultas.Instance(m_AudiosBotonAyuda, m_AudiosTipoProgramaAyuda, m_AudiosNomPrograma)
            FormaConsultas.Show()
        End If
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs)
        If IdAudio.Length > 0 Then
            Dim narrador As NarradorTexto = New NarradorTexto(IdAudio)
            narrador.Reproducir()
        Else
            Dim FormaConsultas = frmConsultas.Instance(m_AudiosBotonAyuda, m_AudiosTipoProgramaAyuda, m_AudiosNomPrograma)
            FormaConsultas.Show()
        End If
    End Sub

    Private Sub boton_MouseDown(sender As Object, e As MouseEventArgs) Handles boton.MouseDown
        ' NarradorId is built only for a non-empty id; with no id set, a right press is ignored.
        If e.Button = MouseButtons.Right Then
            If IdAudio.Length > 0 Then
                Dim narrador As NarradorId = New NarradorId(IdAudio)
                narrador.Reproducir()
            End If
        End If
    End Sub
End Class
