' A button control that speaks its stored TextoAudio whenever it is activated. A click on boton
' and a right-button press on it both build a NarradorId from TextoAudio and call Reproducir. Both
' are skipped when the text is empty. The button colour is exposed through ColorFondoBoton, which
' forwards to boton.BackColor.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Public Class LocucionVozTexto
    ''' <summary>
    ''' Starts as "", which keeps the button silent until a caller sets TextoAudio.
    ''' </summary>
    Private mtexto As String = ""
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
    ''' Playback in both handlers depends on this value alone; setting it to "" turns them into
    ''' no-ops.
    ''' </summary>
    Public Property TextoAudio() As String
        Get
            Return mtexto
        End Get
        Set(ByVal Value As String)
            mtexto = Value
        End Set
    End Property

    ''' <summary>
    ''' The colour is stored only on boton, so reading it returns the button's current BackColor,
    ''' whoever set it.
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
        ' The Length test keeps NarradorId from being created for an empty text; for example,
        ' TextoAudio = "" gives Length 0 and nothing plays.
        If TextoAudio.Length > 0 Then
            Dim narrador As NarradorId = New NarradorId(TextoAudio)
            narrador.Reproducir()
        End If
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs)
        If TextoAudio.Length > 0 Then
            Dim narrador As NarradorId = New NarradorId(TextoAudio)
            narrador.Reproducir()
        End If
    End Sub

    Private Sub boton_MouseDown(sender As Object, e As MouseEventArgs) Handles boton.MouseDown
        ' Only the right button is handled here, and it speaks the same text as a click, after the
        ' same empty check.
        If e.Button = MouseButtons.Right Then
            If TextoAudio.Length > 0 Then
                Dim narrador As NarradorId = New NarradorId(TextoAudio)
                narrador.Reproducir()
            End If
        End If
    End Sub
End Class
