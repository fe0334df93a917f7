<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ' Defino objetos
    ''' <summary>
    ''' Like every class-level Dim, these fields are Private, so only frmPrincipal can reach them,
    ''' including its other Partial files. Until assigned they hold Nothing, False or 0.
    ''' </summary>
    Dim _database As ConexionBD.ConexionBD

    ' Definición de datos 
    Dim _utilities As Utilidades.Utilidades1
    Dim _employeePermissions As PermisosEmpleado.PermisosEmpleado
    Dim _colorizer As Redimensionar.Colorear

    'declaramos una variable privada de la clase

End Class
