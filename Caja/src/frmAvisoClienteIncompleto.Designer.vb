<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAvisoClienteIncompleto
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAvisoClienteIncompleto))
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDireccion = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtCP = New System.Windows.Forms.TextBox()
        Me.txtNIF = New System.Windows.Forms.TextBox()
        Me.txtapellidos = New System.Windows.Forms.TextBox()
        Me.txtnombre = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdAplicaTRegalo = New System.Windows.Forms.Button()
        Me.cmdCancelaTRegalo = New System.Windows.Forms.Button()
        Me.frNoExisteVale = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2.SuspendLayout()
        Me.frNoExisteVale.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(117, 35)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(311, 76)
        Me.Label15.TabIndex = 84
        Me.Label15.Text = "Los datos del cliente están incompletos para realizar la venta a crédito"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(116, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(287, 28)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Inserte los siguientes datos, editándolos si ya los tenía y desea corregirlos"
        '
        'txtDireccion
        '
        Me.txtDireccion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDireccion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.txtDireccion.Location = New System.Drawing.Point(117, 154)
        Me.txtDireccion.MaxLength = 100
        Me.txtDireccion.Name = "txtDireccion"
        Me.txtDireccion.Size = New System.Drawing.Size(273, 15)
        Me.txtDireccion.TabIndex = 5
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(10, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(415, 116)
        Me.Label16.TabIndex = 11
        Me.Label16.Text = "DATOS DEL CLIENTE"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.txtDireccion)
        Me.Panel2.Controls.Add(Me.txtCP)
        Me.Panel2.Controls.Add(Me.txtNIF)
        Me.Panel2.Controls.Add(Me.txtapellidos)
        Me.Panel2.Controls.Add(Me.txtnombre)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(15, 125)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(406, 183)
        Me.Panel2.TabIndex = 10
        '
        'txtCP
        '
        Me.txtCP.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.txtCP.Location = New System.Drawing.Point(117, 124)
        Me.txtCP.MaxLength = 8
        Me.txtCP.Name = "txtCP"
        Me.txtCP.Size = New System.Drawing.Size(68, 15)
        Me.txtCP.TabIndex = 4
        '
        'txtNIF
        '
        Me.txtNIF.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNIF.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.txtNIF.Location = New System.Drawing.Point(117, 70)
        Me.txtNIF.MaxLength = 25
        Me.txtNIF.Name = "txtNIF"
        Me.txtNIF.Size = New System.Drawing.Size(123, 15)
        Me.txtNIF.TabIndex = 3
        '
        'txtapellidos
        '
        Me.txtapellidos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtapellidos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.txtapellidos.Location = New System.Drawing.Point(117, 40)
        Me.txtapellidos.MaxLength = 50
        Me.txtapellidos.Name = "txtapellidos"
        Me.txtapellidos.Size = New System.Drawing.Size(273, 15)
        Me.txtapellidos.TabIndex = 2
        '
        'txtnombre
        '
        Me.txtnombre.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtnombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.txtnombre.Location = New System.Drawing.Point(117, 14)
        Me.txtnombre.MaxLength = 30
        Me.txtnombre.Name = "txtnombre"
        Me.txtnombre.Size = New System.Drawing.Size(273, 15)
        Me.txtnombre.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(23, 154)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 16)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Domicilio"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(23, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Cod.Postal"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(23, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "NIF"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(23, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Apellidos"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(23, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Nombre"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(54, 476)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(434, 28)
        Me.Label7.TabIndex = 89
        Me.Label7.Text = "Cuando los hayas completado, haz click en el botón 'Completar Datos del Cliente' " &
    "y se realizará la venta. Si quieres cancelar el traslado, haz click en 'Cancelar'"
        '
        'cmdAplicaTRegalo
        '
        Me.cmdAplicaTRegalo.BackColor = System.Drawing.Color.White
        Me.cmdAplicaTRegalo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAplicaTRegalo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAplicaTRegalo.Image = CType(resources.GetObject("cmdAplicaTRegalo.Image"), System.Drawing.Image)
        Me.cmdAplicaTRegalo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAplicaTRegalo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAplicaTRegalo.Location = New System.Drawing.Point(205, 507)
        Me.cmdAplicaTRegalo.Name = "cmdAplicaTRegalo"
        Me.cmdAplicaTRegalo.Size = New System.Drawing.Size(283, 78)
        Me.cmdAplicaTRegalo.TabIndex = 88
        Me.cmdAplicaTRegalo.Text = "Completar Datos Cliente"
        Me.cmdAplicaTRegalo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAplicaTRegalo.UseVisualStyleBackColor = False
        '
        'cmdCancelaTRegalo
        '
        Me.cmdCancelaTRegalo.BackColor = System.Drawing.Color.White
        Me.cmdCancelaTRegalo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelaTRegalo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelaTRegalo.Image = CType(resources.GetObject("cmdCancelaTRegalo.Image"), System.Drawing.Image)
        Me.cmdCancelaTRegalo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdCancelaTRegalo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancelaTRegalo.Location = New System.Drawing.Point(57, 507)
        Me.cmdCancelaTRegalo.Name = "cmdCancelaTRegalo"
        Me.cmdCancelaTRegalo.Size = New System.Drawing.Size(149, 78)
        Me.cmdCancelaTRegalo.TabIndex = 87
        Me.cmdCancelaTRegalo.Text = "Cancelar"
        Me.cmdCancelaTRegalo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCancelaTRegalo.UseVisualStyleBackColor = False
        '
        'frNoExisteVale
        '
        Me.frNoExisteVale.Controls.Add(Me.Label16)
        Me.frNoExisteVale.Controls.Add(Me.Panel2)
        Me.frNoExisteVale.Location = New System.Drawing.Point(57, 144)
        Me.frNoExisteVale.Name = "frNoExisteVale"
        Me.frNoExisteVale.Size = New System.Drawing.Size(431, 319)
        Me.frNoExisteVale.TabIndex = 86
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.cmdAplicaTRegalo)
        Me.Panel1.Controls.Add(Me.cmdCancelaTRegalo)
        Me.Panel1.Controls.Add(Me.frNoExisteVale)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(542, 618)
        Me.Panel1.TabIndex = 3
        '
        'frmAvisoClienteIncompleto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(544, 620)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmAvisoClienteIncompleto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmAvisoClienteIncompleto"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.frNoExisteVale.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label15 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents txtDireccion As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents txtCP As TextBox
    Friend WithEvents txtNIF As TextBox
    Friend WithEvents txtapellidos As TextBox
    Friend WithEvents txtnombre As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents cmdAplicaTRegalo As Button
    Friend WithEvents cmdCancelaTRegalo As Button
    Friend WithEvents frNoExisteVale As Panel
    Friend WithEvents Panel1 As Panel
End Class
