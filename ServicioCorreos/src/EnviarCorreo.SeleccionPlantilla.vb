' Builds plain-text email bodies by concatenating fixed pieces from StringTable2 with
' caller-supplied values. SelectTemplate maps an outgoing-mail type to three text fields kept on
' the class. BuildMessage calls it first and splices the lead text into its body, so those fields
' are state shared between calls. ComposeNotice builds a separate body from three values and
' LookupTemplate, without touching the template fields. Both builders end with the GetDefaultValue
' text and the same three closing pieces, while IsWellFormed separately checks a
' "location##file.ext" string.
Imports CodeLookup

Partial Public Class EnviarCorreo

    ''' <summary>
    ''' Only the listed types assign the three fields. Any unlisted value leaves them as
    ''' they were, so the text from the previous call is reused (Nothing before any call). Type 11
    ''' shares type 13's text.
    ''' </summary>
    Private Sub SelectTemplate(ByVal _TipoCorreoSalida As Long)
        ' Separator comes from only three keys: most types use 78107, types 6, 17–29 and 43–46 use
        ' 78820, and types 63–65 use 81177.
        Select Case _TipoCorreoSalida
            Case 1
                _leadText = StringTable2.GetString(77955)
                Suffix = StringTable2.GetString(78054)
                Separator = StringTable2.GetString(78107)
            Case 2
                _leadText = StringTable2.GetString(78130)
                Suffix = StringTable2.GetString(78225)
                Separator = StringTable2.GetString(78107)
            Case 3
                _leadText = StringTable2.GetString(78274)
                Suffix = StringTable2.GetString(78363)
                Separator = StringTable2.GetString(78107)
            Case 4
                _leadText = StringTable2.GetString(78412)
                Suffix = StringTable2.GetString(78491)
                Separator = StringTable2.GetString(78107)
            Case 5
                _leadText = StringTable2.GetString(78530)
                Suffix = StringTable2.GetString(78625)
                Separator = StringTable2.GetString(78107)
            Case 6
                _leadText = StringTable2.GetString(78678)
                Suffix = StringTable2.GetString(78781)
                Separator = StringTable2.GetString(78820)
            Case 7
                _leadText = StringTable2.GetString(78833)
                Suffix = StringTable2.GetString(78956)
                Separator = StringTable2.GetString(78107)
            Case 8
                _leadText = StringTable2.GetString(79009)
                Suffix = StringTable2.GetString(79096)
                Separator = StringTable2.GetString(78107)
            Case 9
                _leadText = StringTable2.GetString(79143)
                Suffix = StringTable2.GetString(79228)
                Separator = StringTable2.GetString(78107)
            Case 10
                _leadText = StringTable2.GetString(79263)
                Suffix = StringTable2.GetString(79354)
                Separator = StringTable2.GetString(78107)
            Case 11, 13
                _leadText = StringTable2.GetString(79395)
                Suffix = StringTable2.GetString(79496)
                Separator = StringTable2.GetString(78107)
            Case 14
                _leadText = StringTable2.GetString(79553)
                Suffix = StringTable2.GetString(79646)
                Separator = StringTable2.GetString(78107)
            Case 15
                _leadText = StringTable2.GetString(79693)
                Suffix = StringTable2.GetString(79786)
                Separator = StringTable2.GetString(78107)
            Case 16
                ' Types 16, 21 and 29 clear both lead text and suffix, so BuildMessage puts
                ' nothing between its surrounding fixed pieces at the lead-text spot.
                _leadText = ""
                Suffix = ""
                Separator = StringTable2.GetString(78107)
            Case 17
                _leadText = StringTable2.GetString(79837)
                Suffix = StringTable2.GetString(79962)
                Separator = StringTable2.GetString(78820)
            Case 18
                _leadText = StringTable2.GetString(79999)
                Suffix = StringTable2.GetString(80118)
                Separator = StringTable2.GetString(78820)
            Case 19
                _leadText = StringTable2.GetString(80147)
                Suffix = StringTable2.GetString(80279)
                Separator = StringTable2.GetString(78820)
            Case 20
                _leadText = StringTable2.GetString(80308)
                Suffix = StringTable2.GetString(80435)
                Separator = StringTable2.GetString(78820)
            Case 21
                _leadText = ""
                Suffix = ""
                Separator = StringTable2.GetString(78820)
            Case 22
                _leadText = StringTable2.GetString(80468)
                Suffix = StringTable2.GetString(80563)
                Separator = StringTable2.GetString(78107)
            Case 23
                _leadText = StringTable2.GetString(80594)
                Suffix = StringTable2.GetString(80715)
                Separator = StringTable2.GetString(78820)
            Case 24
                _leadText = StringTable2.GetString(80764)
                Suffix = StringTable2.GetString(80879)
                Separator = StringTable2.GetString(78820)
            Case 25
                ' Types 25–28, 43–46 and 63–65 clear the lead text but still set a suffix of their
                ' own.
                _leadText = ""
                Suffix = StringTable2.GetString(80922)
                Separator = StringTable2.GetString(78820)
            Case 26
                _leadText = ""
                Suffix = StringTable2.GetString(80947)
                Separator = StringTable2.GetString(78820)
            Case 27
                _leadText = ""
                Suffix = StringTable2.GetString(80974)
                Separator = StringTable2.GetString(78820)
            Case 28
                _leadText = ""
                Suffix = StringTable2.GetString(81001)
                Separator = StringTable2.GetString(78820)
            Case 29
                _leadText = ""
                Suffix = ""
                Separator = StringTable2.GetString(78820)
            Case 43
                _leadText = ""
                Suffix = StringTable2.GetString(81034)
                Separator = StringTable2.GetString(78820)
            Case 44
                _leadText = ""
                Suffix = StringTable2.GetString(81057)
                Separator = StringTable2.GetString(78820)
            Case 45
                _leadText = ""
                Suffix = StringTable2.GetString(81078)
                Separator = StringTable2.GetString(78820)
            Case 46
                _leadText = ""
                Suffix = StringTable2.GetString(81107)
                Separator = StringTable2.GetString(78820)
            Case 63
                _leadText = ""
                Suffix = StringTable2.GetString(81136)
                Separator = StringTable2.GetString(81177)
            Case 64
                _leadText = ""
                Suffix = StringTable2.GetString(81196)
                Separator = StringTable2.GetString(81177)
            Case 65
                _leadText = ""
                Suffix = StringTable2.GetString(81233)
                Separator = StringTable2.GetString(81177)
            ' Left empty on purpose so that unlisted types fall through without assigning
            ' anything.
            Case Else

        End Select

    End Sub

    Private Function BuildMessage(ByVal _TipoCorreoSalida As Long, ByVal primerDato As String, ByVal segundoDato As String) As String
        ' Must run before the concatenation below, because that line reads _leadText and would
        ' otherwise get whatever an earlier call left there.
        SelectTemplate(_TipoCorreoSalida)
        Dim strCuerpoMensajeCorreo As String = ""

        ' Order is fixed text, primerDato, text, segundoDato, text, primerDato again, text, lead
        ' text, text, default value, then three closing pieces. For example, type 16 gives an
        ' empty lead text, so the pieces on either side of it join directly.
        strCuerpoMensajeCorreo = StringTable2.GetString(81264) & primerDato & StringTable2.GetString(81824) & segundoDato & StringTable2.GetString(82140) & primerDato & StringTable2.GetString(82342) & _leadText & StringTable2.GetString(65096) & GetDefaultValue() & StringTable2.GetString(51213) & StringTable2.GetString(51240) & StringTable2.GetString(51255)

        Return strCuerpoMensajeCorreo

    End Function

    ''' <summary>
    ''' Declared As Object, but it returns a table string, and the &amp; in both builders turns it
    ''' back into text.
    ''' </summary>
    Private Function GetDefaultValue() As Object
        Return StringTable2.GetString(82876)
    End Function

    Private Function IsWellFormed(ByVal cadena As String) As Boolean
        ' Stays False unless every nested check passes, so any early mismatch reaches the message
        ' box below.
        Dim _cadenasalida As Boolean = False
        'COMPROBAMOS QUE EXISTE EL ARRAY DE IMAGENES
        If cadena.Length > 0 Then
            If cadena.Contains("##") Then
                ' Contains("##") guarantees Split returns at least two elements, so indexes 0 and
                ' 1 exist. Anything after a second "##" is ignored, so "a##b.c##d" still passes.
                Dim _ubicacionImg As String = Split(cadena, "##")(0)
                Dim _nombreArchivoImg As String = Split(cadena, "##")(1)
                'Si los dos elementos existen y tienen valor
                If _ubicacionImg.Length > 0 And _nombreArchivoImg.Length > 0 Then
                    'Comprobamos que el nombre del archivo contiene punto y extension
                    If _nombreArchivoImg.Contains(".") Then
                        ' Only the first two dot-separated parts are checked. "logo.png" and
                        ' "logo.tar.gz" pass, while ".png" and "logo." fail. For
                        ' "C:\img##logo.png" the parts are "C:\img" and "logo.png", giving "logo"
                        ' and "png", so the result is True.
                        If Split(_nombreArchivoImg, ".")(0).Length > 0 And Split(_nombreArchivoImg, ".")(1).Length > 0 Then
                            'asignamos a la cadena a true
                            _cadenasalida = True
                        End If
                    End If
                End If
            End If
        End If

        ' The user sees an information box before False is returned, so this call blocks until the
        ' box is dismissed.
        If _cadenasalida = False Then
            MsgBox("No existe cadena con el formato correcto", vbInformation, "Envio de email")
        End If

        Return _cadenasalida

    End Function

    Private Function ComposeNotice(ByVal primerDato As String, ByVal segundoDato As String, ByVal tercerDato As String) As String
        Dim strCuerpoMensajeCorreo As String = ""

        ' segundoDato is inserted twice and also passed to LookupTemplate, whose text sits between
        ' them and tercerDato. The tail reuses the GetDefaultValue text and the 51213/51240/51255
        ' closing pieces that BuildMessage also uses.
        strCuerpoMensajeCorreo = StringTable2.GetString(86722) & primerDato & StringTable2.GetString(87592) & segundoDato & StringTable2.GetString(87834) & segundoDato & StringTable2.GetString(88000) & LookupTemplate(segundoDato) & StringTable2.GetString(88902) & tercerDato & StringTable2.GetString(70168) & GetDefaultValue() & StringTable2.GetString(51213) & StringTable2.GetString(51240) & StringTable2.GetString(51255)

        Return strCuerpoMensajeCorreo

    End Function

End Class
