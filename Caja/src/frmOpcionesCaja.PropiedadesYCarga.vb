' Public properties let a caller configure the form before showing it; loading highlights the exit
' button and runs PantallaInicial, and the exit button closes the form with a dialog result.
Imports System.Data.SqlClient

Partial Public Class frmOpcionesCaja
    Inherits System.Windows.Forms.Form

    Public Property Accion As String
    Public Property VentaModificar As Long

    Public Property PresupuestoAbrir As Long

    Public Property ClienteMostrar As Long


    Private Sub CloseOnSalirClick(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' Setting DialogResult before Close lets a caller of ShowDialog read the result from a
        ' looked-up integer constant.
        Me.DialogResult = CType(CajaHelpers.Constants.GetInt(17512), DialogResult)
        Me.Close()
    End Sub

    Private Sub ResetExitButtonColor(sender As Object, e As EventArgs) Handles MyBase.Load
        cmd_Salir.BackColor = CajaHelpers.AppState.ColorSettings.ObtenerColor_Foco
        PantallaInicial()
    End Sub
End Class
