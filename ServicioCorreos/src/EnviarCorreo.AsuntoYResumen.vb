' Builds the text of outgoing emails by joining strings fetched from StringTable2 by numeric key
' with values the class holds: company details, contact and supplier names, a lookup result and
' two flags. Each builder works only on locals and its own parameters and returns a new string, so
' the builders can be called in any order. The same company block (CompanyName, SupportEmail,
' WebSite, LegalNotice, Address twice, Footer) is repeated inline in every builder between
' differing opening and closing keys, so a change to that block must be made in each place.
Partial Public Class EnviarCorreo

    ''' <summary>
    ''' Returns a whole message text rather than a single subject line: it picks a title and summary
    ''' by tipo, then adds either the lookup result or the title, an optional extra paragraph, and
    ''' the company block.
    ''' </summary>
    Private Function BuildSubjectLine(tipo As String) As String
        Dim tituloDocumento As String
        Dim resumenCorreo As String
        ' These defaults equal the first case's values, so a tipo that matches no case produces
        ' the same text as that case.
        tituloDocumento = StringTable2.GetString(15738)
        resumenCorreo = StringTable2.GetString(15753)
        ' Only tipo is upper-cased, while the case keys are compared exactly as the table returns
        ' them, so a key containing lowercase letters could never be matched.
        Select Case UCase(tipo)
            Case StringTable2.GetString(670)
                tituloDocumento = StringTable2.GetString(15738)
                resumenCorreo = StringTable2.GetString(15753)

            Case StringTable2.GetString(700)
                tituloDocumento = StringTable2.GetString(15801)
                resumenCorreo = StringTable2.GetString(15824)

            Case StringTable2.GetString(685)
                tituloDocumento = StringTable2.GetString(15869)
                resumenCorreo = StringTable2.GetString(15884)

            Case StringTable2.GetString(15790)
                tituloDocumento = StringTable2.GetString(15921)
                resumenCorreo = StringTable2.GetString(15932)

            Case StringTable2.GetString(1369)
                tituloDocumento = StringTable2.GetString(15965)
                resumenCorreo = StringTable2.GetString(15982)
        End Select
        Dim cuerpoEmail As String = ""
        cuerpoEmail = StringTable2.GetString(16021) & resumenCorreo & StringTable2.GetString(16711)

        ' A non-empty _lookupResult takes the place of the title in the body. Because .Length is
        ' read directly, _lookupResult must not be Nothing here.
        If _lookupResult.Length > 0 Then
            cuerpoEmail = cuerpoEmail + StringTable2.GetString(17397) & _lookupResult & StringTable2.GetString(17655)
        Else
            cuerpoEmail = cuerpoEmail + StringTable2.GetString(17712) & tituloDocumento & StringTable2.GetString(18366)
        End If

        cuerpoEmail = cuerpoEmail + StringTable2.GetString(18483)

        ' The extra paragraph applies only to the tipo matching key 700. Confidential wins over
        ' default-client, and when neither flag is set nothing is added.
        If UCase(tipo) = StringTable2.GetString(700) Then
            If _isConfidential Then
                cuerpoEmail = cuerpoEmail + StringTable2.GetString(19121)
            Else
                If _isDefaultClient Then
                    cuerpoEmail = cuerpoEmail + StringTable2.GetString(20109)

                End If
            End If
        End If

        cuerpoEmail = cuerpoEmail & StringTable2.GetString(21105) & CompanyName & StringTable2.GetString(6621) & SupportEmail & StringTable2.GetString(6999) & WebSite & StringTable2.GetString(1339) & LegalNotice & StringTable2.GetString(7357) & Address & StringTable2.GetString(7967) & Address & StringTable2.GetString(8090) & Footer & StringTable2.GetString(21735)
        Return cuerpoEmail

    End Function

    ''' <summary>
    ''' Returns just the company block, wrapped in its own opening key and the closing key 8470 that
    ''' BuildContactSummary also uses.
    ''' </summary>
    Private Function BuildSummary() As String
        Dim resumen As String = ""
        resumen = StringTable2.GetString(26495) & CompanyName & StringTable2.GetString(6621) & SupportEmail & StringTable2.GetString(6999) & WebSite & StringTable2.GetString(1339) & LegalNotice & StringTable2.GetString(7357) & Address & StringTable2.GetString(7967) & Address & StringTable2.GetString(8090) & Footer & StringTable2.GetString(8470)
        Return resumen

    End Function

    ''' <summary>
    ''' Puts CompanyName, nomContacto and nomProveedor ahead of the usual company block.
    ''' </summary>
    Private Function BuildContactSummary() As String
        Dim resumenContacto As String = ""
        resumenContacto = StringTable2.GetString(29647) & CompanyName & StringTable2.GetString(30353) & nomContacto & StringTable2.GetString(31321) & nomProveedor & StringTable2.GetString(31328) & CompanyName & StringTable2.GetString(6621) & SupportEmail & StringTable2.GetString(6999) & WebSite & StringTable2.GetString(1339) & LegalNotice & StringTable2.GetString(7357) & Address & StringTable2.GetString(7967) & Address & StringTable2.GetString(8090) & Footer & StringTable2.GetString(8470)
        Return resumenContacto

    End Function

    Private Function BuildMailBody(asunto As String, mensaje As String, tipoPie As String) As String
        Dim cuerpoEmail As String = ""
        ' The subject and message get the same replacement, and the message also gets a second one
        ' applied after the first.
        asunto = asunto.Replace(StringTable2.GetString(2721), StringTable2.GetString(2726))
        mensaje = mensaje.Replace(StringTable2.GetString(2721), StringTable2.GetString(2726))
        mensaje = mensaje.Replace(StringTable2.GetString(32760), StringTable2.GetString(32763))
        Dim pieCorreo As String = StringTable2.GetString(32776) & CompanyName & StringTable2.GetString(6621) & SupportEmail & StringTable2.GetString(6999) & WebSite & StringTable2.GetString(1339) & LegalNotice & StringTable2.GetString(7357) & Address & StringTable2.GetString(7967) & Address & StringTable2.GetString(8090) & Footer & StringTable2.GetString(33086)
        ' Three keys swap the footer for fixed text without any company details. An empty tipoPie
        ' drops the footer, and any other value keeps the default block built above.
        If tipoPie = StringTable2.GetString(33129) Then
            pieCorreo = StringTable2.GetString(33164)
        ElseIf tipoPie = StringTable2.GetString(2238) Then
            pieCorreo = StringTable2.GetString(33860)
        ElseIf tipoPie = StringTable2.GetString(34556) Then
            pieCorreo = StringTable2.GetString(34587)
        ElseIf tipoPie = "" Then
            pieCorreo = ""
        End If
        cuerpoEmail = StringTable2.GetString(35279) & asunto & StringTable2.GetString(37481) & mensaje & StringTable2.GetString(38657) & pieCorreo & StringTable2.GetString(39027)
        Return cuerpoEmail

    End Function

End Class
