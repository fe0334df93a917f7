' Controls that frmHistoricoDistribucion's code uses (or whose events it handles) and no file declared.

Partial Class frmHistoricoDistribucion

    Friend WithEvents cbTipoInforme As System.Windows.Forms.ComboBox

    ' Yes and no, as the screen's visibility reads them.
    Private Const Boleano_si As Boolean = True
    Private Const Boleano_no As Boolean = False


    ''' <summary>The history's help, as the other screens open theirs.</summary>
    Private Sub cmdAyuda_Click(sender As Object, e As EventArgs) Handles cmdAyuda.Click
        Principal.AbrirAyuda(lblTitulo.Text)
    End Sub

End Class
