Partial Class Imprimir_R

    ' The line break and the printer control characters the ticket text is built with (the name
    ' gives each code: ESC t selects the code page, ESC M the font).
    Private Const CHR_10 As String = Chr(10)
    Private Const CHR_2 As String = Chr(2)
    Private Const CHR_27_116 As String = Chr(27) & Chr(116)
    Private Const CHR_27_77 As String = Chr(27) & Chr(77)
    Private Const ENTER As String = vbCrLf
    Private Const new_line As String = vbCrLf

    ' The connection the files use under these names: the one the constructor keeps as bd.
    Private ReadOnly Property accesoBD As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property ConexionBDLocal As ConexionNet
        Get
            Return bd
        End Get
    End Property

End Class
