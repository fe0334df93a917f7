<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNoHayDatos
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblInfoNoDatos = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblInfoNoDatos
        '
        Me.lblInfoNoDatos.Font = New System.Drawing.Font(VB.frmPrincipal.modcontrol.RecuperarValor(143915), 36!, System.Drawing.FontStyle.Bold)
        Me.lblInfoNoDatos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfoNoDatos.Location = New System.Drawing.Point(0, 0)
        Me.lblInfoNoDatos.Name = VB.frmPrincipal.modcontrol.RecuperarValor(259207)
        Me.lblInfoNoDatos.Size = New System.Drawing.Size(812, 58)
        Me.lblInfoNoDatos.TabIndex = 3
        Me.lblInfoNoDatos.Text = VB.frmPrincipal.modcontrol.RecuperarValor(259236)
        Me.lblInfoNoDatos.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmNoHayDatos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(812, 58)
        Me.Controls.Add(Me.lblInfoNoDatos)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = VB.frmPrincipal.modcontrol.RecuperarValor(259299)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = VB.frmPrincipal.modcontrol.RecuperarValor(259299)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblInfoNoDatos As Label
End Class
