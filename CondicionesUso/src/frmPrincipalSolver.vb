' Form that keeps the given OleDb connection, builds its controls, hands its size and the primary
' screen's working area to Redimensionar, colors itself through that connection, and closes on the
' exit button.
Imports Redimensionar
Imports System.Data.OleDb
Public Class frmPrincipalSolver
    Dim cnn As OleDbConnection

    Sub New(ByVal _con As OleDbConnection)
        ' Must be set before lanzarPrincipal runs, because the Colorear step there receives cnn.
        cnn = _con
        lanzarPrincipal()
    End Sub

    Sub lanzarPrincipal()
        InitializeComponent()

        Dim r As New Redimensionar.Redimensionar()
        r.CambiarTamaño(Me, Width, Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        Dim Color As New Redimensionar.Colorear(cnn, "", "")
        Color.ColorearFormulario(Me)

    End Sub

    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Close()
    End Sub

End Class
