''' <summary>
''' The small dialogs that the sales screens open and no file held: each has only the members its
''' callers use, a plain layout, and answers with its DialogResult.
''' </summary>
Public MustInherit Class DialogoVentas
    Inherits Form

    ''' <summary>
    ''' The label has AutoSize off and a fixed 60-pixel height, so a long question wraps inside that
    ''' strip and does not resize the label. Subclasses replace its text only through the
    ''' constructor.
    ''' </summary>
    Protected ReadOnly lblPregunta As New Label With {.AutoSize = False, .Dock = DockStyle.Top, .Height = 60, .TextAlign = ContentAlignment.MiddleCenter}
    ''' <summary>
    ''' A button whose DialogResult is set closes a modal dialog with that result when clicked.
    ''' Subclasses that must check something first set it to None and decide in their own Click
    ''' handler.
    ''' </summary>
    Protected ReadOnly cmdAceptar As New Button With {.Text = "Aceptar", .DialogResult = DialogResult.OK}
    Protected ReadOnly cmdCancelar As New Button With {.Text = "Cancelar", .DialogResult = DialogResult.Cancel}
    ''' <summary>
    ''' With right-to-left flow, the first button added sits at the right edge. Cancelar is added
    ''' first, so Aceptar appears to its left.
    ''' </summary>
    Protected ReadOnly panelBotones As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft}

    ''' <summary>
    ''' Docked controls are laid out in reverse order of the Controls collection. Each subclass that
    ''' adds a Fill control after this constructor calls BringToFront on it, so it takes only the
    ''' space left between the label and the button panel.
    ''' </summary>
    Protected Sub New(ByVal titulo As String, ByVal pregunta As String)
        Text = titulo
        lblPregunta.Text = pregunta
        ClientSize = New Size(420, 160)
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        panelBotones.Controls.Add(cmdCancelar)
        panelBotones.Controls.Add(cmdAceptar)
        Controls.Add(lblPregunta)
        Controls.Add(panelBotones)
        ' Enter clicks Aceptar and Esc clicks Cancelar, so the keyboard gives the same results as
        ' the buttons, including any DialogResult a subclass sets on them.
        AcceptButton = cmdAceptar
        CancelButton = cmdCancelar
    End Sub

    ''' <summary>
    ''' Point.Empty, which is (0,0), means no position was given, so the dialog stays centred on its
    ''' parent. A caller that really wants the top-left corner cannot ask for it. StartPosition must
    ''' be Manual for Location to take effect when the form is shown.
    ''' </summary>
    Protected Sub Situar(ByVal posicion As Point)
        If posicion <> Point.Empty Then
            StartPosition = FormStartPosition.Manual
            Location = posicion
        End If
    End Sub
End Class

''' <summary>Asks to confirm deleting a document or a line (OK deletes).</summary>
Friend Class frmEliminar
    Inherits DialogoVentas
    Public Sub New(ByVal posicion As Point, ByVal tamaño As Size, ByVal tipo As String)
        ' The type text is inserted as given. A tipo of "la factura" gives "¿Desea eliminar la
        ' factura?".
        MyBase.New("Eliminar", "¿Desea eliminar " & tipo & "?")
        Situar(posicion)
    End Sub
End Class

''' <summary>Asks to confirm deleting a line of a work order (OK deletes).</summary>
Friend Class frmEliminarDetalle
    Inherits DialogoVentas
    Public Sub New(ByVal posicion As Point, ByVal tamaño As Size, ByVal rutaPlantillas As String)
        MyBase.New("Eliminar línea", "¿Desea eliminar la línea?")
        Situar(posicion)
    End Sub
End Class

