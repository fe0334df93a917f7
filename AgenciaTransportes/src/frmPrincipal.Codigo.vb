Imports System.Data.OleDb
Imports System.IO

' Ficha de las agencias de transporte: la misma pantalla que la de proveedores (026), con sus documentos.
Partial Public Class frmPrincipal

    ''' <summary>
    ''' Agency table. The list reads only the rows for Database.idCliente and Database.tienda, and
    ''' an agency is saved or deleted by its codigo_prov.
    ''' </summary>
    Private Const TABLA As String = "AgenciasTransportes"
    ''' <summary>
    ''' Document rows point to their agency through codigo_prov, and Eliminar deletes them before it
    ''' deletes the agency.
    ''' </summary>
    Private Const TABLA_DOCUMENTOS As String = "DocumentosAgencias"
    ''' <summary>
    ''' Back color of the color button when the agency has no stored color or its color is removed.
    ''' </summary>
    Private Const COLOR_TPV As Integer = 65280

    ' Columna de la tabla y caja de la ficha que la muestra.
    Private Campos As KeyValuePair(Of String, Control)()

    ''' <summary>
    ''' Returns the single open form. It builds a new one only when there is none or the last one
    ''' was disposed; otherwise it activates the existing form and ignores the arguments passed this
    ''' time. Cerrado sets _instance back to Nothing.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, Optional ByVal vieneDeGastos As Boolean = False) As frmPrincipal
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmPrincipal(_bd, _ut, _empleadoAcceso)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empleadoAcceso As PermisosEmpleado.PermisosEmpleado)
        Database = _bd
        Utilities = _ut
        EmployeePermissions = _empleadoAcceso
        ' Created before InitializeComponent because CargarAgencias and Buscar set DataSource and
        ' Filter on this one binding source.
        GridBindingSource = New BindingSource

        InitializeComponent()

        ' Campos must be built after InitializeComponent, because before that these controls are
        ' Nothing. The one list drives loading (MostrarAgencia), clearing (LimpiarCampos) and the
        ' column and value lists of Guardar. A new column only needs a Par here and its control.
        Campos = {Par("nombre", txtNombre), Par("cif", Cif), Par("telefono", txtTelefono), Par("web", Web), Par("direccion", txtDireccion),
                  Par("poblacion", txtPoblacion), Par("provincia", txtProvincia), Par("cp", CodigoPostal), Par("pais", Pais), Par("observaciones", txtObservaciones),
                  Par("nomcontacto", Contacto), Par("movilcontacto", Movil), Par("emailcontacto", Email), Par("nombanco", txtNomBanco), Par("iban", Iban),
                  Par("cuenta1", Cuenta), Par("swift", txtSwift), Par("email2", txtEmail2), Par("facebook", txtFacebook), Par("twitter", txtTwitter),
                  Par("whatsapp", txtWhatsapp), Par("line", Linea), Par("youtube", txtYoutube)}
        For Each c As KeyValuePair(Of String, Control) In Campos
            ' Typing in any field switches to edit mode through CampoCambiado. Filling the fields
            ' from code does not, because Initialized is False then.
            AddHandler c.Value.TextChanged, AddressOf CampoCambiado
        Next

        Dim Re As New Redimensionar.Redimensionar
        Re.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        ' ColorTheme is kept so that Cargar can take the form's back color from it.
        ColorTheme = New Redimensionar.Colorear(Database.conexion, Utilities.disco_num, Utilities.proc)
        ColorTheme.ColorearFormulario(Me)
    End Sub

    Private Shared Function Par(ByVal columna As String, ByVal c As Control) As KeyValuePair(Of String, Control)
        Return New KeyValuePair(Of String, Control)(columna, c)
    End Function

    ''' <summary>
    ''' OleDb binds parameters by position, not by name, so valores must come in the same order as
    ''' the "?" marks in sql. For example, "... WHERE codigo_prov = ? AND ruta = ?" takes
    ''' (CurrentId, archivo).
    ''' </summary>
    Private Function Comando(ByVal sql As String, ByVal ParamArray valores() As Object) As OleDbCommand
        Dim cmd As New OleDbCommand(sql, Database.conexion)
        For Each v As Object In valores
            cmd.Parameters.AddWithValue("?", v)
        Next
        Return cmd
    End Function

    ''' <summary>
    ''' Runs a SELECT built by Comando and returns its rows in a new DataTable, which is empty when
    ''' nothing matches.
    ''' </summary>
    Private Function Consulta(ByVal sql As String, ByVal ParamArray valores() As Object) As DataTable
        Dim dt As New DataTable
        Using da As New OleDbDataAdapter(Comando(sql, valores))
            da.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' The grid is bound before MostrarAgencia, which reads the current or first grid row.
    ''' </summary>
    Private Sub Cargar(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = ColorTheme.ObtenerColor_Barras
        CargarAgencias()
        MostrarAgencia()
    End Sub

    Private Sub Cerrado(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        _instance = Nothing
    End Sub

    ''' <summary>
    ''' Reloads the agencies of this client and store, ordered by name. CurrentFilter is applied
    ''' again so an active search survives a save or a delete.
    ''' </summary>
    Private Sub CargarAgencias()
        GridBindingSource.DataSource = Consulta("SELECT * FROM " & TABLA & " WHERE idcliente = ? AND tienda = ? ORDER BY nombre", Database.idCliente, Database.tienda)
        GridBindingSource.Filter = CurrentFilter
        AgenciaTransportesGrid.DataSource = GridBindingSource
    End Sub

    ' Pone en la ficha la agencia de la fila actual (o la primera); sin agencias deja la ficha en blanco.
    Private Sub MostrarAgencia()
        ' Kept False while the fields are filled, so their TextChanged events do not switch to
        ' edit mode.
        Initialized = False
        LimpiarCampos()
        Dim fila As DataGridViewRow = AgenciaTransportesGrid.CurrentRow
        ' With no current row but some rows, the first row is shown. With no rows the ficha stays
        ' blank and CurrentId stays 0.
        If fila Is Nothing AndAlso AgenciaTransportesGrid.Rows.Count > 0 Then fila = AgenciaTransportesGrid.Rows(0)
        If fila IsNot Nothing Then
            Dim datos As DataRowView = CType(fila.DataBoundItem, DataRowView)
            CurrentId = CLng(datos("codigo_prov"))
            For Each c As KeyValuePair(Of String, Control) In Campos
                ' A DBNull column is shown as an empty string.
                c.Value.Text = If(IsDBNull(datos(c.Key)), "", datos(c.Key).ToString)
            Next
            ' Un color de tres caracteres o menos deja el color por defecto.
            If Not IsDBNull(datos("color")) AndAlso datos("color").ToString.Length > 3 Then
                ' Tag keeps the stored ARGB text, so Guardar writes it back unchanged unless the
                ' color is changed.
                picColorTPV.Tag = datos("color").ToString
                picColorTPV.BackColor = System.Drawing.Color.FromArgb(CInt(datos("color")))
            End If
            If Not IsDBNull(datos("imagen")) AndAlso datos("imagen").ToString.Length > 3 Then
                ' Only the file name is stored. The image is looked for in the Imagenes folder
                ' under the startup path, and if the file is missing the picture stays empty and
                ' ImagePath stays "".
                Dim imagen As String = Application.StartupPath & "\Imagenes\" & datos("imagen").ToString
                If File.Exists(imagen) Then
                    picImagenTPV.Load(imagen)
                    ' ImagePath now points inside Imagenes, so Guardar does not copy this image
                    ' again.
                    ImagePath = imagen
                End If
            End If
        End If
        ' The document list follows CurrentId, so it has to run after the agency has been read.
        CargarDocumentos()
        Initialized = True
        ' Always ends in view mode. Cancelar relies on this: it reloads the agency and so drops
        ' unsaved edits.
        ModoEdicion(False)
    End Sub

    Private Sub LimpiarCampos()
        For Each c As KeyValuePair(Of String, Control) In Campos
            c.Value.Text = ""
        Next
        ' CurrentId 0 marks a new agency. Guardar inserts while it is 0 or less, and
        ' PreguntarEliminar and NuevoDocumento do nothing.
        CurrentId = 0
        picColorTPV.Tag = ""
        picColorTPV.BackColor = System.Drawing.Color.FromArgb(COLOR_TPV)
        picImagenTPV.Image = Nothing
        ImagePath = ""
    End Sub

    ' Editando se ven Guardar/Cancelar; si no, los botones del listado y el correo.
    Private Sub ModoEdicion(ByVal valor As Boolean)
        ' FrOkCancel and Panel2 sit in the same place at the foot of the form, so exactly one of
        ' them is visible.
        IsEditing = valor
        FrOkCancel.Visible = valor
        Panel2.Visible = Not valor
        picEnviarCorreo1.Visible = Not valor
        PicEnviarCorreo2.Visible = Not valor
    End Sub

    Private Sub CampoCambiado(sender As Object, e As EventArgs)
        If Initialized Then ModoEdicion(True)
    End Sub

    Private Sub ElegirAgencia(sender As Object, e As DataGridViewCellEventArgs) Handles AgenciaTransportesGrid.CellClick
        ' A header click gives RowIndex -1 and is ignored.
        If e.RowIndex < 0 OrElse e.RowIndex >= AgenciaTransportesGrid.Rows.Count Then Exit Sub
        ' Setting CurrentCell moves CurrentRow, which MostrarAgencia reads. Clicking another
        ' agency drops any unsaved edits.
        AgenciaTransportesGrid.CurrentCell = AgenciaTransportesGrid.Rows(e.RowIndex).Cells(NombreColumn.Index)
        MostrarAgencia()
    End Sub

    ''' <summary>
    ''' Both search boxes share this handler. The box last typed in sets the whole filter and
    ''' replaces the other box's filter.
    ''' </summary>
    Private Sub Buscar(sender As Object, e As EventArgs) Handles BuscaNombre.TextChanged, BuscaCif.TextChanged
        Dim caja As TextBox = CType(sender, TextBox)
        ' Single quotes are doubled for the filter expression. For example, O'Neil in BuscaNombre
        ' gives nombre LIKE '*O''Neil*'. An empty box clears the filter.
        CurrentFilter = If(caja.Text.Length = 0, "", If(caja Is BuscaNombre, "nombre", "cif") & " LIKE '*" & caja.Text.Replace("'", "''") & "*'")
        GridBindingSource.Filter = CurrentFilter
    End Sub

    Private Sub Nueva(sender As Object, e As EventArgs) Handles NuevoButton.Click
        ' With CurrentId at 0 the document list refreshes for 0 and the next Guardar inserts.
        LimpiarCampos()
        CargarDocumentos()
        ModoEdicion(True)
        txtNombre.Focus()
    End Sub

    Private Sub Cancelar(sender As Object, e As EventArgs) Handles CancelarButton.Click
        MostrarAgencia()
    End Sub

    ''' <summary>
    ''' Checks the name, then the CIF, copies the image, and builds the column and value lists. It
    ''' then inserts or updates, reloads the list, and shows the saved agency again.
    ''' </summary>
    Private Sub Guardar(sender As Object, e As EventArgs) Handles GuardarButton.Click
        If txtNombre.Text.Length = 0 Then
            MsgBox("Se debe indicar el nombre de la agencia", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "C.I.F.")
            txtNombre.Focus()
            Exit Sub
        End If
        If Cif.Text.Length = 0 Then
            MsgBox("La agencia debe tener un C.I.F. ó N.I.F.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "C.I.F.")
            Cif.Focus()
            Exit Sub
        End If

        ' La imagen elegida se guarda en la carpeta Imagenes, donde se busca al mostrar la agencia.
        If ImagePath.Length > 0 AndAlso File.Exists(ImagePath) AndAlso Path.GetDirectoryName(ImagePath) <> Application.StartupPath & "\Imagenes" Then
            Directory.CreateDirectory(Application.StartupPath & "\Imagenes")
            File.Copy(ImagePath, Application.StartupPath & "\Imagenes\" & Path.GetFileName(ImagePath), True)
        End If

        ' Both lists come from Campos in the same order, so each value lines up with its column.
        Dim columnas As List(Of String) = Campos.Select(Function(c) c.Key).ToList()
        Dim valores As List(Of Object) = Campos.Select(Function(c) CObj(c.Value.Text)).ToList()
        columnas.AddRange({"color", "imagen"})
        ' With no color the Tag is "" and "" is saved. With no image Path.GetFileName("") saves
        ' "".
        valores.AddRange({If(picColorTPV.Tag, "").ToString, Path.GetFileName(ImagePath)})

        If CurrentId <= 0 Then
            ' The new code is MAX(codigo_prov) + 1 over the whole table, not just this client and
            ' store. For example, a maximum of 41 gives 42, and an empty table (DBNull) gives 1.
            Dim maximo As Object = Comando("SELECT MAX(codigo_prov) FROM " & TABLA).ExecuteScalar()
            CurrentId = If(IsDBNull(maximo) OrElse maximo Is Nothing, 0, CLng(maximo)) + 1
            columnas.AddRange({"idcliente", "tienda", "codigo_prov"})
            valores.AddRange({Database.idCliente, Database.tienda, CurrentId})
            ' The 23 Campos columns plus color, imagen, idcliente, tienda and codigo_prov give 28
            ' columns and 28 "?" marks.
            Comando("INSERT INTO " & TABLA & " (" & String.Join(", ", columnas) & ") VALUES (" &
                    String.Join(", ", Enumerable.Repeat("?", columnas.Count)) & ")", valores.ToArray()).ExecuteNonQuery()
        Else
            valores.Add(CurrentId)
            ' Joining with " = ?, " and adding " = ?" gives "nombre = ?, cif = ?, ..., imagen =
            ' ?". CurrentId, added last, fills the WHERE mark, making 26 parameters.
            Comando("UPDATE " & TABLA & " SET " & String.Join(" = ?, ", columnas) & " = ? WHERE codigo_prov = ?", valores.ToArray()).ExecuteNonQuery()
        End If

        Dim guardada As Long = CurrentId
        CargarAgencias()
        For Each fila As DataGridViewRow In AgenciaTransportesGrid.Rows
            ' Puts the saved agency's row back as current. If the active filter hides it, no row
            ' matches and MostrarAgencia falls back to the first row.
            If CLng(CType(fila.DataBoundItem, DataRowView)("codigo_prov")) = guardada Then AgenciaTransportesGrid.CurrentCell = fila.Cells(NombreColumn.Index)
        Next
        MostrarAgencia()
    End Sub

    Private Sub PreguntarEliminar(sender As Object, e As EventArgs) Handles EliminarButton.Click
        ' Only a stored agency can be deleted. The confirmation panel shows its name.
        If CurrentId <= 0 Then Exit Sub
        LblDescripcion.Text = txtNombre.Text
        FrEliminar.Visible = True
    End Sub

    Private Sub CancelarEliminar(sender As Object, e As EventArgs) Handles CancelarEliminarButton.Click
        FrEliminar.Visible = False
    End Sub

    Private Sub Eliminar(sender As Object, e As EventArgs) Handles EliminarProveedorButton.Click
        FrEliminar.Visible = False
        ' The documents go first, while CurrentId still names the agency being deleted.
        Comando("DELETE FROM " & TABLA_DOCUMENTOS & " WHERE codigo_prov = ?", CurrentId).ExecuteNonQuery()
        Comando("DELETE FROM " & TABLA & " WHERE codigo_prov = ?", CurrentId).ExecuteNonQuery()
        CargarAgencias()
        MostrarAgencia()
    End Sub

#Region "Pestañas, redes y correo"

    Private Sub VerPestaña(ByVal visible As Panel, ByVal boton As Button)
        For Each b As Button In {DatosContactoButton, DatosBancoButton, cmdRedes}
            ' Raises the pressed tab button closer to the panels. With FrContacto.Top at 355 and
            ' height 28, the pressed button sits at 325 and the others at 319. The three panels
            ' share one position, so only the visible one shows.
            b.Top = FrContacto.Top - b.Height - If(b Is boton, 2, 8)
        Next
        FrContacto.Visible = visible Is FrContacto
        FrBanco.Visible = visible Is FrBanco
        FrRedesSociales.Visible = visible Is FrRedesSociales
    End Sub

    Private Sub VerContacto(sender As Object, e As EventArgs) Handles DatosContactoButton.Click
        VerPestaña(FrContacto, DatosContactoButton)
    End Sub

    Private Sub VerBanco(sender As Object, e As EventArgs) Handles DatosBancoButton.Click
        VerPestaña(FrBanco, DatosBancoButton)
    End Sub

    Private Sub VerRedes(sender As Object, e As EventArgs) Handles cmdRedes.Click
        VerPestaña(FrRedesSociales, cmdRedes)
    End Sub

    Private Sub AbrirWeb(ByVal direccion As String, ByVal general As String)
        If direccion.Length = 0 Then direccion = general
        If direccion.Length < 4 OrElse LCase(direccion).Substring(0, 4) <> "http" Then
            MsgBox("La dirección debe empezar por http", MsgBoxStyle.Exclamation)
        Else
            Process.Start(direccion)
        End If
    End Sub

    Private Sub AbrirFacebook(sender As Object, e As EventArgs) Handles PicFacebook.Click
        AbrirWeb(txtFacebook.Text, "https://www.facebook.com")
    End Sub

    Private Sub AbrirTwitter(sender As Object, e As EventArgs) Handles PicTwitter.Click
        AbrirWeb(txtTwitter.Text, "https://twitter.com")
    End Sub

    Private Sub AbrirYoutube(sender As Object, e As EventArgs) Handles PicYoutube.Click
        AbrirWeb(txtYoutube.Text, "https://www.youtube.com")
    End Sub

    Private Sub AbrirVideo(sender As Object, e As EventArgs) Handles cmdYoutube.Click
        AbrirWeb("", "https://www.youtube.com")
    End Sub

    Private Sub AbrirAyuda(sender As Object, e As EventArgs) Handles AyudaButton.Click
        ' The help file name comes from the title with spaces removed and in lower case: "Agencias
        ' de Transporte" gives ayuda\agenciasdetransporte.pdf.
        Dim documento As String = Application.StartupPath & "\ayuda\" & LCase(Replace(LblTitulo.Text, " ", "")) & ".pdf"
        If File.Exists(documento) Then
            Process.Start(documento)
        Else
            MsgBox("No existe el archivo de ayuda: " & documento, MsgBoxStyle.Exclamation, "Aviso")
        End If
    End Sub

    Private Sub Salir(sender As Object, e As EventArgs) Handles SalirButton.Click
        ' Leaves the code of the shown agency in codigo before closing; it is 0 when none is
        ' shown.
        codigo = CurrentId
        Me.Close()
    End Sub

    Private Sub PrepararCorreo(sender As Object, e As EventArgs) Handles picEnviarCorreo1.Click, PicEnviarCorreo2.Click
        ' The icon beside Email 2 uses txtEmail2 and the other icon uses Email. The send panel
        ' opens with that address and an empty subject and message.
        Dim campo As TextBox = If(sender Is PicEnviarCorreo2, txtEmail2, Email)
        If campo.Text.Length = 0 Then
            MsgBox("No hay dirección de correo", MsgBoxStyle.OkOnly)
            campo.Focus()
            Exit Sub
        End If
        txtDirEnvio.Text = campo.Text
        txtAsunto.Text = ""
        txtMensajeCorreo.Text = ""
        frEnviarEmail.Visible = True
        txtAsunto.Focus()
    End Sub

    Private Sub CancelarCorreo(sender As Object, e As EventArgs) Handles cmdCancelarEmail.Click
        frEnviarEmail.Visible = False
    End Sub

    Private Sub ContarCaracteres(sender As Object, e As EventArgs) Handles txtMensajeCorreo.TextChanged
        ' Shows how many characters are left. For example, 120 typed gives 380; txtMensajeCorreo's
        ' MaxLength of 500 keeps this from going below 0.
        lblCaracteres.Text = CStr(500 - txtMensajeCorreo.Text.Length)
    End Sub

    Private Sub EnviarCorreo(sender As Object, e As EventArgs) Handles cmdEnviarEmail.Click
        If txtDirEnvio.Text.Length = 0 Then
            MsgBox("Tiene que especificar la dirección a la que desea enviar el mensaje.")
            txtDirEnvio.Focus()
            Exit Sub
        End If
        If txtMensajeCorreo.Text.Length = 0 Then
            MsgBox("No ha indicado mensaje, no es necesario hacer nada mas")
            txtMensajeCorreo.Focus()
            Exit Sub
        End If
        ' An empty subject goes on only if the user answers Yes.
        If txtAsunto.Text.Length = 0 AndAlso MsgBox("El asunto del mensaje está vacío. ¿Desea continuar?", MsgBoxStyle.YesNo, "Enviar correo") <> MsgBoxResult.Yes Then
            txtAsunto.Focus()
            Exit Sub
        End If

        Dim empleado As String = If(EmployeePermissions Is Nothing, "", EmployeePermissions.nombre)
        ' Con el servicio de correo contratado (tabla Gestion con datos) se envía por él y queda anotado.
        If Comando("SELECT COUNT(*) FROM Gestion").ExecuteScalar() > 0 Then
            Dim ec As New ServicioCorreos.EnviarCorreo(Database, Utilities)
            ec.posicionEspera = New Point(Me.Left + Panel2.Left, Me.Top + Panel2.Top)
            ec.tamEspera = New Point(Panel2.Width, Panel2.Height)
            ec.EnviarMensajeSimple(txtDirEnvio.Text, txtAsunto.Text, txtMensajeCorreo.Text, empleado)
            ec.GuardarHistoricoEnvios(CurrentId, "AgenciaTransportes", txtDirEnvio.Text, "Agencias de transporte: " & txtAsunto.Text,
                                      If(EmployeePermissions Is Nothing, 0, EmployeePermissions.codigo))
        Else
            Dim ec As New EnvioEmail.EnviarCorreo(Database, Utilities)
            ec.EnviarMensajeSimple(txtDirEnvio.Text, txtAsunto.Text, txtMensajeCorreo.Text, empleado)
        End If
        frEnviarEmail.Visible = False
    End Sub

#End Region

#Region "Color, imagen y documentos"

    Private Sub ElegirColor(sender As Object, e As EventArgs) Handles picColorTPV.Click
        Using ventana As New ColorDialog
            If ventana.ShowDialog() = DialogResult.OK Then
                ' The color is kept as ARGB text, the form Guardar saves and MostrarAgencia reads
                ' back with CInt. Edit mode is set here because this button is not in Campos.
                picColorTPV.Tag = CStr(ventana.Color.ToArgb)
                picColorTPV.BackColor = ventana.Color
                ModoEdicion(True)
            End If
        End Using
    End Sub

    Private Sub QuitarColor(sender As Object, e As EventArgs) Handles cmdQuitarColor.Click
        ' An empty Tag is saved as "", and MostrarAgencia's length check then keeps the default
        ' color.
        picColorTPV.Tag = ""
        picColorTPV.BackColor = System.Drawing.Color.FromArgb(COLOR_TPV)
        ModoEdicion(True)
    End Sub

    Private Sub ElegirImagen(sender As Object, e As EventArgs) Handles picImagenTPV.Click
        Using ventana As New OpenFileDialog With {.Title = "Seleccione imagen de fondo de " & txtNombre.Text, .Filter = "imagen (jpg,jpeg) |*.jpg;*.jpeg",
                                                  .InitialDirectory = Application.StartupPath & "\fotos", .RestoreDirectory = True}
            ' The dialog shows only .jpg and .jpeg files. It starts in the fotos folder under the
            ' startup path and, through RestoreDirectory, puts the current directory back
            ' afterwards.
            If ventana.ShowDialog() <> DialogResult.OK OrElse ventana.FileName.Length = 0 Then Exit Sub
            ' Hasta 500000 bytes.
            If FileLen(ventana.FileName) > 500000 Then
                MsgBox("Se ha superado el tamaño máximo para la imagen, hay que reducirla sin modificar la proporción.", MsgBoxStyle.Information, "ATENCION")
                Exit Sub
            End If
            ' ImagePath points at the chosen file where it is; Guardar copies it into Imagenes.
            ImagePath = ventana.FileName
            picImagenTPV.Load(ImagePath)
            ModoEdicion(True)
        End Using
    End Sub

    Private Sub QuitarImagen(sender As Object, e As EventArgs) Handles cmdQuitarImagen.Click
        picImagenTPV.Image = Nothing
        ImagePath = ""
        ModoEdicion(True)
    End Sub

    Private Sub CargarDocumentos()
        ' Lists the documents of CurrentId ordered by date and time. Grid columns bind by
        ' DataPropertyName, and ruta stays hidden.
        grid.DataSource = Consulta("SELECT NomDocumento, fecha, hora, ruta FROM " & TABLA_DOCUMENTOS & " WHERE codigo_prov = ? ORDER BY fecha, hora", CurrentId)
    End Sub

    ' Un documento nuevo de la agencia mostrada: se anota el archivo elegido con la fecha y hora de hoy.
    Private Sub NuevoDocumento(sender As Object, e As EventArgs) Handles cmdNuevoDoc.Click
        ' A document needs a stored agency because its row is keyed by CurrentId. Only the path is
        ' recorded; the file itself is not copied.
        If CurrentId <= 0 Then Exit Sub
        Using ventana As New OpenFileDialog With {.Title = "Documento de " & txtNombre.Text, .RestoreDirectory = True}
            If ventana.ShowDialog() <> DialogResult.OK OrElse ventana.FileName.Length = 0 Then Exit Sub
            Comando("INSERT INTO " & TABLA_DOCUMENTOS & " (codigo_prov, NomDocumento, fecha, hora, ruta) VALUES (?, ?, ?, ?, ?)",
                    CurrentId, Path.GetFileName(ventana.FileName), Date.Today, Date.Now.ToShortTimeString, ventana.FileName).ExecuteNonQuery()
        End Using
        CargarDocumentos()
    End Sub

    ' Ver, imprimir o quitar el documento de la fila pulsada.
    Private Sub AccionDocumento(sender As Object, e As DataGridViewCellEventArgs) Handles grid.CellClick
        If e.RowIndex < 0 Then Exit Sub
        Dim archivo As String = CType(grid.Rows(e.RowIndex).DataBoundItem, DataRowView)("ruta").ToString
        If e.ColumnIndex = EliminarDoc.Index Then
            ' Deletes by agency and path, so a file added twice loses both rows. The file on disk
            ' is left alone.
            Comando("DELETE FROM " & TABLA_DOCUMENTOS & " WHERE codigo_prov = ? AND ruta = ?", CurrentId, archivo).ExecuteNonQuery()
            CargarDocumentos()
        ElseIf e.ColumnIndex = Ver.Index OrElse e.ColumnIndex = Imprimir.Index Then
            ' Ver and Imprimir both need the file to exist at the stored path.
            If Not File.Exists(archivo) Then
                MsgBox("No existe el archivo: " & archivo, MsgBoxStyle.Exclamation, "Aviso")
            ElseIf e.ColumnIndex = Ver.Index Then
                Process.Start(archivo)
            Else
                ' Printing goes through the shell's print verb for the file's type.
                Process.Start(New ProcessStartInfo(archivo) With {.Verb = "print"})
            End If
        End If
    End Sub

#End Region

End Class
