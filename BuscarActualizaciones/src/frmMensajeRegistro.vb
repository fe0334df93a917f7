''' <summary>
''' Slides a notice up from the bottom-right corner of the primary screen, blinks a panel, then
''' closes. tmrAbrir grows the form until it passes hf, then starts tmrCerrar.
''' </summary>
Public Class frmMensajeRegistro
    ''' <summary>
    ''' cont starts at 2116, so tmrCerrar closes the form on its 96th tick, when cont reaches 2212.
    ''' </summary>
    Dim cont As Integer = 2116, hf As Integer = 2120
    Sub New(ByVal id As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Label4.Text = id

    End Sub


    Private Sub frmMensajeRegistro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Top equals the working-area height, so the form starts just below the visible area.
        Me.Top = Screen.PrimaryScreen.WorkingArea.Height
        Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
        Me.Height = 216

    End Sub

    Private Sub tmrCerrar_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCerrar.Tick
        cont += 1
        ' Even counts show white and odd counts show yellow-green, so the panel flashes on every
        ' tick.
        If cont Mod 2 = 0 Then
            Panel1.BackColor = Color.White
        Else
            Panel1.BackColor = Color.YellowGreen
        End If
        If cont > 2211 Then
            Me.Close()
            tmrCerrar.Enabled = False
        End If
    End Sub

    Private Sub tmrAbrir_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAbrir.Tick
        If Me.Height > hf Then
            Me.Height = hf
            Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height
            tmrAbrir.Enabled = False
            tmrCerrar.Enabled = True
        Else
            ' Growing the height by one while moving up by one keeps the bottom edge fixed.
            Me.Height += 1
            Me.Top -= 1
        End If
    End Sub
End Class