''' <summary>
''' Asks to confirm deleting a credit-note payment of a remittance; Yes deletes. The employee's
''' password is asked when one is given.
''' </summary>
Friend Class frmEliminarAbono
    Inherits DialogoVentas
    ''' <summary>
    ''' The password box is added only when the constructor receives a password, so without one the
    ''' dialog is a plain Yes/No question.
    ''' </summary>
    Private ReadOnly txtClave As New TextBox With {.UseSystemPasswordChar = True, .Dock = DockStyle.Top}
    Private ReadOnly clave As String

    Public Sub New(ByVal importe As Double, ByVal idPago As Long, ByVal usuario As String, ByVal clave As String, ByVal posicion As Point)
        MyBase.New("Eliminar abono", "¿Desea eliminar el abono " & idPago & " de " & FormatNumber(importe, 2) & "?")
        ' Concatenating with "" turns a Nothing password into text, so the comparisons below never
        ' meet Nothing.
        Me.clave = "" & clave
        If Me.clave <> "" Then Controls.Add(txtClave)
        ' With None, clicking Aceptar no longer closes the dialog, and the Click handler decides
        ' the result. Cancelar answers No rather than Cancel, so callers test for Yes or No.
        cmdAceptar.DialogResult = DialogResult.None
        cmdCancelar.DialogResult = DialogResult.No
        AddHandler cmdAceptar.Click, AddressOf Aceptar
        Situar(posicion)
    End Sub

    ''' <summary>
    ''' Yes is set only when no password is required or the typed one matches exactly. A wrong
    ''' password shows a message and leaves the dialog open, with its result still None.
    ''' </summary>
    Private Sub Aceptar(sender As Object, e As EventArgs)
        If clave = "" OrElse txtClave.Text = clave Then
            DialogResult = DialogResult.Yes
        Else
            MsgBox("La contraseña no es correcta.", MsgBoxStyle.Exclamation, "Eliminar abono")
        End If
    End Sub
End Class

''' <summary>Asks again before rebuilding the delivery notes of the sales (OK rebuilds).</summary>
Friend Class frmRehacerAlbaranes
    Inherits DialogoVentas
    ''' <summary>
    ''' Only the base question and buttons are used. The result is the base's OK or Cancel.
    ''' </summary>
    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal ticketBai As Object)
        MyBase.New("Rehacer albaranes", "¿Desea rehacer los albaranes?")
    End Sub
End Class

''' <summary>The excess the insurer does not pay, and its tax rate, for an insured quote.</summary>
Friend Class frmImporteFranquicia
    Inherits DialogoVentas
    Private ReadOnly txtImporte As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly txtImpuesto As New TextBox With {.Dock = DockStyle.Top}

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal importeGastos As Object, ByVal importeFranquicia As Object, ByVal ParamArray otros() As Object)
        MyBase.New("Franquicia", "Importe de la franquicia y su impuesto")
        ' The excess box starts with the amount passed in, converted with CStr, while the tax-rate
        ' box starts empty.
        txtImporte.Text = CStr(importeFranquicia)
        ' Because docking runs in reverse collection order, adding the tax box before the amount
        ' box puts the amount box on top.
        Controls.Add(txtImpuesto)
        Controls.Add(txtImporte)
    End Sub

    ''' <summary>
    ''' Val reads the leading number with a dot as decimal separator, whatever the culture, and
    ''' gives 0 for empty or non-numeric text. "150.75" gives 150.75, and "12,5" gives 12.
    ''' </summary>
    Public ReadOnly Property ImporteFranquicia As Double
        Get
            Return Val(txtImporte.Text)
        End Get
    End Property

    Public ReadOnly Property TipoImpuestoFranquicia As Double
        Get
            Return Val(txtImpuesto.Text)
        End Get
    End Property
End Class

''' <summary>Picks an employee from the employees table; Valor is the one chosen.</summary>
Friend Class frmEmpleados
    Inherits DialogoVentas
    ''' <summary>
    ''' The list box and the employee list are filled together in the same order, so a list index is
    ''' also an index into empleados.
    ''' </summary>
    Private ReadOnly lista As New ListBox With {.Dock = DockStyle.Fill}
    Private ReadOnly empleados As New List(Of Principal.Empleado)

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal tamaño As Size, ByVal posicion As Point)
        MyBase.New("Empleados", "Seleccione el empleado")
        ClientSize = New Size(420, 320)
        Controls.Add(lista)
        ' Bringing the list to the front makes it dock last, so it fills the space between the
        ' question and the buttons.
        lista.BringToFront()
        Dim datos As DataTable = bd.ConsultaBD_DataTable("SELECT Codigo, nombre FROM Empleados ORDER BY nombre")
        ' A query that returns Nothing leaves both lists empty, and Valor then stays Nothing.
        If datos IsNot Nothing Then
            For Each fila As DataRow In datos.Rows
                Dim emp As New Principal.Empleado("" & fila("Codigo"), "" & fila("nombre"), "", "", "", "")
                empleados.Add(emp)
                lista.Items.Add(emp.nombre)
            Next
        End If
        Situar(posicion)
    End Sub

    ''' <summary>
    ''' Returns Nothing when no row is selected. Otherwise it returns the employee built from the
    ''' same row as the chosen name.
    ''' </summary>
    Public ReadOnly Property Valor As Principal.Empleado
        Get
            If lista.SelectedIndex < 0 Then Return Nothing
            Return empleados(lista.SelectedIndex)
        End Get
    End Property
