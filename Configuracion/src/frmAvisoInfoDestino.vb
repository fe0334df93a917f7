''' <summary>
''' Modal dialog that puts the table name and record text into its label's placeholders and reports
''' the user's choice through DialogResult: Yes for the delete option, No for the keep option, and
''' Cancel for the exit button.
''' </summary>
Public Class frmAvisoInfoDestino
    Sub New(ByVal tabla As String, ByVal registros As String)
        InitializeComponent()
        Label1.Text = Label1.Text.Replace(My.Resources.Recursos.Tabla, tabla)
        Label1.Text = Label1.Text.Replace(My.Resources.Recursos.and_, registros)
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If optEliminar.Checked Then
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        ElseIf optConservar.Checked Then
            Me.DialogResult = Windows.Forms.DialogResult.No
        Else
            ' With neither option checked, DialogResult is left unset, so the dialog stays open
            ' after the warning.
            MsgBox(My.Resources.Recursos.DebeSeleccionarOpcion, MsgBoxStyle.Exclamation, My.Resources.Recursos.Atencion)
        End If
    End Sub

    Private Sub cmdSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
