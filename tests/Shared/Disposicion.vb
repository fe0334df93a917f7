''' <summary>Whether a screen opens laid out: a control is shown, has a size and lies inside its window.</summary>
Public Module Disposicion
    Public Function DentroDeLaVentana(c As Control) As Boolean
        Dim ventana As Form = c.FindForm()
        If Not c.Visible OrElse c.Width <= 0 OrElse c.Height <= 0 Then Return False
        Dim caja As Rectangle = ventana.RectangleToClient(c.Parent.RectangleToScreen(c.Bounds))
        Return ventana.ClientRectangle.Contains(caja)
    End Function

    ''' <summary>Each named control of the window is shown inside it.</summary>
    Public Sub Maquetados(ventana As Form, ParamArray nombres As String())
        For Each nombre In nombres
            Assert.True(DentroDeLaVentana(Ctl(Of Control)(ventana, nombre)), nombre & " no se ve dentro de la ventana")
        Next
    End Sub
End Module
