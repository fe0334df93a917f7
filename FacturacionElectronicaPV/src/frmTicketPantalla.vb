''' <summary>
''' Shows a ticket's text on screen instead of printing it, in a fixed-width font so its columns
''' line up as on paper.
''' </summary>
Public Class frmTicketPantalla
    Inherits Form

    Friend WithEvents txtTicket As TextBox
    Friend WithEvents cmdCerrar As Button

    Public Sub New(ByVal texto As String)
        txtTicket = New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical,
                                      .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9.0!),
                                      .Text = Replace(texto, vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf)}
        cmdCerrar = New Button With {.Text = "Cerrar", .Dock = DockStyle.Bottom, .Height = 40}
        Controls.Add(txtTicket)
        Controls.Add(cmdCerrar)
        Text = "Ticket"
        Size = New Size(420, 600)
        StartPosition = FormStartPosition.CenterScreen
    End Sub

    ''' <summary>
    ''' A voucher or gift card on screen: its number in the title and the band colour of its kind.
    ''' </summary>
    Public Sub New(ByVal texto As String, ByVal numero As String, ByVal colorBanda As Color)
        Me.New(texto)
        If Trim(numero).Length > 0 Then Text = Text & " " & numero
        cmdCerrar.BackColor = colorBanda
    End Sub

    ''' <summary>
    ''' A till closing on screen (030): its kind of closing in the title and the ticket's font, when named.
    ''' </summary>
    Public Sub New(ByVal texto As String, ByVal titulo As String, ByVal fuente As String)
        Me.New(texto)
        If Trim(titulo).Length > 0 Then Text = Text & " " & titulo
        If Trim(fuente).Length > 0 Then txtTicket.Font = New Font(fuente, 9.0!)
    End Sub

    Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
        Close()
    End Sub
End Class
