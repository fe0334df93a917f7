''' <summary>
''' The colours of the program's screens (Redimensionar.Colorear, from the COLORES table of this
''' terminal), taken through this part's connection wrapper; the form's name is not used to pick them.
''' </summary>
Public Class ColorearNet
    Inherits Global.Redimensionar.Colorear

    Public Sub New(ByVal con As ConexionNet, ByVal disco As String, ByVal proc As String, ByVal formulario As String)
        MyBase.New(con._conexion, disco, proc)
    End Sub
End Class
