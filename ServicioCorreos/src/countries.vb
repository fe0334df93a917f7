''' <summary>
''' The kinds of client database FrmSelPlantilla tells apart by the server in the connection string.
''' </summary>
Friend Class countries
    Public Const España As String = "España"
    Public Const Garrevia As String = "Garrevia"
    Public Const Belvino As String = "Belvino"
End Class
