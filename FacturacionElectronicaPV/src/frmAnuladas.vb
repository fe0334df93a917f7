' The cancelled-invoices screen the option menus open (frmOpciones, frmOpcionesVF). It has no
' designer layout: it shows the cancelled documents of fac_registro in a grid.
Public Class frmAnuladas
    Inherits Form

    Friend WithEvents gridAnuladas As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}

    Public Sub New()
        Text = "Anuladas"
        Size = New Size(800, 500)
        StartPosition = FormStartPosition.CenterScreen
        Controls.Add(gridAnuladas)
    End Sub

    Private Sub frmAnuladas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Principal.bd Is Nothing Then Exit Sub
        gridAnuladas.DataSource = Principal.bd.ConsultaBD_DataTable("SELECT * FROM fac_registro WHERE anulada = True")
    End Sub
End Class
