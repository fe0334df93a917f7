<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRecuperar
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblTitulo As Label
    Friend WithEvents gridBorrados As DataGridView
    Friend WithEvents cmdRecuperar As Button
    Friend WithEvents cmdCancelar As Button

    Private Sub InitializeComponent()
        Me.lblTitulo = New Label()
        Me.gridBorrados = New DataGridView()
        Me.cmdRecuperar = New Button()
        Me.cmdCancelar = New Button()
        CType(Me.gridBorrados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Location = New Point(12, 9)
        Me.lblTitulo.Text = "Tipos de revisión borrados"
        Me.gridBorrados.AllowUserToAddRows = False
        Me.gridBorrados.AllowUserToDeleteRows = False
        Me.gridBorrados.ReadOnly = True
        Me.gridBorrados.RowHeadersVisible = False
        Me.gridBorrados.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.gridBorrados.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Me.gridBorrados.Name = "gridBorrados"
        Me.gridBorrados.Location = New Point(12, 32)
        Me.gridBorrados.Size = New Size(400, 260)
        Me.cmdRecuperar.Name = "cmdRecuperar"
        Me.cmdRecuperar.Location = New Point(212, 302)
        Me.cmdRecuperar.Size = New Size(96, 32)
        Me.cmdRecuperar.Text = "Recuperar"
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Location = New Point(316, 302)
        Me.cmdCancelar.Size = New Size(96, 32)
        Me.cmdCancelar.Text = "Cancelar"
        Me.ClientSize = New Size(424, 346)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.gridBorrados)
        Me.Controls.Add(Me.cmdRecuperar)
        Me.Controls.Add(Me.cmdCancelar)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Recuperar"
        CType(Me.gridBorrados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
