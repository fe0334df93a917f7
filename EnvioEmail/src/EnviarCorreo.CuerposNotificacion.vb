' Builds message bodies by joining fixed text fragments from Literals.GetString with the sender,
' recipient, separator and footer values held in this class's fields. Each builder ends with the
' same run of fragments and fields, so these fields must be set before any builder is called.
' BuildNotificationBody picks an opening and closing fragment from a state value. BuildMailPayload
' wraps a title and content and picks its footer block from a type value.
Imports Utilidades.Utilidades
Imports App.Mailing

Partial Public Class EnviarCorreo
    Inherits ServicioCorreos.EnviarCorreo

#Region "Atributos"
    ''' <summary>
    ''' These fields are read by every builder below; if one is still Nothing, the VB &amp; operator
    ''' inserts it as empty text.
    ''' </summary>
    Private SenderEmail As String
    Private RecipientName As String
    Private RecipientEmail As String
    Private Separator As String
    Private Footer As String

#End Region

#Region "Métodos privados"

    ''' <summary>
    ''' Select Case takes the first matching case; if UCase(estado) matches none, the defaults set
    ''' just above are kept.
    ''' </summary>
    Private Function BuildNotificationBody(ByVal estado As String) As String
        Dim inicio As String = Literals.GetString(15704)
        Dim final As String = Literals.GetString(15719)

        Select Case UCase(estado)
            ' This case assigns the same pair as the defaults, so matching it and matching nothing
            ' give the same body.
            Case Literals.GetString(1320)
                inicio = Literals.GetString(15704)
                final = Literals.GetString(15719)
            Case Literals.GetString(15756)
                inicio = Literals.GetString(15805)
                final = Literals.GetString(15828)
            Case Literals.GetString(15779)
                inicio = Literals.GetString(15873)
                final = Literals.GetString(15888)
            Case Literals.GetString(15794)
                inicio = Literals.GetString(15925)
                final = Literals.GetString(15936)
            Case Literals.GetString(1335)
                inicio = Literals.GetString(15969)
                final = Literals.GetString(15986)
        End Select

        ' The closing fragment "final" is placed before the opening fragment "inicio"; swapping
        ' them changes the body layout.
        Return Literals.GetString(16025) _
                & final _
                & Literals.GetString(16715) _
                & inicio _
                & Literals.GetString(18053) _
                & SenderName _
                & Literals.GetString(6587) _
                & SenderEmail _
                & Literals.GetString(6965) _
                & RecipientName _
                & Literals.GetString(1290) _
                & RecipientEmail _
                & Literals.GetString(7323) _
                & Separator _
                & Literals.GetString(7933) _
                & Separator _
                & Literals.GetString(8056) _
                & Footer _
                & Literals.GetString(8436)
    End Function

    ''' <summary>
    ''' Uses the same sender, recipient, separator and footer run as BuildNotificationBody, but with
    ''' its own leading fragment and no state choice.
    ''' </summary>
    Private Function BuildAccountRequestText() As String
        Return Literals.GetString(19117) _
                & SenderName _
                & Literals.GetString(6587) _
                & SenderEmail _
                & Literals.GetString(6965) _
                & RecipientName _
                & Literals.GetString(1290) _
                & RecipientEmail _
                & Literals.GetString(7323) _
                & Separator _
                & Literals.GetString(7933) _
                & Separator _
                & Literals.GetString(8056) _
                & Footer _
                & Literals.GetString(8436)
    End Function

    ''' <summary>
    ''' SenderName is inserted twice: once before the contact and supplier names, and again at the
    ''' start of the shared run.
    ''' </summary>
    Private Function BuildSupplierContactText() As String
        Return Literals.GetString(22269) _
                & SenderName _
                & Literals.GetString(22975) _
                & nomContacto _
                & Literals.GetString(23943) _
                & nomProveedor _
                & Literals.GetString(23950) _
                & SenderName _
                & Literals.GetString(6587) _
                & SenderEmail _
                & Literals.GetString(6965) _
                & RecipientName _
                & Literals.GetString(1290) _
                & RecipientEmail _
                & Literals.GetString(7323) _
                & Separator _
                & Literals.GetString(7933) _
                & Separator _
                & Literals.GetString(8056) _
                & Footer _
                & Literals.GetString(8436)
    End Function

    ''' <summary>
    ''' Arguments are ByVal, so the replacements change only local copies; a Nothing titulo or
    ''' contenido throws NullReferenceException at the first Replace.
    ''' </summary>
    Private Function BuildMailPayload(ByVal titulo As String, ByVal contenido As String, ByVal tipo As String) As String
        titulo = titulo.Replace(Literals.GetString(2687), Literals.GetString(2692))
        contenido = contenido.Replace(Literals.GetString(2687), Literals.GetString(2692))
        ' This second replacement runs on content only, after the first, so it also sees any text
        ' the first replacement produced.
        contenido = contenido.Replace(Literals.GetString(25382), Literals.GetString(25385))

        Dim pie As String = Literals.GetString(25398) _
                & SenderName _
                & Literals.GetString(6587) _
                & SenderEmail _
                & Literals.GetString(6965) _
                & RecipientName _
                & Literals.GetString(1290) _
                & RecipientEmail _
                & Literals.GetString(7323) _
                & Separator _
                & Literals.GetString(7933) _
                & Separator _
                & Literals.GetString(8056) _
                & Footer _
                & Literals.GetString(25708)

        ' Three tipo values replace the built footer with a fixed fragment that has no sender or
        ' recipient data. An empty tipo drops the footer. Any other tipo keeps the built footer.
        If tipo = Literals.GetString(25751) Then
            pie = Literals.GetString(25786)
        ElseIf tipo = Literals.GetString(2204) Then
            pie = Literals.GetString(26482)
        ElseIf tipo = Literals.GetString(27178) Then
            pie = Literals.GetString(27209)
        ElseIf tipo = "" Then
            pie = ""
        End If

        ' Title, content and footer are placed between fixed fragments in this order; an empty pie
        ' leaves its two surrounding fragments next to each other.
        Return Literals.GetString(27901) _
                & titulo _
                & Literals.GetString(30103) _
                & contenido _
                & Literals.GetString(31279) _
                & pie _
                & Literals.GetString(31649)
    End Function
#End Region

End Class
