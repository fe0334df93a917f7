<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ' Variables globales
    Private _loaded As Boolean
    Private _database As ConexionBD.ConexionBD
    Private _bindingSource As BindingSource
    ''' <summary>
    ''' A public field, not a property, so writes from other classes run no code here. It is 0 until
    ''' something assigns it.
    ''' </summary>
    Public codigo As Long
    Private _dataPath As String
    Private _clientCode As Integer
    Private _utilities As Utilidades.Utilidades1
    Private _formMode As String
    ''' <summary>
    ''' False until set, so a fresh form is treated as not new unless the flag is raised.
    ''' </summary>
    Private _isNew As Boolean
    ''' <summary>
    ''' Shared, so this holds one value for every frmPrincipal in the application, not one per form.
    ''' It is cleared when that form closes.
    ''' </summary>
    Private Shared _instance As frmPrincipal
    Private _components As System.ComponentModel.IContainer

End Class
