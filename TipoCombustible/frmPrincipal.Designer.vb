<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents frOkCancel As System.Windows.Forms.Panel
    Friend WithEvents cmdGuardar As System.Windows.Forms.Button
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdNuevo As System.Windows.Forms.Button
    Friend WithEvents cmdEliminar As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents frEliminar As System.Windows.Forms.Panel
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lblDescripcion As System.Windows.Forms.Label
    Friend WithEvents cmdEliminarSi As System.Windows.Forms.Button
    Friend WithEvents cmdCancelarEliminar As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtBuscaNombre As System.Windows.Forms.TextBox
    Friend WithEvents gridSecciones As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents codigo_secc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombre As System.Windows.Forms.DataGridViewTextBoxColumn

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.frOkCancel = New System.Windows.Forms.Panel()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdNuevo = New System.Windows.Forms.Button()
        Me.cmdEliminar = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.frEliminar = New System.Windows.Forms.Panel()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblDescripcion = New System.Windows.Forms.Label()
        Me.cmdEliminarSi = New System.Windows.Forms.Button()
        Me.cmdCancelarEliminar = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtBuscaNombre = New System.Windows.Forms.TextBox()
        Me.gridSecciones = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.codigo_secc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SuspendLayout()
        Me.frOkCancel.Name = "frOkCancel"
        Me.frOkCancel.SetBounds(0, 490, 640, 70)
        Me.frOkCancel.Visible = False
        Me.Controls.Add(Me.frOkCancel)
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.SetBounds(300, 8, 160, 50)
        Me.cmdGuardar.Text = "Guardar"
        Me.frOkCancel.Controls.Add(Me.cmdGuardar)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.SetBounds(470, 8, 160, 50)
        Me.cmdCancelar.Text = "Cancelar"
        Me.frOkCancel.Controls.Add(Me.cmdCancelar)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.SetBounds(0, 0, 640, 60)
        Me.Controls.Add(Me.Panel1)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.SetBounds(20, 15, 600, 30)
        Me.lblTitulo.Text = "Tipos de Combustible"
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.SetBounds(0, 490, 640, 70)
        Me.Controls.Add(Me.Panel2)
        Me.cmdNuevo.Name = "cmdNuevo"
        Me.cmdNuevo.SetBounds(130, 8, 160, 50)
        Me.cmdNuevo.Text = "Nuevo"
        Me.Panel2.Controls.Add(Me.cmdNuevo)
        Me.cmdEliminar.Name = "cmdEliminar"
        Me.cmdEliminar.SetBounds(300, 8, 160, 50)
        Me.cmdEliminar.Text = "Eliminar"
        Me.Panel2.Controls.Add(Me.cmdEliminar)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.SetBounds(470, 8, 160, 50)
        Me.cmdSalir.Text = "Salir"
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.SetBounds(0, 61, 640, 428)
        Me.Controls.Add(Me.Panel3)
        Me.frEliminar.Name = "frEliminar"
        Me.frEliminar.SetBounds(0, 0, 640, 428)
        Me.frEliminar.Visible = False
        Me.Panel3.Controls.Add(Me.frEliminar)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.SetBounds(120, 120, 400, 24)
        Me.lblInfo.Text = "¿Desea eliminar este elemento?"
        Me.frEliminar.Controls.Add(Me.lblInfo)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.SetBounds(120, 150, 400, 24)
        Me.frEliminar.Controls.Add(Me.lblDescripcion)
        Me.cmdEliminarSi.Name = "cmdEliminarSi"
        Me.cmdEliminarSi.SetBounds(120, 200, 190, 50)
        Me.cmdEliminarSi.Text = "Eliminar"
        Me.frEliminar.Controls.Add(Me.cmdEliminarSi)
        Me.cmdCancelarEliminar.Name = "cmdCancelarEliminar"
        Me.cmdCancelarEliminar.SetBounds(330, 200, 190, 50)
        Me.cmdCancelarEliminar.Text = "Cancelar"
        Me.frEliminar.Controls.Add(Me.cmdCancelarEliminar)
        Me.Label10.Name = "Label10"
        Me.Label10.SetBounds(10, 10, 100, 20)
        Me.Label10.Text = "Buscar"
        Me.Panel3.Controls.Add(Me.Label10)
        Me.txtBuscaNombre.Name = "txtBuscaNombre"
        Me.txtBuscaNombre.SetBounds(110, 7, 300, 23)
        Me.Panel3.Controls.Add(Me.txtBuscaNombre)
        Me.gridSecciones.Name = "gridSecciones"
        Me.gridSecciones.SetBounds(10, 40, 400, 380)
        Me.gridSecciones.AllowUserToAddRows = False
        Me.gridSecciones.AllowUserToDeleteRows = False
        Me.gridSecciones.ReadOnly = True
        Me.gridSecciones.RowHeadersVisible = False
        Me.gridSecciones.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Panel3.Controls.Add(Me.gridSecciones)
        Me.Label2.Name = "Label2"
        Me.Label2.SetBounds(420, 40, 200, 20)
        Me.Label2.Text = "Descripción"
        Me.Panel3.Controls.Add(Me.Label2)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.SetBounds(420, 63, 210, 23)
        Me.txtNombre.MaxLength = 50
        Me.Panel3.Controls.Add(Me.txtNombre)
        Me.codigo_secc.Name = "codigo_secc"
        Me.codigo_secc.DataPropertyName = "codigo"
        Me.codigo_secc.HeaderText = "Cod"
        Me.codigo_secc.Visible = False
        Me.nombre.Name = "nombre"
        Me.nombre.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.nombre.DataPropertyName = "nombre"
        Me.nombre.HeaderText = "Descripción"
        Me.gridSecciones.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codigo_secc, Me.nombre})
        Me.ClientSize = New System.Drawing.Size(640, 560)
        Me.Text = "Tipos de Combustible"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
