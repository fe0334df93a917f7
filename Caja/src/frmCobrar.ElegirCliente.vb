' Opens a customer selection dialog beside the form's separators when the invoice checkbox changes
' and no usable customer is set in _cliente, then stores the chosen customer and adjusts the print
' options.
Imports CajaHelpers

Partial Public Class frmCobrar
    Inherits System.Windows.Forms.Form

    Private Sub ChooseCustomer(sender As Object, e As EventArgs) Handles chkImprimirFactura.CheckedChanged
        If _cliente Is Nothing OrElse _cliente.Codigo = Constants.GetInt(9816) Then
            ' The dialog's top-left corner sits at the right edge of the vertical separator and
            ' below the horizontal one, in screen coordinates.
            Dim p As New Point(Me.Left + fr_SeparacionV.Left + fr_SeparacionV.Width, Me.Top + fr_SeparacionH1.Height)
            ' The width runs from that corner to the form's right edge.
            Dim s As New Size(Me.Left + Me.Width - p.X, Me.Height - fr_SeparacionH1.Height)
            Dim f As New frmSelClienteFactura(p, s, _empleado)
            If CInt(f.ShowDialog()) = Constants.GetInt(9820) Then
                _cliente = f.iClienteSel
                frObservacionesVenta.Visible = Constants.GetInt(9824) <> 0
                If StrComp(AppState.PrintTemplate, EncodedStringTable.DecodeString(8186), If(Constants.GetInt(9828) <> 0, CompareMethod.Text, CompareMethod.Binary)) = Constants.GetInt(9832) Then optA5.Checked = Constants.GetInt(9836) <> 0 Else chkFactura.Checked = Constants.GetInt(9840) <> 0
            Else
                ' Any other dialog result sets the checkbox that raised the event back from a
                ' constant.
                sender.Checked = Constants.GetInt(9852) <> 0
            End If
            ' A form shown with ShowDialog is not disposed on close, so it is released here.
            f.Dispose()
        End If
    End Sub

    Private Sub chkEnviarEmail_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnviarEmail.CheckedChanged
    End Sub

End Class
