' Builds the text of an e-mail message from a numbered template. BuildMessage first calls
' SelectTemplate, which turns the template id into an index and stores a label, a footer and a
' header in instance fields. BuildMessage then reads _label back from its field rather than from a
' return value. The message joins fixed fragments from Literals.GetText, the recipient name twice,
' the caller's text and the label, then appends the signature from GetSignature and three closing
' fragments. Because the texts live in shared fields, each message depends on SelectTemplate
' having run for the same id just before.
Imports App.Mailing

Partial Public Class EnviarCorreo

    ''' <summary>
    ''' Label of the most recently selected template, written only by SelectTemplate and read by
    ''' BuildMessage. Several templates set it to empty, so that slot of the message then adds
    ''' nothing.
    ''' </summary>
    Private _label As String

    ''' <summary>
    ''' Picks the label, footer and header for the index derived from the template id. The indices
    ''' form runs (0 to 28, 42 to 45, 62 to 64, 68 to 78, 85 to 87, and 94), so gaps such as 11, 29
    ''' or 60 match no case. There is no Case Else, so an unmatched or negative index leaves all
    ''' three fields as the previous call set them, or at their initial values if there was no
    ''' earlier call.
    ''' </summary>
    Private Sub SelectTemplate(ByVal idPlantilla As Long)
        ' The id is offset by a resolved base, so an id equal to that base gives index 0 and one
        ' greater gives index 1.
        Dim indice As Long = idPlantilla - ConstantResolver.Resolve(1976)
        Select Case indice
            Case 0
                _label = Literals.GetText(70577)
                _footer = Literals.GetText(70676)
                ' Most low indices share this header; indices 5, 16 to 20 and 22 to 28 use a
                ' second header instead.
                _header = Literals.GetText(70729)
            Case 1
                _label = Literals.GetText(70752)
                _footer = Literals.GetText(70847)
                _header = Literals.GetText(70729)
            Case 2
                _label = Literals.GetText(70896)
                _footer = Literals.GetText(70985)
                _header = Literals.GetText(70729)
            Case 3
                _label = Literals.GetText(71034)
                _footer = Literals.GetText(71113)
                _header = Literals.GetText(70729)
            Case 4
                _label = Literals.GetText(71152)
                _footer = Literals.GetText(71247)
                _header = Literals.GetText(70729)
            Case 5
                _label = Literals.GetText(71300)
                _footer = Literals.GetText(71403)
                _header = Literals.GetText(71442)
            Case 6
                _label = Literals.GetText(71455)
                _footer = Literals.GetText(71578)
                _header = Literals.GetText(70729)
            Case 7
                _label = Literals.GetText(71631)
                _footer = Literals.GetText(71718)
                _header = Literals.GetText(70729)
            Case 8
                _label = Literals.GetText(71765)
                _footer = Literals.GetText(71850)
                _header = Literals.GetText(70729)
            Case 9
                _label = Literals.GetText(71885)
                _footer = Literals.GetText(71976)
                _header = Literals.GetText(70729)
            ' Indices 10 and 12 yield identical texts, so two ids two apart select the same
            ' template, while 11 between them matches nothing.
            Case 10, 12
                _label = Literals.GetText(72017)
                _footer = Literals.GetText(72118)
                _header = Literals.GetText(70729)
            Case 13
                _label = Literals.GetText(72175)
                _footer = Literals.GetText(72268)
                _header = Literals.GetText(70729)
            Case 14
                _label = Literals.GetText(72315)
                _footer = Literals.GetText(72408)
                _header = Literals.GetText(70729)
            Case 15
                ' Index 15 clears the label and footer and keeps only the header; indices 20 and
                ' 28 do the same with the second header.
                _label = ""
                _footer = ""
                _header = Literals.GetText(70729)
            Case 16
                _label = Literals.GetText(72459)
                _footer = Literals.GetText(72584)
                _header = Literals.GetText(71442)
            Case 17
                _label = Literals.GetText(72621)
                _footer = Literals.GetText(72740)
                _header = Literals.GetText(71442)
            Case 18
                _label = Literals.GetText(72769)
                _footer = Literals.GetText(72901)
                _header = Literals.GetText(71442)
            Case 19
                _label = Literals.GetText(72930)
                _footer = Literals.GetText(73057)
                _header = Literals.GetText(71442)
            Case 20
                _label = ""
                _footer = ""
                _header = Literals.GetText(71442)
            Case 21
                _label = Literals.GetText(73090)
                _footer = Literals.GetText(73185)
                _header = Literals.GetText(70729)
            Case 22
                _label = Literals.GetText(73216)
                _footer = Literals.GetText(73337)
                _header = Literals.GetText(71442)
            Case 23
                _label = Literals.GetText(73386)
                _footer = Literals.GetText(73501)
                _header = Literals.GetText(71442)
            Case 24
                ' From index 24 onward every case sets an empty label, so only the footer and
                ' header differ between templates.
                _label = ""
                _footer = Literals.GetText(73544)
                _header = Literals.GetText(71442)
            Case 25
                _label = ""
                _footer = Literals.GetText(73569)
                _header = Literals.GetText(71442)
            Case 26
                _label = ""
                _footer = Literals.GetText(73596)
                _header = Literals.GetText(71442)
            Case 27
                _label = ""
                _footer = Literals.GetText(73623)
                _header = Literals.GetText(71442)
            Case 28
                _label = ""
                _footer = ""
                _header = Literals.GetText(71442)
            Case 42
                _label = ""
                _footer = Literals.GetText(73656)
                _header = Literals.GetText(71442)
            Case 43
                _label = ""
                _footer = Literals.GetText(73679)
                _header = Literals.GetText(71442)
            Case 44
                _label = ""
                _footer = Literals.GetText(73700)
                _header = Literals.GetText(71442)
            Case 45
                _label = ""
                _footer = Literals.GetText(73729)
                _header = Literals.GetText(71442)
            ' From index 62 on, every case uses a third header text.
            Case 62
                _label = ""
                _footer = Literals.GetText(73758)
                _header = Literals.GetText(73799)
            Case 63
                _label = ""
                _footer = Literals.GetText(73818)
                _header = Literals.GetText(73799)
            Case 64
                _label = ""
                _footer = Literals.GetText(73855)
                _header = Literals.GetText(73799)
            Case 68
                _label = ""
                _footer = Literals.GetText(73886)
                _header = Literals.GetText(73799)
            Case 69
                _label = ""
                _footer = Literals.GetText(73925)
                _header = Literals.GetText(73799)
            Case 70
                _label = ""
                _footer = Literals.GetText(73968)
                _header = Literals.GetText(73799)
            Case 71
                _label = ""
                _footer = Literals.GetText(74007)
                _header = Literals.GetText(73799)
            Case 72
                _label = ""
                _footer = Literals.GetText(74036)
                _header = Literals.GetText(73799)
            Case 73
                _label = ""
                _footer = Literals.GetText(74075)
                _header = Literals.GetText(73799)
            Case 74
                _label = ""
                _footer = Literals.GetText(74118)
                _header = Literals.GetText(73799)
            Case 75
                _label = ""
                _footer = Literals.GetText(74161)
                _header = Literals.GetText(73799)
            Case 76
                _label = ""
                _footer = Literals.GetText(74202)
                _header = Literals.GetText(73799)
            Case 77
                _label = ""
                _footer = Literals.GetText(74235)
                _header = Literals.GetText(73799)
            Case 78
                _label = ""
                _footer = Literals.GetText(74276)
                _header = Literals.GetText(73799)
            Case 85
                _label = ""
                _footer = Literals.GetText(74313)
                _header = Literals.GetText(73799)
            Case 86
                _label = ""
                _footer = Literals.GetText(74360)
                _header = Literals.GetText(73799)
            Case 87
                _label = ""
                _footer = Literals.GetText(74399)
                _header = Literals.GetText(73799)
            Case 94
                _label = ""
                _footer = Literals.GetText(74440)
                _header = Literals.GetText(73799)
        End Select
    End Sub

    ''' <summary>
    ''' Returns the full message body for one template id, recipient name and text. It must call
    ''' SelectTemplate first so that _label matches this id; if the id matches no case, the label
    ''' left by an earlier call is used.
    ''' </summary>
    Private Function BuildMessage(ByVal idPlantilla As Long, ByVal nombre As String, ByVal texto As String) As String
        SelectTemplate(idPlantilla)
        ' Each slot is addressed through a resolved index, so the order of fragments follows those
        ' resolved values and not the order of these assignments. The array size must exceed every
        ' resolved slot index, or an assignment throws. String.Concat treats any Nothing element,
        ' such as a null nombre or texto, as empty text.
        Dim partes As String() = ArrayFactory.CreateStrings(ConstantResolver.Resolve(1984))
        partes(ConstantResolver.Resolve(1988)) = Literals.GetText(74479)
        ' nombre fills two slots, so the name appears twice in the message.
        partes(ConstantResolver.Resolve(1992)) = nombre
        partes(ConstantResolver.Resolve(1996)) = Literals.GetText(75039)
        partes(ConstantResolver.Resolve(2000)) = texto
        partes(ConstantResolver.Resolve(2004)) = Literals.GetText(75355)
        partes(ConstantResolver.Resolve(2008)) = nombre
        partes(ConstantResolver.Resolve(2012)) = Literals.GetText(75557)
        ' An empty label adds nothing between the fragments on either side of it.
        partes(ConstantResolver.Resolve(2016)) = _label
        partes(ConstantResolver.Resolve(2020)) = Literals.GetText(57718)
        ' The signature and three closing fragments are added after the joined slots with &, which
        ' turns GetSignature's Object result into text.
        Return String.Concat(partes) & GetSignature() & Literals.GetText(43835) & Literals.GetText(43862) & Literals.GetText(43877)
    End Function

    ''' <summary>
    ''' Returns the fixed signature fragment typed as Object, which the &amp; in BuildMessage
    ''' converts to a string.
    ''' </summary>
    Private Function GetSignature() As Object
        Return Literals.GetText(76091)
    End Function

End Class
