' Builds HTML-style mail bodies and shows or closes the wait window used while a message is sent.
' Each Compose function fills a String array that alternates fixed pieces from Literals.Get with
' the caller's values and SenderName, then joins it with String.Concat. All but ComposeMailBody
' then append GetSignature() and the same three closing literals. The two message composers call
' SelectTemplate(pID) before they read _header and _footer. They also store the text they build in
' Separator and embed it in the body.
Imports App.Mailing
Partial Public Class EnviarCorreo

#Region "Variables"

    ''' <summary>
    ''' Read only by ComposeSubjectMessage. Nothing in this file assigns it.
    ''' </summary>
    Private _footer As String
    ''' <summary>
    ''' Read by both message composers. Nothing in this file assigns it.
    ''' </summary>
    Private _header As String

#End Region

#Region "Funciones"

    ''' <summary>
    ''' Seventeen pieces in fixed order. texto2 and SenderName each appear twice, and texto3,
    ''' texto4, texto5 and texto1 once each. No signature or closing literals are appended here.
    ''' </summary>
    Private Function ComposeMailBody(ByVal texto1 As String, ByVal texto2 As String, ByVal texto3 As String, ByVal texto4 As String, ByVal texto5 As String) As String
        ComposeMailBody = ""
        ' Only texto1 has its double quotes turned into &quot; here; the other values go in as
        ' given. A Nothing texto1 throws at this Replace.
        texto1 = texto1.Replace(ControlChars.Quote, "&quot;")
        Dim renglonH As String() = {Literals.Get(43892), texto3, Literals.Get(44758), SenderName, Literals.Get(44988), texto2, Literals.Get(45136), texto4, Literals.Get(45914), texto2, Literals.Get(46280), texto5, Literals.Get(46636), texto1, Literals.Get(47032), SenderName, Literals.Get(48252)}
        ComposeMailBody = String.Concat(renglonH)
    End Function

    Private Sub ToggleWaitForm(ByVal terminado As Boolean)
        If Not terminado Then
            ' The senders call False once the send has started and True when it has ended. Each
            ' call with False makes a new window and keeps only the latest in _ventanaEspera.
            _ventanaEspera = New Utilidades.frmEspera("Enviando el correo.")
            _ventanaEspera.Show()
        Else
            ' Closes only the window most recently stored by a False call.
            _ventanaEspera.Cerrar()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same values as ComposeMailBody, but texto2 and SenderName swap places in the first
    ''' half, and the opening and closing literals differ.
    ''' </summary>
    Private Function ComposeMailWithSignature(ByVal texto1 As String, ByVal texto2 As String, ByVal texto3 As String, ByVal texto4 As String, ByVal texto5 As String) As String
        ComposeMailWithSignature = ""
        texto1 = texto1.Replace(ControlChars.Quote, "&quot;")
        Dim renglonH As String() = {Literals.Get(52115), texto3, Literals.Get(52971), texto2, Literals.Get(53129), SenderName, Literals.Get(53283), texto4, Literals.Get(45914), texto2, Literals.Get(46280), texto5, Literals.Get(46636), texto1, Literals.Get(47032), SenderName, Literals.Get(53915)}
        ComposeMailWithSignature = String.Concat(renglonH) & GetSignature() & Literals.Get(43835) & Literals.Get(43862) & Literals.Get(43877)
    End Function
    ''' <summary>
    ''' Value order matches ComposeMailWithSignature. Only the literals at array positions 1, 5 and
    ''' 15 differ.
    ''' </summary>
    Private Function ComposeMailWithFooter(ByVal texto1 As String, ByVal texto2 As String, ByVal texto3 As String, ByVal texto4 As String, ByVal texto5 As String) As String
        ComposeMailWithFooter = ""
        texto1 = texto1.Replace(ControlChars.Quote, "&quot;")
        Dim renglonH As String() = {Literals.Get(53984), texto3, Literals.Get(52971), texto2, Literals.Get(54834), SenderName, Literals.Get(53283), texto4, Literals.Get(45914), texto2, Literals.Get(46280), texto5, Literals.Get(46636), texto1, Literals.Get(54953), SenderName, Literals.Get(53915)}
        ComposeMailWithFooter = String.Concat(renglonH) & GetSignature() & Literals.Get(43835) & Literals.Get(43862) & Literals.Get(43877)
    End Function
    ''' <summary>
    ''' pMensage goes into the result three times: twice in the body and once inside Separator.
    ''' </summary>
    Private Function ComposeSubjectMessage(ByVal pID As Long, ByVal pMensage As String, ByVal pFuncion As String) As String
        SelectTemplate(pID)

        ' Separator is kept on the instance, so it stays readable after the call. Each call
        ' overwrites it.
        Me.Separator = String.Concat(New String() {Literals.Get(56205), pMensage, Literals.Get(56379), pFuncion, Literals.Get(56396), _header, Literals.Get(56415), _footer})

        ComposeSubjectMessage = ""
        ComposeSubjectMessage = String.Concat(New String() {Literals.Get(56442), pMensage, Literals.Get(56982), pFuncion, Literals.Get(57292), pMensage, Literals.Get(57514), Separator, Literals.Get(57718)}) & GetSignature() & Literals.Get(43835) & Literals.Get(43862) & Literals.Get(43877)

    End Function
    ''' <summary>
    ''' Follows ComposeSubjectMessage, but Separator carries pDato1 to pDato3 instead of _footer,
    ''' and the body's opening literals differ.
    ''' </summary>
    Private Function ComposeDetailedMessage(ByVal pID As Long, ByVal pMensage As String, ByVal pFuncion As String, ByVal pDato1 As String, ByVal pDato2 As String, ByVal pDato3 As String) As String
        SelectTemplate(pID)

        Me.Separator = String.Concat(New String() {Literals.Get(57843), pMensage, Literals.Get(56379), pFuncion, Literals.Get(56396), _header, Literals.Get(57989), pDato1, Literals.Get(58016), pDato2, Literals.Get(58033), pDato3})

        ComposeDetailedMessage = ""
        ComposeDetailedMessage = String.Concat(New String() {Literals.Get(58054), pMensage, Literals.Get(56982), pFuncion, Literals.Get(58578), pMensage, Literals.Get(57514), Separator, Literals.Get(57718)}) & GetSignature() & Literals.Get(43835) & Literals.Get(43862) & Literals.Get(43877)

    End Function

#End Region

End Class
