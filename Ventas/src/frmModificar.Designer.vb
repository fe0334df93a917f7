Partial Class frmModificar
  Inherits System.Windows.Forms.Form

  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Friend WithEvents lblCliente As System.Windows.Forms.Label
  Friend WithEvents lblFecha As System.Windows.Forms.Label
  Friend WithEvents lblNumVenta As System.Windows.Forms.Label
  Friend WithEvents lblVenta As System.Windows.Forms.Label
End Class
