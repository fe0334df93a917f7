' Plain stand-in for the message texts EnviarCorreo reads under the names s113..s1454, whose
' wording is hidden from the repository: every text is the empty string.
Partial Public Class EnviarCorreo
    Private ReadOnly s113 As String = "", s114 As String = "", s561 As String = "", s948 As String = ""
    Private ReadOnly s1093 As String = "", s1110 As String = "", s1145 As String = "", s1244 As String = ""
    Private ReadOnly s1307 As String = "", s1336 As String = "", s1454 As String = ""
End Class