End Class

''' <summary>
''' Finds a sale to work on (credit notes, reprints, invoices of a customer): the sales listed newest
''' first, narrowed by the number or customer typed; OK gives the one selected.
''' </summary>
Public Class frmBuscarVentas
    Inherits DialogoVentas
    Private ReadOnly txtBuscar As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly gridVentas As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
        .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
    Private ReadOnly bd As ConexionBD.ConexionBD

    ''' <summary>
    ''' These public fields are written only by Aceptar, so callers read them after the dialog
    ''' returns OK. nomCliente starts as "" and is never Nothing.
    ''' </summary>
    Public numSeleccionado As Long
    Public codCliente As Long
    Public fechaVenta As Date
    Public nomCliente As String = ""

    Public Sub New(ByVal titulo As String, ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal tipo As String, ByVal Optional soloCliente As Boolean = False)
        MyBase.New("" & titulo, "Escriba el número o el cliente y seleccione la venta")
        Me.bd = bd
        ClientSize = New Size(640, 420)
        Controls.Add(gridVentas)
        Controls.Add(txtBuscar)
        gridVentas.BringToFront()
        ' Every change to the search text runs the query again, so the grid always reflects the
        ' current text.
        AddHandler txtBuscar.TextChanged, Sub() Cargar()
        ' A double-click acts as pressing Aceptar. It runs the Aceptar handler and closes with OK
        ' when a row is current.
        AddHandler gridVentas.CellDoubleClick, Sub() cmdAceptar.PerformClick()
        ' The button sets the form's result to OK before the Click handlers run. That lets Aceptar
        ' cancel the close by resetting the result to None.
        AddHandler cmdAceptar.Click, AddressOf Aceptar
        Cargar()
    End Sub

    ''' <summary>
    ''' An empty filter lists every sale. Otherwise the same text is matched both as a number and as
    ''' part of the customer name. "12" finds sale 12 and any customer containing "12", while "Ruiz"
    ''' becomes number 0 through Val, so in practice only the name matches.
    ''' </summary>
    Private Sub Cargar()
        Dim filtro As String = txtBuscar.Text.Trim()
        Dim consulta As String = "SELECT numVenta, tipo, fecha, codCliente, nomCliente, total FROM ventas"
        Dim valores As Object() = {}
        If filtro <> "" Then
            consulta &= " WHERE numVenta = ? OR nomCliente LIKE ?"
            valores = New Object() {CLng(Val(filtro)), "%" & filtro & "%"}
        End If
        ' Newest sales come first, and sales from the same date are listed by descending number.
        gridVentas.DataSource = Principal.ConsultaSQL(bd, consulta & " ORDER BY fecha DESC, numVenta DESC", valores)
    End Sub

    Private Sub Aceptar(sender As Object, e As EventArgs)
        ' With no current row the result becomes None, so the dialog stays open.
        If gridVentas.CurrentRow Is Nothing Then
            DialogResult = DialogResult.None
            Return
        End If
        Dim fila As DataGridViewRow = gridVentas.CurrentRow
        numSeleccionado = CLng(fila.Cells("numVenta").Value)
        ' A customer code of null becomes 0.
        codCliente = If(IsDBNull(fila.Cells("codCliente").Value), 0, CLng(fila.Cells("codCliente").Value))
        ' A null date leaves fechaVenta as it was, which is Date's default value until a dated
        ' sale is chosen.
        If Not IsDBNull(fila.Cells("fecha").Value) Then fechaVenta = CDate(fila.Cells("fecha").Value)
        nomCliente = "" & fila.Cells("nomCliente").Value.ToString()
    End Sub
End Class

''' <summary>Turns a quote or delivery note into an invoice: shows its customer and amount and asks the invoice date.</summary>
Public Class frPasarAFactura
    Inherits DialogoVentas
    ''' <summary>
    ''' The field is public so the caller can read the chosen invoice date. It starts at the current
    ''' date and time.
    ''' </summary>
    Public ReadOnly dtpFechaFactura As New DateTimePicker With {.Dock = DockStyle.Top}

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal cliente As String, ByVal numDocumento As Long,
                   ByVal importe As String, ByVal mostrarHora As Boolean)
        MyBase.New("Pasar a factura", "Documento " & numDocumento & " de " & cliente & ": " & importe)
        ' Only when the time is wanted does the picker switch to a day/month/year format with
        ' hours and minutes. Otherwise it shows the date alone.
        If mostrarHora Then
            dtpFechaFactura.Format = DateTimePickerFormat.Custom
            dtpFechaFactura.CustomFormat = "dd/MM/yyyy HH:mm"
        End If
        Controls.Add(dtpFechaFactura)
    End Sub
