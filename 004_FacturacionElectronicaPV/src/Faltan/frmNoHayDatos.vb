Partial Class frmNoHayDatos

    ' Stand-in for the hidden strings frmNoHayDatos's form reads as VB.frmPrincipal.modcontrol.RecuperarValor(n):
    ' each returns the empty string; nothing is decoded.
    Private Class VB
        Public Class frmPrincipal
            Public Class modcontrol
                Public Shared Function RecuperarValor(ByVal ParamArray valores() As Object) As String
                    Return ""
                End Function
            End Class
        End Class
    End Class

End Class
