' Declares fields the form keeps: one helper object of each of five types, a component container,
' and a shared reference to a form of this class.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' At class level Dim gives Private access, the same as the fields below.
    ''' </summary>
    Dim _dbConnection As ConexionBD.ConexionBD

    Private _resizer As Redimensionar.Redimensionar

    Private _colorScheme As Redimensionar.Colorear

    Private _utilities As Utilidades.Utilidades1

    Private _employeePermissions As PermisosEmpleado.PermisosEmpleado

    ''' <summary>
    ''' Shared, so every instance of this form reads and writes the same field.
    ''' </summary>
    Private Shared _instance As frmPrincipal

    Private _components As System.ComponentModel.IContainer

End Class
