' Plain stand-in for the mail texts EnviarCorreo reads under the names m01..m107, Warning and
' LineaEnBlanco, whose wording is hidden from the repository: every text is the empty string.
Partial Public Class EnviarCorreo
    Private ReadOnly m01 As String = "", m02 As String = "", m03 As String = "", m04 As String = "", m05 As String = ""
    Private ReadOnly m16 As String = "", m34 As String = "", m37 As String = "", m48 As String = "", m61 As String = ""
    Private ReadOnly m72 As String = "", m75 As String = "", m92 As String = "", m94 As String = "", m96 As String = ""
    Private ReadOnly m97 As String = "", m107 As String = ""
    Private ReadOnly Warning As String = "", LineaEnBlanco As String = ""
End Class
