Imports System.Data.OleDb

''' <summary>The last sale's summary window that the till keeps a reference to.</summary>
Public Class frmUltimaVenta
    Inherits Form
End Class

''' <summary>
''' Base of the till's small dialogs: placed where the caller says, with the till's colours, an
''' accept and an exit button at the bottom.
''' </summary>
Public Class frmDialogoCaja
    Inherits Form

    ''' <summary>
    ''' Both buttons are created only in lanzarPrincipal and stay Nothing until a subclass calls it.
    ''' A subclass must therefore not touch them before that call; frmInfoDeuda changes the accept
    ''' button only afterwards.
    ''' </summary>
    Friend WithEvents cmdAceptar As Button
    Friend WithEvents cmd_Salir As Button
    ''' <summary>What the accept button answers.</summary>
    Protected ResultadoAceptar As DialogResult = DialogResult.OK

    ''' <summary>
    ''' Builds nothing. Each subclass first adds its own controls and then calls lanzarPrincipal,
    ''' which builds the title and the two buttons around them.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The subclass's controls are added before these. WinForms docks from the last control added
    ''' to the first, so the title takes the top edge, Exit the very bottom and Accept the strip
    ''' above it. The subclass's Top and Fill controls share what is left.
    ''' </summary>
    Protected Sub lanzarPrincipal(ByVal posicion As Point, ByVal tamaño As Size, ByVal titulo As String)
        Text = titulo
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.Manual
        Location = posicion
        ' A size with a zero or negative side falls back to the default. For example, New Size(0,
        ' 400) gives a 700×500 dialog.
        Size = If(tamaño.Width > 0 AndAlso tamaño.Height > 0, tamaño, New Size(700, 500))
        ' Assigning the WithEvents fields here connects their Handles clauses below, so the click
        ' handlers only work once this method has run.
        cmd_Salir = New Button With {.Name = "cmd_Salir", .Text = "Salir", .Dock = DockStyle.Bottom, .Height = 50}
        cmdAceptar = New Button With {.Name = "cmdAceptar", .Text = "Aceptar", .Dock = DockStyle.Bottom, .Height = 50}
        Controls.Add(cmdAceptar)
        Controls.Add(cmd_Salir)
        Controls.Add(New Label With {.Name = "lblTitulo", .Text = titulo, .Dock = DockStyle.Top, .Height = 40,
                                     .Font = New Font(Font.FontFamily, 16.0!), .TextAlign = ContentAlignment.MiddleCenter})
        ' Colours are applied last so ColorearFormulario sees every control, including the
        ' subclass's. Without ColorSettings the controls keep the platform's default colours.
        If AppState.ColorSettings IsNot Nothing Then AppState.ColorSettings.ColorearFormulario(Me)
    End Sub

    ''' <summary>
    ''' Exit always closes with Cancel and never asks Aceptar.
    ''' </summary>
    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' The dialog closes only when the subclass's Aceptar returns True. Its result is
    ''' ResultadoAceptar: OK unless the subclass changed it, as frmInfoDeuda does with Yes.
    ''' </summary>
    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        If Aceptar() Then
            DialogResult = ResultadoAceptar
            Close()
        End If
    End Sub

    ''' <summary>Takes the choice; False keeps the dialog open.</summary>
    Protected Overridable Function Aceptar() As Boolean
        Return True
    End Function
End Class

''' <summary>
''' Picks a closed sale (an invoice of FacturasABono) of a day, to modify or delete it: number, date,
''' customer and whether it is a receipt (boleta) or an invoice.
''' </summary>
Public Class frmSeleccionVentasCerradas
    Inherits frmDialogoCaja

    Friend WithEvents dtpFecha As DateTimePicker
    Friend WithEvents gridVentas As DataGridView

    ''' <summary>
    ''' These four properties are filled only by Aceptar. If the dialog is cancelled, they keep
    ''' their defaults: 0, the minimum Date and empty text.
    ''' </summary>
    Public Property Valor As Long
    Public Property FechaVenta As Date
    Public Property ClienteVenta As String = ""
    Public Property tipoVenta As String = ""

    ''' <summary>
    ''' The grid and date picker are added before lanzarPrincipal so the grid fills the space
    ''' between the picker and the buttons. The explicit CargarVentas call loads today's sales even
    ''' if setting Value raises no change event.
    ''' </summary>
    Public Sub New(ByVal posicion As Point, ByVal tamaño As Size, ByVal titulo As String, ByVal soloBoletas As Boolean, ByVal soloFacturas As Boolean)
        gridVentas = New DataGridView With {.Name = "gridVentas", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
                                            .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
        dtpFecha = New DateTimePicker With {.Name = "dtpFecha", .Dock = DockStyle.Top, .Format = DateTimePickerFormat.Short}
        Controls.Add(gridVentas)
        Controls.Add(dtpFecha)
        lanzarPrincipal(posicion, tamaño, titulo)
        dtpFecha.Value = Date.Today
        CargarVentas()
    End Sub

    Private Sub dtpFecha_ValueChanged(sender As Object, e As EventArgs) Handles dtpFecha.ValueChanged
        CargarVentas()
    End Sub

    ''' <summary>
    ''' Without a database it returns and leaves the grid as it was. The two OleDb parameters are
    ''' positional, so they must be added in the order of the question marks.
    ''' </summary>
    Private Sub CargarVentas()
        If AppState.Database Is Nothing Then Return
        ' The half-open range takes every time of the chosen day. For example, 5 March matches
        ' from 5 March 00:00 up to, but not including, 6 March 00:00.
        Dim sql As String = "SELECT IdFactura, FechaFactura, Cliente, TipoIdentificador FROM FacturasABono WHERE FechaFactura >= ? AND FechaFactura < ? ORDER BY IdFactura"
        Using cmd As New OleDbCommand(sql, AppState.Database.conexion)
            cmd.Parameters.AddWithValue("?", dtpFecha.Value.Date)
            cmd.Parameters.AddWithValue("?", dtpFecha.Value.Date.AddDays(1))
            Dim tabla As New DataTable
            ' The reader is fully loaded into the table and closed before binding, so the
            ' connection is free for the next command.
            Using dr As OleDbDataReader = cmd.ExecuteReader()
                tabla.Load(dr)
            End Using
            gridVentas.DataSource = tabla
        End Using
    End Sub

    Protected Overrides Function Aceptar() As Boolean
        ' With no row selected, for example on a day without sales, the dialog stays open.
        If gridVentas.CurrentRow Is Nothing Then Return False
        ' The row is a DataRowView because the grid is bound to a DataTable.
        Dim fila As DataRowView = CType(gridVentas.CurrentRow.DataBoundItem, DataRowView)
        Valor = CLng(fila("IdFactura"))
        ' A null invoice date falls back to today. Null customer or type fields become empty text
        ' through DBNull's ToString.
        FechaVenta = If(IsDBNull(fila("FechaFactura")), Date.Today, CDate(fila("FechaFactura")))
        ClienteVenta = fila("Cliente").ToString()
        tipoVenta = fila("TipoIdentificador").ToString()
        Return True
    End Function
End Class

''' <summary>Picks the customer an invoice is made out to, from the customers whose name holds the text typed.</summary>
Public Class frmSelClienteFactura
    Inherits frmDialogoCaja

    Friend WithEvents txtBuscar As TextBox
    Friend WithEvents gridClientes As DataGridView

    ''' <summary>The customer chosen (Nothing until accepted).</summary>
    Public _clienteElegido As AppState.CustomerRecord

    Public ReadOnly Property iClienteSel As AppState.CustomerRecord
        Get
            Return _clienteElegido
        End Get
    End Property

    ''' <summary>
    ''' The first load runs with an empty search box. Its pattern "%%" lists every customer with a
    ''' non-null name.
    ''' </summary>
    Public Sub New(ByVal posicion As Point, ByVal tamaño As Size, ByVal empleado As AppState.CajaInfo)
        gridClientes = New DataGridView With {.Name = "gridClientes", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
                                              .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
        txtBuscar = New TextBox With {.Name = "txtBuscar", .Dock = DockStyle.Top}
        Controls.Add(gridClientes)
        Controls.Add(txtBuscar)
        lanzarPrincipal(posicion, tamaño, "Cliente de la factura")
        CargarClientes()
    End Sub

    ''' <summary>
    ''' Every keystroke queries the database again.
    ''' </summary>
    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        CargarClientes()
    End Sub

    Private Sub CargarClientes()
        If AppState.Database Is Nothing Then Return
        Using cmd As New OleDbCommand("SELECT Codigo, Nombre, cif FROM Clientes WHERE Nombre LIKE ? ORDER BY Nombre", AppState.Database.conexion)
            ' The text is wrapped in % on both sides. For example, typing "ana" gives "%ana%",
            ' which matches names containing "ana" anywhere.
            cmd.Parameters.AddWithValue("?", "%" & txtBuscar.Text & "%")
            Dim tabla As New DataTable
            Using dr As OleDbDataReader = cmd.ExecuteReader()
                tabla.Load(dr)
            End Using
            gridClientes.DataSource = tabla
        End Using
    End Sub

    Protected Overrides Function Aceptar() As Boolean
        If gridClientes.CurrentRow Is Nothing Then Return False
        Dim fila As DataRowView = CType(gridClientes.CurrentRow.DataBoundItem, DataRowView)
        ' Only the code and name are kept, so tarifa stays 0. The cif column is shown in the grid
        ' but not stored.
        _clienteElegido = New AppState.CustomerRecord With {.Codigo = CLng(fila("Codigo")), .Nombre = fila("Nombre").ToString()}
        Return True
    End Function
End Class

''' <summary>
''' Tells what stays owed when the cash handed over doesn't cover the sale: Yes leaves the rest as the
''' customer's debt and finishes the sale, No goes back to the payment.
''' </summary>
Public Class frmInfoDeuda
    Inherits frmDialogoCaja

    Friend WithEvents lblDeuda As Label

    ''' <summary>
    ''' The debt is shown with the till's NumberFormat decimals. For example, 12.5 with 2 decimals
    ''' appears as 12.50, using the machine's separators. The button text and ResultadoAceptar are
    ''' set after lanzarPrincipal because the button exists only from then on. Accept then closes
    ''' with Yes, Exit with Cancel.
    ''' </summary>
    Public Sub New(ByVal posicion As Point, ByVal tamaño As Size, ByVal numVenta As Long, ByVal cliente As String, ByVal deuda As Double)
        lblDeuda = New Label With {.Name = "lblDeuda", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
                                   .Font = New Font(Font.FontFamily, 18.0!),
                                   .Text = "Venta " & numVenta & vbCrLf & cliente & vbCrLf & "Queda a deber: " & FormatNumber(deuda, AppState.NumberFormat)}
        Controls.Add(lblDeuda)
        lanzarPrincipal(posicion, tamaño, "Deuda del cliente")
        cmdAceptar.Text = "Dejar a deber"
        ResultadoAceptar = DialogResult.Yes
    End Sub
End Class

''' <summary>Asks for an amount (a gift card sold at the till, or money handed in).</summary>
Public Class frmImporteDinDep
    Inherits frmDialogoCaja

    Friend WithEvents txtImporte As TextBox

    ''' <summary>
    ''' This property is set only when the amount is accepted.
    ''' </summary>
    Public Property Valor As Double

    Public Sub New(ByVal colores As Redimensionar.Colorear, ByVal posicion As Point, ByVal tamaño As Size, ByVal esDeposito As Boolean)
        txtImporte = New TextBox With {.Name = "txtImporte", .Dock = DockStyle.Top, .Font = New Font(Font.FontFamily, 24.0!), .TextAlign = HorizontalAlignment.Right}
        Controls.Add(txtImporte)
        ' esDeposito only chooses the title.
        lanzarPrincipal(posicion, tamaño, If(esDeposito, "Importe entregado", "Importe de la tarjeta regalo"))
    End Sub

    Private Sub txtImporte_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtImporte.KeyPress
        ' Each typed character is replaced by what Comprobaciones.textoNumerico returns for it,
        ' given the box and the till's decimals.
        e.KeyChar = New Comprobaciones.Comprobaciones().textoNumerico(e.KeyChar, txtImporte, AppState.NumberFormat)
    End Sub

    Protected Overrides Function Aceptar() As Boolean
        ' OrElse checks IsNumeric first, so CDbl never sees non-numeric text. Zero and negative
        ' amounts, such as "0" or "-3", keep the dialog open.
        If Not IsNumeric(txtImporte.Text) OrElse CDbl(txtImporte.Text) <= 0 Then Return False
        Valor = CDbl(txtImporte.Text)
        Return True
    End Function
End Class
