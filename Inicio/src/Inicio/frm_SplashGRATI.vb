Imports System.Data.OleDb

Namespace Inicio
''' <summary>
''' Pantalla de inicio de la edición GRATI: la de TPV. El arranque la muestra, la oculta al abrir otras
''' ventanas (TopMost) y la cierra, y de la segunda, la creada con la conexión, lee su DialogResult.
''' </summary>
Public Class frm_SplashGRATI
    Inherits frm_SplashTPV

    Public Sub New(ByVal con As OleDbConnection, ByVal _disco_num As String, ByVal _proc As String)
        MyBase.New(con, _disco_num, _proc)
    End Sub

    Public Sub New(ByVal _soloAbre As Boolean)
        MyBase.New(_soloAbre)
    End Sub
End Class
End Namespace
