''' <summary>
''' Stand-in for the sign-in at the tax office's identity service, which can't be had here: no
''' token is handed out, so accessToken stays empty and the senders go on without one.
''' </summary>
Public Class TokenHaciendaPV
    Public Property accessToken As String = ""

    Public Sub GetTokenHacienda(ByVal usuario As String, ByVal clave As String)
        accessToken = ""
    End Sub
End Class
