''' <summary>XML and Base64 conversions the senders use on the tax office's replies and requests.</summary>
Friend Class FuncionesPV

    Public Shared Function StringToXML(ByVal texto As String) As System.Xml.XmlDocument
        Dim doc As New System.Xml.XmlDocument()
        doc.LoadXml(texto)
        Return doc
    End Function

    Public Shared Function EncodeStrToBase64(ByVal texto As String) As String
        Return Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(texto))
    End Function

    Public Shared Function DecodeBase64ToXML(ByVal base64 As String) As System.Xml.XmlDocument
        Return StringToXML(System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(base64)))
    End Function

End Class

''' <summary>Report captions in the program's language, as IdiomasNet translates the forms.</summary>
Friend Class MdlMultilang
    Public Shared Function traducirTexto(ByVal con As ConexionNet, ByVal texto As String) As String
        Return IdiomasNet.TraducirTexto(con, texto)
    End Function
End Class
