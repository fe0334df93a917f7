Imports System.Data.OleDb

''' <summary>
''' Notice that asks the user to confirm the registration of the licence (opened by Inicio).
''' </summary>
Public Class frmConfirmacionRegistro

    Public Sub New(ByVal tipoLicencia As String, ByVal disco As String, ByVal proc As String, ByVal conexion As OleDbConnection)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        Me.lblTipoPrograma.Text = tipoLicencia

        Dim colorear As New Redimensionar.Colorear(conexion, disco, proc)
        colorear.ColorearFormulario(Me)
    End Sub

    Private Sub cmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click
        Me.Close()
    End Sub
End Class
