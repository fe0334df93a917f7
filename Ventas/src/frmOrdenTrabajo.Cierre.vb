' Handles leaving the work-order form: it asks for confirmation when changes are pending and
' clears the loaded service only if the close goes ahead.
Imports ConexionBD.ConexionBaseDeDatos
Imports Comprobaciones.Comprobar
Imports PanelTactil
Imports Utilidades.Varios

Partial Public Class frmOrdenTrabajo
    Inherits System.Windows.Forms.Form

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        ' The Cancel result tells the caller nothing was accepted, and Close still passes through
        ' the FormClosing check below.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmOrdenTrabajo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If cambiosPendientes Then
            ' DefaultButton2 makes No the default, so pressing Enter keeps the form open.
            Dim resp As MsgBoxResult = MsgBox(Idioma.RetornarTraduccion(1136), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Idioma.RetornarTraduccion(429))
            If resp = MsgBoxResult.Yes Then
                servicioCargado = Nothing
            Else
                e.Cancel = True
            End If
        Else
            servicioCargado = Nothing
        End If
    End Sub

End Class
