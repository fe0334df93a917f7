' Loads an embedded resource into a byte array once per process and returns length-prefixed
' strings from it by byte offset. DecodeString reads a variable-width length at the offset,
' decodes that many following bytes as UTF-16 and interns the result.
Imports LocucionVoz
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Text
Imports System.Reflection
Imports System.IO

Namespace Global.Support
Friend Class ResourceStrings
    ''' <summary>
    ''' Runs once before the first access; the resource name is stored as Base64 and is converted
    ''' back to UTF-8 text before the lookup.
    ''' </summary>
    Shared Sub New()
        If ResourceData Is Nothing Then
            Dim resourceName As String = "TG9jdWNpb25Wb3ok"
            Dim nameBytes As Byte() = Convert.FromBase64String(resourceName)
            resourceName = System.Text.Encoding.UTF8.GetString(nameBytes, 0, nameBytes.Length)
            Dim resourceStream As Stream = Assembly.GetExecutingAssembly().GetManifestResourceStream(resourceName)
            ResourceData = StreamBytesReader.ReadBytes(97L, resourceStream)
        End If
    End Sub

    Friend Shared Function DecodeString(ByVal index As Integer) As String
        Dim length As Integer = 0
        ' The high bits of the first byte choose the width of the length: 0x05 gives length 5 in
        ' one byte, and 0x81 0x02 gives (0x01 << 8) Or 0x02 = 258 in two bytes.
        If (ResourceData(index) And &H80) = 0 Then
            length = ResourceData(index)
            index += 1
        Else
            If (ResourceData(index) And &H40) = 0 Then
                length = (ResourceData(index) And &H7F) << 8
                length = length Or ResourceData(index + 1)
                index += 2
            Else
                length = (ResourceData(index) And &H3F) << 24
                length = length Or CInt(ResourceData(index + 1)) << 16
                length = length Or CInt(ResourceData(index + 2)) << 8
                length = length Or ResourceData(index + 3)
                index += 4
            End If
        End If

        If length < 1 Then
            Return String.Empty
        End If

        ' The length counts bytes, not characters, so 258 bytes yield 129 characters; interning
        ' returns a shared instance for repeated lookups.
        Dim text As String = System.Text.Encoding.Unicode.GetString(ResourceData, index, length)
        Return String.Intern(text)
    End Function

    Friend Shared ReadOnly ResourceData() As Byte
End Class

End Namespace
