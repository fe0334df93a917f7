''' <summary>
''' Transient notice form that closes itself as soon as it loses focus.
''' </summary>
Public Class frmNoHayDatos

    Private Sub frmNoHayDatos_LostFocus(sender As Object, e As EventArgs) Handles MyBase.LostFocus

        Me.Close()

    End Sub

End Class
