Imports System.Data.OleDb

''' <summary>
''' The employees screen, opened from the maintenance menu: the list of active employees with its
''' search by name and DNI, their details (contact, address, PIN for the time clock, colour and
''' photo of their tile, agenda, bank data), new, save, cancel and delete (the employee is given
''' leave: ACTIVO goes False), and in the dealership edition the customers each one looks after.
''' </summary>
Partial Public Class frmPrincipal

    Private concesionario As Boolean

    ''' <summary>One screen at a time; asking again brings the open one to the front.</summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _concesionario As Boolean) As frmPrincipal
        Get
            ' Closing clears instancia in FormClosing, so the next call after a close, or after
            ' disposal, builds a fresh screen with the arguments given then. While one is open,
            ' the new arguments are ignored.
            If instancia Is Nothing OrElse instancia.IsDisposed Then
                instancia = New frmPrincipal(_bd, _ut, _concesionario)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _concesionario As Boolean)
        ' The connection and utilities must be stored before Colorear runs below, because it reads
        ' conex.conexion, util.disco_num and util.proc.
        conex = _bd
        util = _ut
        concesionario = _concesionario
        InitializeComponent()
        Dim red As New Redimensionar.Redimensionar
        ' Passes the form's design width and height and the primary screen's working area, so the
        ' form can be scaled from one size to the other.
        red.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        colores = New Redimensionar.Colorear(conex.conexion, util.disco_num, util.proc)
        colores.ColorearFormulario(Me)
        bsEmpleados = New BindingSource
    End Sub

    ''' <summary>
    ''' Stacks Panel3 one pixel below Panel1 and Panel2 two pixels below both, so the layout follows
    ''' Panel1's height after resizing. The customer icon and its label are shown only in the
    ''' dealership edition. The list loads before the first employee is shown.
    ''' </summary>
    Private Sub frmPrincipal_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Panel3.Top = Panel1.Height + 1
        Panel2.Top = Panel1.Height + Panel3.Height + 2
        Label5.Visible = concesionario
        picClientesEmpleado.Visible = concesionario
        CargarEmpleados()
        MostrarEmpleado()
    End Sub

    Private Sub frmPrincipal_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        instancia = Nothing
    End Sub

    Private Sub cmdSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSalir.Click
        Close()
    End Sub

#Region "Lista y búsqueda"

    ''' <summary>
    ''' Only active employees are read, so those given leave drop out. Filtrar is applied again
    ''' because a new DataTable replaces the old one under the same search boxes.
    ''' </summary>
    Private Sub CargarEmpleados()
        sqlConsulta = "SELECT * FROM EMPLEADOS WHERE ACTIVO = TRUE ORDER BY CODIGO"
        Dim dt As DataTable = conex.ConsultaBD_DataTable(sqlConsulta)
        bsEmpleados.DataSource = dt
        gridEmpleados.DataSource = bsEmpleados
        Filtrar()
    End Sub

    ''' <summary>Keeps the employees whose name and DNI contain what the search boxes hold.</summary>
    Private Sub Filtrar()
        ' Each box adds one LIKE condition only when it holds text, and the two are joined with
        ' AND. Both empty gives an empty filter, which shows the whole list. Single quotes are
        ' doubled so the filter expression stays valid: O'Neil becomes '%O''Neil%'.
        If bsEmpleados.DataSource Is Nothing Then Exit Sub
        Dim filtro As New List(Of String)
        If txtBuscaNombre.Text.Length > 0 Then filtro.Add("(NOMBRE + ' ' + APELLIDOS) LIKE '%" & txtBuscaNombre.Text.Replace("'", "''") & "%'")
        If txtBuscaCIF.Text.Length > 0 Then filtro.Add("DNI LIKE '%" & txtBuscaCIF.Text.Replace("'", "''") & "%'")
        bsEmpleados.Filter = String.Join(" AND ", filtro)
    End Sub

    ''' <summary>Searching shows the first employee found.</summary>
    Private Sub txtBusca_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtBuscaNombre.TextChanged, txtBuscaCIF.TextChanged
        Filtrar()
        ' Searching drops a new employee being typed, since the shown record becomes the first
        ' match.
        bEditando = False
        MostrarEmpleado()
    End Sub

    Private Sub gridEmpleados_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles gridEmpleados.CellClick
        ' The grid is bound to bsEmpleados, so a row index is also the binding position. The
        ' header row, -1, is ignored.
        If e.RowIndex < 0 Or e.RowIndex >= gridEmpleados.Rows.Count Then Exit Sub
        bsEmpleados.Position = e.RowIndex
        bEditando = False
        MostrarEmpleado()
    End Sub

    ''' <summary>Shows the employee under the list's cursor, or empty fields when there is none.</summary>
    Private Sub MostrarEmpleado()
        ' bCargando stays True while the fields are cleared and filled, so Datos_Changed does not
        ' treat loading as an edit and the Ok/Cancel panel stays hidden.
        bCargando = True
        Limpiar()
        If bsEmpleados.Current IsNot Nothing Then
            Dim fila As DataRowView = bsEmpleados.Current
            ' codigo identifies the shown employee for save, delete and the customer list. Limpiar
            ' sets it to 0 when no row is current.
            codigo = fila("CODIGO")
            txtNombre.Text = Texto(fila("NOMBRE"))
            txtApellidos.Text = Texto(fila("APELLIDOS"))
            txtDNI.Text = Texto(fila("DNI"))
            txtTelefono.Text = Texto(fila("TELEFONO"))
            txtMovil.Text = Texto(fila("MOVIL"))
            txtEmail.Text = Texto(fila("EMAIL"))
            txtDireccion.Text = Texto(fila("DIRECCION"))
            txtPoblacion.Text = Texto(fila("LOCALIDAD"))
            txtProvincia.Text = Texto(fila("PROVINCIA"))
            txtCP.Text = Texto(fila("CP"))
            txtObservaciones.Text = Texto(fila("OBSERVACIONES"))
            txtClave.Text = Texto(fila("CONTRASEÑA"))
            chkAgenda.Checked = Not IsDBNull(fila("MOSTRAR_AGENDA")) AndAlso CBool(fila("MOSTRAR_AGENDA"))
            txtFechaAlta.Text = If(IsDBNull(fila("FECHA_ALTA")), "", Format(CDate(fila("FECHA_ALTA")), "dd/MM/yyyy"))
            txtNomBanco.Text = Texto(fila("NOMBANCO"))
            txtIBAN.Text = Texto(fila("IBAN"))
            txtSwift.Text = Texto(fila("SWIFT"))
            txtCuenta.Text = Texto(fila("CUENTABANCARIA"))
            ' The colour is stored as the ARGB integer saved by cmdGuardar. Alpha is forced to 255
            ' so the sample is always opaque. With no colour saved, the sample keeps the silver
            ' that Limpiar set.
            If Not IsDBNull(fila("COLOR")) AndAlso fila("COLOR").ToString.Length > 0 Then
                lblEjemploColor.BackColor = System.Drawing.Color.FromArgb(255, System.Drawing.Color.FromArgb(fila("COLOR")))
            End If
            Dim foto As String = RutaImagenes() & Texto(fila("IMAGEN"))
            ' The photo loads only when a file name is stored and the file is in the photos
            ' folder. Otherwise picFoto stays empty.
            If Texto(fila("IMAGEN")).Length > 0 AndAlso IO.File.Exists(foto) Then picFoto.Image = Image.FromFile(foto)
        End If
        bCargando = False
        bModificado = False
        frOkCancel.Visible = False
    End Sub

    Private Shared Function Texto(ByVal valor As Object) As String
        Return IIf(IsDBNull(valor), "", valor.ToString)
    End Function

    ''' <summary>The folder of the employees' photos, where the time clock reads them.</summary>
    Private Shared Function RutaImagenes() As String
        Return Application.StartupPath & "\IMAGENES\"
    End Function

    Private Sub Limpiar()
        ' Clearing rutaFoto discards a photo that was picked but not saved, so cancelling or
        ' moving to another row never copies it.
        codigo = 0
        rutaFoto = ""
        For Each txt As Control In New Control() {txtNombre, txtApellidos, txtDNI, txtTelefono, txtMovil, txtEmail, txtDireccion, txtPoblacion,
                                                  txtProvincia, txtCP, txtObservaciones, txtClave, txtFechaAlta, txtNomBanco, txtIBAN, txtSwift, txtCuenta}
            txt.Text = ""
        Next
        chkAgenda.Checked = False
        lblEjemploColor.BackColor = System.Drawing.Color.Silver
        picFoto.Image = Nothing
    End Sub

#End Region

#Region "Edición"

    Private Sub Datos_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles txtNombre.TextChanged, txtApellidos.TextChanged, txtDNI.TextChanged,
            txtTelefono.TextChanged, txtMovil.TextChanged, txtEmail.TextChanged, txtDireccion.TextChanged, txtPoblacion.TextChanged, txtProvincia.TextChanged,
            txtCP.TextChanged, txtObservaciones.TextChanged, txtClave.TextChanged, txtFechaAlta.TextChanged, txtNomBanco.TextChanged, txtIBAN.TextChanged,
            txtSwift.TextChanged, txtCuenta.TextChanged, chkAgenda.CheckedChanged
        ' Every edit while not loading marks the record as modified and shows Ok/Cancel.
        If Not bCargando Then
            bModificado = True
            frOkCancel.Visible = True
        End If
    End Sub

    Private Sub Datos_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtNombre.GotFocus, txtApellidos.GotFocus, txtDNI.GotFocus,
            txtTelefono.GotFocus, txtMovil.GotFocus, txtEmail.GotFocus, txtDireccion.GotFocus, txtPoblacion.GotFocus, txtProvincia.GotFocus,
            txtCP.GotFocus, txtObservaciones.GotFocus, txtClave.GotFocus, txtBuscaNombre.GotFocus, txtBuscaCIF.GotFocus
        ' sender is an Object, so BackColor is resolved late-bound. Every control in both Handles
        ' lists has that property.
        sender.BackColor = System.Drawing.Color.Yellow
    End Sub

    Private Sub Datos_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtNombre.LostFocus, txtApellidos.LostFocus, txtDNI.LostFocus,
            txtTelefono.LostFocus, txtMovil.LostFocus, txtEmail.LostFocus, txtDireccion.LostFocus, txtPoblacion.LostFocus, txtProvincia.LostFocus,
            txtCP.LostFocus, txtObservaciones.LostFocus, txtClave.LostFocus, txtBuscaNombre.LostFocus, txtBuscaCIF.LostFocus
        sender.BackColor = System.Drawing.Color.White
    End Sub

    Private Sub cmdNuevo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNuevo.Click
        bCargando = True
        Limpiar()
        ' bCargando is held across the default date so it doesn't count as an edit. The Ok/Cancel
        ' panel is shown explicitly below.
        txtFechaAlta.Text = Format(Today, "dd/MM/yyyy")
        bCargando = False
        ' bEditando True marks the next save as an insert. The code is only assigned when saving.
        bEditando = True
        bModificado = True
        frOkCancel.Visible = True
        txtNombre.Focus()
    End Sub

    Private Sub cmdCancelar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancelar.Click
        bEditando = False
        MostrarEmpleado()
    End Sub

    ''' <summary>
    ''' Saves the fields: a new employee takes the next free code, an existing one is updated. A photo
    ''' chosen is copied into the photos folder under the employee's code.
    ''' </summary>
    Private Sub cmdGuardar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdGuardar.Click
        If txtNombre.Text.Trim.Length = 0 Then
            MsgBox("Falta el nombre del empleado", MsgBoxStyle.Information, "Atención")
            txtNombre.Focus()
            Exit Sub
        End If
        ' The next code is taken at the moment of saving.
        If bEditando Then codigo = SiguienteCodigo()

        Dim imagen As String = ""
        ' An existing employee keeps its stored file name unless a new photo was chosen. A new
        ' employee without a photo saves an empty name.
        If bsEmpleados.Current IsNot Nothing AndAlso Not bEditando Then imagen = Texto(CType(bsEmpleados.Current, DataRowView)("IMAGEN"))
        If rutaFoto.Length > 0 Then
            ' The copy is named with the code and the original file name, and it overwrites any
            ' file already there: employee 12 choosing C:\fotos\ana.jpg gets 12_ana.jpg in the
            ' photos folder.
            imagen = codigo & "_" & IO.Path.GetFileName(rutaFoto)
            IO.Directory.CreateDirectory(RutaImagenes())
            IO.File.Copy(rutaFoto, RutaImagenes() & imagen, True)
        End If
        Dim alta As Object = DBNull.Value
        ' A date that doesn't parse is saved as null rather than rejected.
        If IsDate(txtFechaAlta.Text) Then alta = CDate(txtFechaAlta.Text)

        Dim sql As String
        If bEditando Then
            ' POSICION takes the employee's code. ACTIVO is the literal TRUE, so it needs no
            ' parameter.
            sql = "INSERT INTO EMPLEADOS (NOMBRE, APELLIDOS, DNI, TELEFONO, MOVIL, EMAIL, DIRECCION, LOCALIDAD, PROVINCIA, CP, OBSERVACIONES, CONTRASEÑA, " &
                  "MOSTRAR_AGENDA, FECHA_ALTA, NOMBANCO, IBAN, SWIFT, CUENTABANCARIA, COLOR, IMAGEN, POSICION, ACTIVO, CODIGO) " &
                  "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, TRUE, ?)"
        Else
            sql = "UPDATE EMPLEADOS SET NOMBRE = ?, APELLIDOS = ?, DNI = ?, TELEFONO = ?, MOVIL = ?, EMAIL = ?, DIRECCION = ?, LOCALIDAD = ?, PROVINCIA = ?, " &
                  "CP = ?, OBSERVACIONES = ?, CONTRASEÑA = ?, MOSTRAR_AGENDA = ?, FECHA_ALTA = ?, NOMBANCO = ?, IBAN = ?, SWIFT = ?, CUENTABANCARIA = ?, " &
                  "COLOR = ?, IMAGEN = ?, POSICION = ? WHERE CODIGO = ?"
        End If
        Using cmd As New OleDbCommand(sql, conex.conexion)
            For Each valor As Object In New Object() {txtNombre.Text, txtApellidos.Text, txtDNI.Text, txtTelefono.Text, txtMovil.Text, txtEmail.Text,
                                                      txtDireccion.Text, txtPoblacion.Text, txtProvincia.Text, txtCP.Text, txtObservaciones.Text, txtClave.Text,
                                                      chkAgenda.Checked, alta, txtNomBanco.Text, txtIBAN.Text, txtSwift.Text, txtCuenta.Text,
                                                      lblEjemploColor.BackColor.ToArgb, imagen, codigo, codigo}
                ' OleDb parameters are positional, so the names p0, p1… don't matter but the order
                ' must match the question marks. Both statements use the same 22 values in the
                ' same order: the first codigo fills POSICION and the second fills CODIGO, or the
                ' WHERE in the update.
                cmd.Parameters.AddWithValue("p" & cmd.Parameters.Count, valor)
            Next
            cmd.ExecuteNonQuery()
        End Using

        bEditando = False
        ' The saved code is kept so its row can be found and shown again once the list is reloaded
        ' from the database.
        Dim guardado As Long = codigo
        CargarEmpleados()
        bsEmpleados.Position = bsEmpleados.Find("CODIGO", guardado)
        MostrarEmpleado()
    End Sub

    ''' <summary>One more than the highest code given, counting employees on leave.</summary>
    Private Function SiguienteCodigo() As Long
        Dim dt As DataTable = conex.ConsultaBD_DataTable("SELECT MAX(CODIGO) AS MAXCODIGO FROM EMPLEADOS")
        ' An empty table gives MAX as null, so the first employee gets code 1. With codes up to 7,
        ' including ones on leave, the next is 8, so a code is never reused.
        If dt Is Nothing OrElse dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)("MAXCODIGO")) Then Return 1
        Return CLng(dt.Rows(0)("MAXCODIGO")) + 1
    End Function

    Private Sub picColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picColor.Click, lblEjemploColor.Click
        Dim dlg As New ColorDialog
        dlg.Color = lblEjemploColor.BackColor
        If dlg.ShowDialog = DialogResult.OK Then
            lblEjemploColor.BackColor = dlg.Color
            ' A colour change raises none of the handled events, so the edit is flagged by hand.
            Datos_Changed(sender, e)
        End If
    End Sub

    Private Sub picFoto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picFoto.Click
        Dim dlg As New OpenFileDialog
        dlg.Filter = "Imágenes|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
        If dlg.ShowDialog = DialogResult.OK Then
            ' Only the path is kept here. The file is copied into the photos folder when the
            ' record is saved.
            rutaFoto = dlg.FileName
            picFoto.Image = Image.FromFile(rutaFoto)
            Datos_Changed(sender, e)
        End If
    End Sub

#End Region

#Region "Eliminar"

    Private Sub cmdEliminar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEliminar.Click
        ' Zero means no employee is shown or a new one isn't saved yet, so there is nothing to
        ' give leave to.
        If codigo <= 0 Then Exit Sub
        ' The name is shown in the confirmation panel. Nothing changes until it is confirmed.
        lblDescripcion.Text = txtNombre.Text & " " & txtApellidos.Text
        frEliminar.Visible = True
    End Sub

    Private Sub cmdCancelarEliminar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancelarEliminar.Click
        frEliminar.Visible = False
    End Sub

    ''' <summary>Gives the employee leave: it keeps its records and leaves the lists.</summary>
    Private Sub cmdEliminarProveedor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEliminarProveedor.Click
        frEliminar.Visible = False
        ' The row and its code stay in the table, so SiguienteCodigo still counts it.
        Using cmd As New OleDbCommand("UPDATE EMPLEADOS SET ACTIVO = FALSE WHERE CODIGO = ?", conex.conexion)
            cmd.Parameters.AddWithValue("CODIGO", codigo)
            cmd.ExecuteNonQuery()
        End Using
        ' The reloaded list leaves out the employee, and the record now under the cursor is shown.
        CargarEmpleados()
        MostrarEmpleado()
    End Sub

#End Region

#Region "Más datos y clientes"

    Private Sub cmdMasDatos_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMasDatos.Click
        ' The panel starts at height zero and the timer unfolds it.
        frMasDatos.Height = 0
        frMasDatos.Visible = True
        frMasDatos.BringToFront()
        tmrMasDatos.Start()
    End Sub

    Private Sub cmdMenosDatos_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMenosDatos.Click
        tmrMenosDatos.Start()
    End Sub

    ''' <summary>Unfolds the "more data" panel over the details, a step each tick.</summary>
    Private Sub tmrMasDatos_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrMasDatos.Tick
        ' The panel grows 40 pixels a tick and is clamped to GroupBox1's height. If that is 300,
        ' it goes 40, 80 … 280, then 300, and stops after eight ticks.
        frMasDatos.Height = Math.Min(frMasDatos.Height + 40, GroupBox1.Height)
        If frMasDatos.Height >= GroupBox1.Height Then tmrMasDatos.Stop()
    End Sub

    Private Sub tmrMenosDatos_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrMenosDatos.Tick
        ' The panel shrinks by the same step. It is hidden only when it reaches zero, so it folds
        ' away visibly.
        frMasDatos.Height = Math.Max(frMasDatos.Height - 40, 0)
        If frMasDatos.Height = 0 Then
            tmrMenosDatos.Stop()
            frMasDatos.Visible = False
        End If
    End Sub

    ''' <summary>The customers this employee looks after (dealership edition).</summary>
    Private Sub picClientesEmpleado_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picClientesEmpleado.Click
        ' A new or absent employee has no customers to list.
        If codigo <= 0 Then Exit Sub
        lblnomEmp.Text = txtNombre.Text & " " & txtApellidos.Text
        Dim dt As New DataTable
        ' Customers are linked to the employee through codEmpleado and sorted by name.
        Using cmd As New OleDbCommand("SELECT codigo_cli, nombre FROM clientes WHERE codEmpleado = ? ORDER BY nombre", conex.conexion)
            cmd.Parameters.AddWithValue("codEmpleado", codigo)
            Using da As New OleDbDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        gridClientes.DataSource = dt
        frListaClientes.Visible = True
        frListaClientes.BringToFront()
    End Sub

    Private Sub Label46_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label46.Click
        ' The label acts as the close button of the customer panel.
        frListaClientes.Visible = False
    End Sub

#End Region

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' The help file is named after the lowercased screen title in the AYUDAS folder: a title
        ' of "Empleados" looks for empleados.pdf. Process.Start opens it with the program
        ' registered for PDF files.
        Dim pdf As String = Application.StartupPath & "/AYUDAS/" & LCase(lblTitulo.Text) & ".pdf"
        If IO.File.Exists(pdf) Then
            Process.Start(pdf)
        Else
            MsgBox("No existe el archivo de ayuda: '" & LCase(lblTitulo.Text) & ".pdf'", MsgBoxStyle.Information, "Ayuda no disponible")
        End If
    End Sub

End Class
