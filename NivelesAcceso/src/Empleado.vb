''' <summary>
''' An employee as the login and permission panels show it (PanelLoader puts one in each panel button's Valor).
''' </summary>
Public Class Empleado
    Public idEmpleado As String
    Public nombre As String
    Public apellidos As String
    Public codigo As String
    Public login As String
    Public contraseña As String

    Public Sub New(ByVal _idEmpleado As String, ByVal _nombre As String, ByVal _apellidos As String, ByVal _codigo As String, ByVal _login As String, ByVal _contraseña As String)
        idEmpleado = _idEmpleado
        nombre = _nombre
        apellidos = _apellidos
        codigo = _codigo
        login = _login
        contraseña = _contraseña
    End Sub
End Class
