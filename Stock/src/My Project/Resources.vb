Namespace My.Resources
    ''' <summary>
    ''' The texts the stock screens read by name: help folder and video, help messages, the title part
    ''' that names the manual, and the stock database's connection (as the other parts build theirs).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property titGestionStock As String = "Gestión de Stock"
        Friend ReadOnly Property dirManual As String = "\ayuda\"
        Friend ReadOnly Property linkYoutube As String = "https://www.youtube.com"
        Friend ReadOnly Property msgNoAyuda1 As String = "No existe el archivo de ayuda de "
        Friend ReadOnly Property msgNoAyuda2 As String = vbNewLine & "Debe crear dicho archivo y colocarlo en la carpeta:" & vbNewLine
        Friend ReadOnly Property cadenaConexion As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
        Friend ReadOnly Property bbddStock As String = "\Stock.mdb"
    End Module
End Namespace
