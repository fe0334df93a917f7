''' <summary>
''' The colours of the program's screens: bars and panels, the focused field, buttons, text boxes
''' and the nested containers (hijo, nieto, bisnieto). The database holds no colour scheme, so the
''' system colours stand for it; ColorearFormulario applies them to a form and its controls.
''' </summary>
Public Class ColorearNet
    Private ReadOnly _con As ConexionNet
    Private ReadOnly _formulario As String

    Public Sub New(ByVal con As ConexionNet, ByVal disco As String, ByVal proc As String, ByVal formulario As String)
        _con = con
        _formulario = formulario
    End Sub

    Public Function ObtenerColorPadre() As Color
        Return SystemColors.Control
    End Function
    Public Function ObtenercolorHijo() As Color
        Return SystemColors.ControlLight
    End Function
    Public Function ObtenercolorNieto() As Color
        Return SystemColors.ControlLightLight
    End Function
    Public Function ObtenercolorBisNieto() As Color
        Return SystemColors.Window
    End Function
    Public Function ObtenerColor_Barras() As Color
        Return SystemColors.ActiveCaption
    End Function
    Public Function ObtenerColor_Foco() As Color
        Return SystemColors.Info
    End Function
    Public Function ObtenercolorFondoBoton() As Color
        Return SystemColors.ButtonFace
    End Function
    Public Function ObtenercolorTextBox() As Color
        Return SystemColors.Window
    End Function
    Public Function Obtenercolorletra() As Color
        Return SystemColors.ControlText
    End Function

    ''' <summary>The form takes the parent colour, and each level of containers below it the next.</summary>
    Public Sub ColorearFormulario(ByVal formulario As Control)
        formulario.BackColor = ObtenerColorPadre()
        ColorearHijos(formulario, 1)
    End Sub

    Private Sub ColorearHijos(ByVal padre As Control, ByVal nivel As Integer)
        For Each c As Control In padre.Controls
            If TypeOf c Is TextBox OrElse TypeOf c Is ComboBox Then
                c.BackColor = ObtenercolorTextBox()
            ElseIf TypeOf c Is Button Then
                c.BackColor = ObtenercolorFondoBoton()
            ElseIf TypeOf c Is Panel OrElse TypeOf c Is GroupBox Then
                c.BackColor = If(nivel = 1, ObtenercolorHijo(), If(nivel = 2, ObtenercolorNieto(), ObtenercolorBisNieto()))
                ColorearHijos(c, nivel + 1)
            End If
        Next
    End Sub
End Class
