' An image control that reacts to clicks by playing audio or opening a help form. A click on
' PictureBox1 with a non-empty IdAudio creates a NarradorTexto for that id and calls Reproducir.
' With an empty IdAudio, the same click gets a form from frmConsultas.Instance using the three
' help values and shows it. A right-button press with an id set plays through NarradorId instead.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Speech.Synthesis

Public Class LocucionVozImagen
    ''' <summary>
    ''' Empty by default, so a click opens the help form until a caller assigns an id.
    ''' </summary>
    Private m_idaudio As String = ""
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
    ''' The image is read from and written to PictureBox1.Image directly, so the shown picture is
    ''' exactly what this property returns.
    ''' </summary>
    Public Property ImagenFondo() As Image
        Get
            Return PictureBox1.Image
        End Get
        Set(ByVal Value As Image)
            PictureBox1.Image = Value
        End Set
    End Property

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' Length 0, the initial "", means no audio is bound, so the Else branch uses the help
        ' values set through the three Audios properties.
        If IdAudio.Length > 0 Then
            Dim narrador As NarradorTexto = New NarradorTexto(IdAudio)
            narrador.Reproducir()
        Else
            ' The arguments go in the order button, program type, program name, and reordering
            ' them changes what Instance receives.
            Dim FormaConsultas = frmConsultas.Instance(m_AudiosBotonAyuda, m_AudiosTipoProgramaAyuda, m_AudiosNomPrograma)
            FormaConsultas.Show()
        End If
    End Sub

    Private Sub PictureBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseDown
        ' Only the right button plays here, and only with an id set; any other button, or an empty
        ' id, does nothing in this handler.
        If e.Button = MouseButtons.Right Then
            If IdAudio.Length > 0 Then
                Dim narrador As NarradorId = New NarradorId(IdAudio)
                narrador.Reproducir()
            End If
        End If
    End Sub
End Class