End Class

''' <summary>The work orders' calendar: a month to look at, starting at today.</summary>
Friend Class frmCalendarioOT
    Inherits DialogoVentas
    ''' <summary>
    ''' The calendar opens on today's month and is public so callers can read the dates picked.
    ''' </summary>
    Public ReadOnly calendario As New MonthCalendar With {.Dock = DockStyle.Fill}
    Private Shared _instancia As frmCalendarioOT

    Private Sub New(ByVal diasPorDefecto As Object)
        MyBase.New("Calendario de órdenes de trabajo", "")
        ClientSize = New Size(300, 260)
        Controls.Add(calendario)
        calendario.BringToFront()
    End Sub

    ''' <summary>
    ''' Each read returns the same form while it is alive. After it is disposed, the next read
    ''' builds a new one.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal emp As Object, ByVal diasPorDefecto As Object) As frmCalendarioOT
        Get
            If _instancia Is Nothing OrElse _instancia.IsDisposed Then _instancia = New frmCalendarioOT(diasPorDefecto)
            Return _instancia
        End Get
    End Property
End Class

''' <summary>Picks the period of a forecast: from today to the default number of days ahead.</summary>
Friend Class frmSeleccionPrevision
    Inherits DialogoVentas
    Public ReadOnly dtpDesde As New DateTimePicker With {.Dock = DockStyle.Top}
    Public ReadOnly dtpHasta As New DateTimePicker With {.Dock = DockStyle.Top}
    Private Shared _instancia As frmSeleccionPrevision

    ''' <summary>
    ''' The days are applied only when the form is built. A later call to Instance with different
    ''' days reuses the living form with its old dates.
    ''' </summary>
    Private Sub New(ByVal diasPrevision As Object)
        MyBase.New("Previsión", "Periodo de la previsión")
        ' Adding Hasta before Desde puts Desde above it. Desde keeps the picker's default value,
        ' the current date.
        Controls.Add(dtpHasta)
        Controls.Add(dtpDesde)
        ' Val turns Nothing or non-numeric text into 0, so the period then ends today. "30" moves
        ' the end date 30 days past today.
        dtpHasta.Value = Date.Today.AddDays(Val("" & diasPrevision))
    End Sub

    Public Shared ReadOnly Property Instance(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal emp As Object, ByVal fechasPorDefecto As Object, ByVal diasPrevision As Object) As frmSeleccionPrevision
        Get
            If _instancia Is Nothing OrElse _instancia.IsDisposed Then _instancia = New frmSeleccionPrevision(diasPrevision)
            Return _instancia
        End Get
    End Property
End Class
