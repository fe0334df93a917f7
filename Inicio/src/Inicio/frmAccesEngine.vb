' Shows the product name, launches the ENGINE program from the startup directory and then closes
' itself, and blinks Label3 red on each timer tick.
Imports Licensing

Namespace Inicio
Public Class frmAccesEngine
    Private Sub frmAccesEngine_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.lblNomPrograma.Text = Application.ProductName
        If Application.ProductName.Contains("Premium") Then Me.lblNomPrograma.Text = AppInfo.SettingPrimary
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim miproceso As New Process
        miproceso.StartInfo.FileName = AppInfo.StartupDirectory & "/ENGINE"
        miproceso.Start()
        ' The form closes right after Start and does not wait for the engine to exit.
        Me.Close()
    End Sub

    Private Sub tmrResalto_Tick(sender As Object, e As EventArgs) Handles tmrResalto.Tick
        ' Each tick flips the colour, using Label8's colour as the normal one.
        If Label3.ForeColor = Color.Red Then
            Label3.ForeColor = Label8.ForeColor
        Else
            Label3.ForeColor = Color.Red
        End If
    End Sub
End Class
End Namespace
