<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_General
    Inherits System.Windows.Forms.Form

    Friend WithEvents dtpFecha As DateTimePicker
    Friend WithEvents gridCitas As DataGridView
    Friend WithEvents lblHora As Label
    Friend WithEvents txtHora As TextBox
    Friend WithEvents lblEmpleado As Label
    Friend WithEvents cbEmpleado As ComboBox
    Friend WithEvents lblCliente As Label
    Friend WithEvents txtCliente As TextBox
    Friend WithEvents lblAsunto As Label
    Friend WithEvents txtAsunto As TextBox
    Friend WithEvents cmdAnadir As Button
    Friend WithEvents cmdBorrar As Button
    Friend WithEvents cmdSalir As Button

    Private Sub InitializeComponent()
        dtpFecha = New DateTimePicker With {.Name = "dtpFecha", .Format = DateTimePickerFormat.Long, .Location = New Point(12, 12), .Width = 250}
        gridCitas = New DataGridView With {.Name = "gridCitas", .Location = New Point(12, 44), .Size = New Size(560, 260), .ReadOnly = True,
            .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect,
            .MultiSelect = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill, .RowHeadersVisible = False}
        lblHora = New Label With {.Name = "lblHora", .Text = "Hora", .Location = New Point(12, 316), .AutoSize = True}
        txtHora = New TextBox With {.Name = "txtHora", .Location = New Point(12, 336), .Width = 60}
        lblEmpleado = New Label With {.Name = "lblEmpleado", .Text = "Empleado", .Location = New Point(80, 316), .AutoSize = True}
        cbEmpleado = New ComboBox With {.Name = "cbEmpleado", .Location = New Point(80, 336), .Width = 150, .DropDownStyle = ComboBoxStyle.DropDownList}
        lblCliente = New Label With {.Name = "lblCliente", .Text = "Cliente", .Location = New Point(238, 316), .AutoSize = True}
        txtCliente = New TextBox With {.Name = "txtCliente", .Location = New Point(238, 336), .Width = 150}
        lblAsunto = New Label With {.Name = "lblAsunto", .Text = "Asunto", .Location = New Point(396, 316), .AutoSize = True}
        txtAsunto = New TextBox With {.Name = "txtAsunto", .Location = New Point(396, 336), .Width = 176}
        cmdAnadir = New Button With {.Name = "cmdAnadir", .Text = "Añadir", .Location = New Point(12, 372), .Size = New Size(100, 32)}
        cmdBorrar = New Button With {.Name = "cmdBorrar", .Text = "Borrar", .Location = New Point(120, 372), .Size = New Size(100, 32)}
        cmdSalir = New Button With {.Name = "cmdSalir", .Text = "Salir", .Location = New Point(472, 372), .Size = New Size(100, 32)}
        Controls.AddRange(New Control() {dtpFecha, gridCitas, lblHora, txtHora, lblEmpleado, cbEmpleado, lblCliente, txtCliente, lblAsunto, txtAsunto, cmdAnadir, cmdBorrar, cmdSalir})
        ClientSize = New Size(584, 416)
        StartPosition = FormStartPosition.CenterScreen
        Name = "frm_General"
        Text = "Agenda"
    End Sub
End Class
