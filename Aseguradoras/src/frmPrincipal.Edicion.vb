' Manages insurer records in the Aseguradoras table. The grid lists them through _bindingSource,
' which LoadInsurers reloads. CargarAseguradora copies the current row into the text boxes, the
' colour swatch and the image box, and cmdGuardar_Click writes them back with a parameterised
' INSERT or UPDATE. _initialized is cleared while fields are filled, so the TextChanged handlers
' only show the OK/Cancel bar for the user's own edits. codigo holds the loaded insurer's code; a
' value of -1 makes saving insert a new row. The colour lives in picColorTPV.Tag as an ARGB
' integer string, and the image's full path lives in picImagenTPV.Tag.
Imports System.IO

' Lista, alta, modificación y baja de aseguradoras (tabla Aseguradoras), con sus datos de contacto,
' banco, redes sociales y el color e imagen con que se muestran en el TPV.
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The same name serves as the SQL table and as the key for the licence limit check and its
    ''' notice.
    ''' </summary>
    Private Const TABLA As String = "Aseguradoras"

    ''' <summary>
    ''' Columns are built by hand with AutoGenerateColumns off, so the grid holds exactly these 26
    ''' fields, and each column's Name equals its data field. The other methods find cells by those
    ''' names, such as codAseguradora and nombre. Only nombre, cif and telefono are visible; the
    ''' hidden columns carry data for the edit boxes.
    ''' </summary>
    Private Sub crearColumnasGridAseguradoras()
        gridProveedores.AutoGenerateColumns = False
        gridProveedores.Columns.Clear()
        codigo_prov = Columna("codAseguradora", "Código", False)
        nombre = Columna("nombre", "Nombre", True)
        cif = Columna("cif", "C.I.F.", True)
        telefono = Columna("telefono", "Teléfono", True)
        direccion = Columna("direccion", "Dirección", False)
        poblacion = Columna("poblacion", "Población", False)
        provincia = Columna("provincia", "Provincia", False)
        cp = Columna("cp", "C.P.", False)
        pais = Columna("pais", "País", False)
        web = Columna("web", "Web", False)
        observaciones = Columna("observaciones", "Observaciones", False)
        nomcontacto = Columna("nomcontacto", "Contacto", False)
        movilcontacto = Columna("movilcontacto", "Móvil", False)
        emailcontacto = Columna("emailcontacto", "Email", False)
        nombanco = Columna("nombanco", "Banco", False)
        iban = Columna("iban", "IBAN", False)
        cuenta1 = Columna("cuenta", "Cuenta", False)
        swift = Columna("swift", "Swift", False)
        email2 = Columna("email2", "Email", False)
        facebook = Columna("facebook", "Facebook", False)
        twitter = Columna("twitter", "Twitter", False)
        whatsapp = Columna("whatsapp", "Whatsapp", False)
        line = Columna("line", "Line", False)
        youtube = Columna("youtube", "Youtube", False)
        color = Columna("color", "Color", False)
        imagen = Columna("imagen", "Imagen", False)
        gridProveedores.Columns.AddRange(New DataGridViewColumn() {codigo_prov, nombre, cif, telefono, direccion, poblacion, provincia, cp, pais, web, observaciones,
                                         nomcontacto, movilcontacto, emailcontacto, nombanco, iban, cuenta1, swift, email2, facebook, twitter, whatsapp, line, youtube, color, imagen})
        nombre.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub

    ''' <summary>
    ''' Name and DataPropertyName get the same field, so one string both binds the column and looks
    ''' up its cells.
    ''' </summary>
    Private Function Columna(campo As String, cabecera As String, visible As Boolean) As DataGridViewTextBoxColumn
        Return New DataGridViewTextBoxColumn With {.Name = campo, .DataPropertyName = campo, .HeaderText = cabecera, .Visible = visible}
    End Function

    Private Sub DarFormatoColores_Grids()
        ' With header visual styles enabled, the header BackColor below would not be shown.
        gridProveedores.EnableHeadersVisualStyles = False
        gridProveedores.ColumnHeadersDefaultCellStyle.BackColor = _colorizer.ObtenerColor_Barras
        gridProveedores.ColumnHeadersDefaultCellStyle.ForeColor = Drawing.Color.White
        gridProveedores.AlternatingRowsDefaultCellStyle.BackColor = Drawing.Color.WhiteSmoke
    End Sub

    ''' <summary>Copia en los campos la aseguradora de la fila actual (o de la primera).</summary>
    Private Sub CargarAseguradora()
        ' This is false while the boxes are filled, so CampoCambiado does not treat the load as an
        ' edit.
        _initialized = False
        If gridProveedores.Rows.Count > 0 Then
            Dim fila As DataGridViewRow = If(gridProveedores.CurrentRow, gridProveedores.Rows(0))
            codigo = CLng(fila.Cells("codAseguradora").Value)
            txtNombre.Text = Texto(fila, "nombre")
            txtCIF.Text = Texto(fila, "cif")
            txtTelefono.Text = Texto(fila, "telefono")
            txtDireccion.Text = Texto(fila, "direccion")
            txtPoblacion.Text = Texto(fila, "poblacion")
            txtProvincia.Text = Texto(fila, "provincia")
            txtCP.Text = Texto(fila, "cp")
            txtPais.Text = Texto(fila, "pais")
            txtWeb.Text = Texto(fila, "web")
            txtObservaciones.Text = Texto(fila, "observaciones")
            txtContacto.Text = Texto(fila, "nomcontacto")
            txtMovil.Text = Texto(fila, "movilcontacto")
            txtEmail.Text = Texto(fila, "emailcontacto")
            txtNomBanco.Text = Texto(fila, "nombanco")
            txtIBAN.Text = Texto(fila, "iban")
            txtCuenta.Text = Texto(fila, "cuenta")
            txtSwift.Text = Texto(fila, "swift")
            txtEmail2.Text = Texto(fila, "email2")
            txtFacebook.Text = Texto(fila, "facebook")
            txtTwitter.Text = Texto(fila, "twitter")
            txtWhatsapp.Text = Texto(fila, "whatsapp")
            txtLine.Text = Texto(fila, "line")
            txtYoutube.Text = Texto(fila, "youtube")

            ' El color se guarda como su entero ARGB; sin él, el de por defecto.
            picColorTPV.Tag = Texto(fila, "color")
            ' A stored value of "-16776961" (0xFF0000FF) shows opaque blue. An empty tag gives
            ' FromArgb(0), which is fully transparent.
            picColorTPV.BackColor = If(picColorTPV.Tag.ToString.Length > 0, Drawing.Color.FromArgb(CInt(picColorTPV.Tag)), Drawing.Color.FromArgb(0))
            ' La imagen es un archivo de la carpeta Imagenes del programa.
            Dim ruta As String = ""
            ' Only the file name is stored, and the path is rebuilt under the program folder. A
            ' name with no file behind it leaves the tag empty, so a later save stores "".
            If Texto(fila, "imagen").Length > 0 Then ruta = Path.Combine(Application.StartupPath, "Imagenes", Texto(fila, "imagen"))
            If Not File.Exists(ruta) Then ruta = ""
            picImagenTPV.Image = If(ruta.Length > 0, Drawing.Image.FromFile(ruta), Nothing)
            picImagenTPV.Tag = ruta
            ' Clearing a search box that had text raises Buscar, which removes the grid filter.
            txtBuscaNombre.Text = ""
            txtBuscaCIF.Text = ""
        Else
            ClearFields()
        End If
        _initialized = True
    End Sub

    Private Shared Function Texto(fila As DataGridViewRow, campo As String) As String
        Dim v As Object = fila.Cells(campo).Value
        ' Null and DBNull cells both read as "".
        Return If(v Is Nothing OrElse IsDBNull(v), "", v.ToString)
    End Function

    Private Sub gridProveedores_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridProveedores.CellClick
        ' Clicks on the header row arrive with RowIndex -1 and are ignored.
        If e.RowIndex < 0 Or e.RowIndex >= gridProveedores.Rows.Count Then Exit Sub
        gridProveedores.ClearSelection()
        ' Setting CurrentCell makes this row the CurrentRow that CargarAseguradora reads. The
        ' visible nombre cell is used because a hidden cell cannot be made current.
        gridProveedores.CurrentCell = gridProveedores.Rows(e.RowIndex).Cells("nombre")
        CargarAseguradora()
        MostrarOkCancel(False)
    End Sub

    ''' <summary>
    ''' The OK/Cancel bar and Panel2 with the mail icons are shown alternately, never together.
    ''' </summary>
    Private Sub MostrarOkCancel(valor As Boolean)
        frOkCancel.Visible = valor
        Panel2.Visible = Not valor
        picEnviarCorreo1.Visible = Not valor
        picEnviarCorreo2.Visible = Not valor
    End Sub

    Private Sub CampoCambiado(sender As Object, e As EventArgs) Handles txtNombre.TextChanged, txtCIF.TextChanged, txtTelefono.TextChanged, txtDireccion.TextChanged,
        txtPoblacion.TextChanged, txtProvincia.TextChanged, txtCP.TextChanged, txtPais.TextChanged, txtWeb.TextChanged, txtObservaciones.TextChanged, txtContacto.TextChanged,
        txtMovil.TextChanged, txtEmail.TextChanged, txtNomBanco.TextChanged, txtIBAN.TextChanged, txtCuenta.TextChanged, txtSwift.TextChanged, txtEmail2.TextChanged,
        txtFacebook.TextChanged, txtTwitter.TextChanged, txtWhatsapp.TextChanged, txtLine.TextChanged, txtYoutube.TextChanged
        If _initialized Then MostrarOkCancel(True)
    End Sub

    ''' <summary>
    ''' sender is set late-bound, so any control in these lists gets the colour. txtObservaciones is
    ''' not listed and keeps its own colour.
    ''' </summary>
    Private Sub PonerAmarillo(sender As Object, e As EventArgs) Handles txtNombre.GotFocus, txtCIF.GotFocus, txtTelefono.GotFocus, txtDireccion.GotFocus,
        txtPoblacion.GotFocus, txtProvincia.GotFocus, txtCP.GotFocus, txtPais.GotFocus, txtWeb.GotFocus, txtContacto.GotFocus, txtMovil.GotFocus, txtEmail.GotFocus,
        txtNomBanco.GotFocus, txtIBAN.GotFocus, txtCuenta.GotFocus, txtSwift.GotFocus, txtEmail2.GotFocus, txtFacebook.GotFocus, txtTwitter.GotFocus,
        txtWhatsapp.GotFocus, txtLine.GotFocus, txtYoutube.GotFocus, txtBuscaNombre.GotFocus, txtBuscaCIF.GotFocus, txtAsunto.GotFocus, txtMensajeCorreo.GotFocus
        sender.BackColor = Drawing.Color.Yellow
    End Sub

    Private Sub PonerBlanco(sender As Object, e As EventArgs) Handles txtNombre.LostFocus, txtCIF.LostFocus, txtTelefono.LostFocus, txtDireccion.LostFocus,
        txtPoblacion.LostFocus, txtProvincia.LostFocus, txtCP.LostFocus, txtPais.LostFocus, txtWeb.LostFocus, txtContacto.LostFocus, txtMovil.LostFocus, txtEmail.LostFocus,
        txtNomBanco.LostFocus, txtIBAN.LostFocus, txtCuenta.LostFocus, txtSwift.LostFocus, txtEmail2.LostFocus, txtFacebook.LostFocus, txtTwitter.LostFocus,
        txtWhatsapp.LostFocus, txtLine.LostFocus, txtYoutube.LostFocus, txtBuscaNombre.LostFocus, txtBuscaCIF.LostFocus, txtAsunto.LostFocus, txtMensajeCorreo.LostFocus
        sender.BackColor = Drawing.Color.White
    End Sub

    Private Sub Buscar(sender As Object, e As EventArgs) Handles txtBuscaNombre.TextChanged, txtBuscaCIF.TextChanged
        ' This exits when nothing is bound yet, as at start-up.
        If _bindingSource.DataSource Is Nothing Then Exit Sub
        Dim campo As String = If(sender Is txtBuscaCIF, "cif", "nombre")
        Dim texto As String = CType(sender, TextBox).Text
        ' The filter uses DataView syntax. Quotes are doubled so a name stays inside the literal:
        ' "O'Neil" gives nombre like '%O''Neil%'. Each box replaces the whole filter, so searching
        ' by CIF drops a name filter, and empty text removes it.
        _bindingSource.Filter = If(texto.Length > 0, campo & " like '%" & texto.Replace("'", "''") & "%'", "")
    End Sub

#Region "Nuevo, guardar, cancelar, eliminar"

    Private Sub cmdNuevo_Click(sender As Object, e As EventArgs) Handles cmdNuevo.Click
        ' Con el máximo de elementos de la licencia alcanzado se avisa y no se crea.
        If _utilities.ComprobarLimiteItems(TABLA) Then
            Dim aviso As New Avisos.frmAvisoLimite(TABLA)
            aviso.ShowDialog()
            Exit Sub
        End If
        ClearFields()
        MostrarOkCancel(True)
        txtNombre.Focus()
    End Sub

    Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
        ' A name that is blank or only spaces is rejected before anything is written.
        If txtNombre.Text.Trim.Length = 0 Then
            MsgBox("Se debe indicar el nombre de la aseguradora", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Aseguradoras")
            txtNombre.Focus()
            Exit Sub
        End If

        ' OleDb parameters are positional, so the order of this list must match the column order
        ' in the SQL built from it. The colour comes from the tag, or "" when none is set.
        ' GuardarImagen also copies the chosen file into the Imagenes folder.
        Dim campos As New List(Of KeyValuePair(Of String, Object)) From {
            Par("nombre", txtNombre.Text), Par("cif", txtCIF.Text), Par("telefono", txtTelefono.Text), Par("direccion", txtDireccion.Text),
            Par("poblacion", txtPoblacion.Text), Par("provincia", txtProvincia.Text), Par("cp", txtCP.Text), Par("pais", txtPais.Text),
            Par("web", txtWeb.Text), Par("observaciones", txtObservaciones.Text), Par("nomcontacto", txtContacto.Text),
            Par("movilcontacto", txtMovil.Text), Par("emailcontacto", txtEmail.Text), Par("nombanco", txtNomBanco.Text),
            Par("iban", txtIBAN.Text), Par("cuenta", txtCuenta.Text), Par("swift", txtSwift.Text), Par("email2", txtEmail2.Text),
            Par("facebook", txtFacebook.Text), Par("twitter", txtTwitter.Text), Par("whatsapp", txtWhatsapp.Text), Par("line", txtLine.Text),
            Par("youtube", txtYoutube.Text), Par("color", If(picColorTPV.Tag, "").ToString), Par("imagen", GuardarImagen())}

        Dim sql As String
        ' A new insurer gets its code from SiguienteCodigo, and three more pairs are appended.
        ' That gives 28 columns and 28 placeholders, with borrado written as the literal 0.
        If codigo = -1 Then
            codigo = SiguienteCodigo()
            campos.Add(Par("idCliente", _database.idCliente))
            campos.Add(Par("tienda", _database.tienda))
            campos.Add(Par("codAseguradora", codigo))
            sql = "INSERT INTO " & TABLA & " (" & String.Join(", ", campos.Select(Function(c) c.Key)) & ", borrado) VALUES (" &
                  String.Join(", ", campos.Select(Function(c) "?")) & ", 0)"
        Else
            ' The SET list is built from the 25 edit fields before codAseguradora is appended.
            ' That way the last parameter binds to the WHERE placeholder and the key is not
            ' updated.
            sql = "UPDATE " & TABLA & " SET " & String.Join(", ", campos.Select(Function(c) c.Key & " = ?")) & " WHERE codAseguradora = ?"
            campos.Add(Par("codAseguradora", codigo))
        End If
        Using cmd As New OleDb.OleDbCommand(sql, _database.conexion)
            For Each c In campos
                cmd.Parameters.AddWithValue("?", c.Value)
            Next
            cmd.ExecuteNonQuery()
        End Using

        ' The code is kept because LoadInsurers rebinds the grid. The loop then makes the saved
        ' row current, so CargarAseguradora reloads it.
        Dim guardado As Long = codigo
        LoadInsurers()
        For Each fila As DataGridViewRow In gridProveedores.Rows
            If CLng(fila.Cells("codAseguradora").Value) = guardado Then gridProveedores.CurrentCell = fila.Cells("nombre")
        Next
        CargarAseguradora()
        MostrarOkCancel(False)
    End Sub

    Private Shared Function Par(campo As String, valor As Object) As KeyValuePair(Of String, Object)
        Return New KeyValuePair(Of String, Object)(campo, valor)
    End Function

    ''' <summary>
    ''' An empty table gives NULL, so the first code is 1, and a maximum of 7 gives 8. The query has
    ''' no borrado filter, so codes of rows marked as deleted are not handed out again.
    ''' </summary>
    Private Function SiguienteCodigo() As Long
        Dim dr As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT MAX(codAseguradora) AS n FROM " & TABLA)
        Dim n As Long = 0
        If dr.Read AndAlso Not IsDBNull(dr("n")) Then n = CLng(dr("n"))
        dr.Close()
        Return n + 1
    End Function

    ''' <summary>La imagen elegida se copia a la carpeta Imagenes del programa; se guarda su nombre.</summary>
    Private Function GuardarImagen() As String
        ' The tag holds a full path. A missing or empty path stores "" in the imagen column.
        Dim ruta As String = If(picImagenTPV.Tag, "").ToString
        If ruta.Length = 0 OrElse Not File.Exists(ruta) Then Return ""
        Dim carpeta As String = Path.Combine(Application.StartupPath, "Imagenes")
        Dim destino As String = Path.Combine(carpeta, Path.GetFileName(ruta))
        ' The file is copied only when the source is not already the destination file, compared as
        ' full paths ignoring case. An existing file of the same name in Imagenes is overwritten.
        If Not String.Equals(Path.GetFullPath(ruta), Path.GetFullPath(destino), StringComparison.OrdinalIgnoreCase) Then
            Directory.CreateDirectory(carpeta)
            File.Copy(ruta, destino, True)
        End If
        ' Only the name is returned, matching how CargarAseguradora rebuilds the path.
        Return Path.GetFileName(ruta)
    End Function

    ''' <summary>
    ''' Pending edits, or an unsaved new insurer, are discarded by reloading the current or first
    ''' row.
    ''' </summary>
    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        ClearFields()
        CargarAseguradora()
        MostrarOkCancel(False)
    End Sub

    Private Sub cmdEliminar_Click(sender As Object, e As EventArgs) Handles cmdEliminar.Click
        ' With an expired licence a notice is shown instead of deleting. With codigo -1 there is
        ' no saved insurer to delete.
        If _utilities.ObtenerTipoLic = Utilidades.Utilidades1.Licencias.modoCaducado Then
            Dim f As New Avisos.frmModCaducado
            f.ShowDialog()
            Exit Sub
        End If
        If codigo = -1 Then Exit Sub
        ' The confirmation panel covers Panel3 and shows the insurer's name.
        frEliminar.Location = New Point(0, 0)
        frEliminar.Size = Panel3.Size
        lblDescripcion.Text = txtNombre.Text
        frEliminar.Visible = True
    End Sub

    Private Sub cmdCancelarEliminar_Click(sender As Object, e As EventArgs) Handles cmdCancelarEliminar.Click
        frEliminar.Visible = False
    End Sub

    ''' <summary>La aseguradora sólo se marca como borrada: la lista muestra las de borrado=0.</summary>
    Private Sub cmdEliminarProveedor_Click(sender As Object, e As EventArgs) Handles cmdEliminarProveedor.Click
        frEliminar.Visible = False
        Using cmd As New OleDb.OleDbCommand("UPDATE " & TABLA & " SET borrado = 1 WHERE codAseguradora = ?", _database.conexion)
            cmd.Parameters.AddWithValue("?", codigo)
            cmd.ExecuteNonQuery()
        End Using
        ClearFields()
        ' After the reload the marked insurer drops out of the list, and CargarAseguradora takes
        ' whichever row is then current or first.
        LoadInsurers()
        CargarAseguradora()
        MostrarOkCancel(False)
    End Sub

#End Region

#Region "Pestañas, ayuda, redes, correo, color e imagen"

    Private Sub cmdDatosContacto_Click(sender As Object, e As EventArgs) Handles cmdDatosContacto.Click
        MostrarPestaña(frContacto)
    End Sub

    Private Sub cmdDatosBanco_Click(sender As Object, e As EventArgs) Handles cmdDatosBanco.Click
        MostrarPestaña(frBanco)
    End Sub

    Private Sub cmdRedes_Click(sender As Object, e As EventArgs) Handles cmdRedes.Click
        MostrarPestaña(frRedesSociales)
    End Sub

    ''' <summary>
    ''' Only the panel passed in stays visible, so the three tabs are exclusive.
    ''' </summary>
    Private Sub MostrarPestaña(panel As Panel)
        frContacto.Visible = panel Is frContacto
        frBanco.Visible = panel Is frBanco
        frRedesSociales.Visible = panel Is frRedesSociales
    End Sub

    Private Sub cmdAyuda_Click(sender As Object, e As EventArgs) Handles cmdAyuda.Click
        ' The help file is named from the title, lowercased with spaces removed: "Aseguradoras"
        ' gives aseguradoras.pdf in the ayuda folder. Process.Start opens it with its associated
        ' program.
        Dim archivo As String = LCase(Replace(lblTitulo.Text, " ", "")) & ".pdf"
        Dim ruta As String = Path.Combine(Application.StartupPath, "ayuda", archivo)
        If File.Exists(ruta) Then
            Process.Start(ruta)
        Else
            MsgBox("No existe fichero de ayuda" & vbLf & archivo, MsgBoxStyle.Information, "Sin datos")
        End If
    End Sub

    Private Sub picFacebook_Click(sender As Object, e As EventArgs) Handles picFacebook.Click
        AbrirDireccion(txtFacebook.Text)
    End Sub

    Private Sub picTwitter_Click(sender As Object, e As EventArgs) Handles picTwitter.Click
        AbrirDireccion(txtTwitter.Text)
    End Sub

    Private Sub picYoutube_Click(sender As Object, e As EventArgs) Handles picYoutube.Click
        AbrirDireccion(txtYoutube.Text)
    End Sub

    Private Sub AbrirDireccion(url As String)
        ' An empty address is ignored silently. The prefix check is case-insensitive and also
        ' accepts https.
        If url.Length = 0 Then Exit Sub
        If Not LCase(url).StartsWith("http") Then
            MsgBox("La dirección debe empezar por http", MsgBoxStyle.Exclamation)
        Else
            Process.Start(url)
        End If
    End Sub

    Private Sub picEnviarCorreo_Click(sender As Object, e As EventArgs) Handles picEnviarCorreo1.Click, picEnviarCorreo2.Click
        ' The second mail icon uses email2, and the first uses the contact email.
        Dim campo As TextBox = If(sender Is picEnviarCorreo2, txtEmail2, txtEmail)
        If campo.Text.Length = 0 Then
            MsgBox("La aseguradora no tiene dirección de correo", MsgBoxStyle.OkOnly)
            campo.Focus()
            Exit Sub
        End If
        txtDirEnvio.Text = campo.Text
        txtAsunto.Text = ""
        txtMensajeCorreo.Text = ""
        frEnviarEmail.Visible = True
        frEnviarEmail.BringToFront()
        txtAsunto.Focus()
    End Sub

    Private Sub cmdCancelarEmail_Click(sender As Object, e As EventArgs) Handles cmdCancelarEmail.Click
        frEnviarEmail.Visible = False
    End Sub

    Private Sub txtMensajeCorreo_TextChanged(sender As Object, e As EventArgs) Handles txtMensajeCorreo.TextChanged
        ' This shows the characters left out of 500: a 120-character message shows 380. Nothing
        ' here stops longer text.
        lblCaracteres.Text = 500 - txtMensajeCorreo.Text.Length
    End Sub

    Private Sub picColorTPV_Click(sender As Object, e As EventArgs) Handles picColorTPV.Click
        Using dialogo As New ColorDialog
            If dialogo.ShowDialog = DialogResult.OK Then
                ' The colour is stored in the same ARGB integer string form that CargarAseguradora
                ' parses and cmdGuardar_Click saves.
                picColorTPV.Tag = dialogo.Color.ToArgb.ToString
                picColorTPV.BackColor = dialogo.Color
                If _initialized Then MostrarOkCancel(True)
            End If
        End Using
    End Sub

    Private Sub cmdQuitarColor_Click(sender As Object, e As EventArgs) Handles cmdQuitarColor.Click
        ' An empty tag makes saving store an empty colour.
        picColorTPV.Tag = ""
        picColorTPV.BackColor = Drawing.Color.FromArgb(0)
        If _initialized Then MostrarOkCancel(True)
    End Sub

    Private Sub picImagenTPV_Click(sender As Object, e As EventArgs) Handles picImagenTPV.Click
        Using dialogo As New OpenFileDialog
            dialogo.Title = "Seleccione imagen de " & txtNombre.Text
            dialogo.Filter = "imagen (jpg,jpeg,png) |*.jpg;*.jpeg;*.png"
            dialogo.RestoreDirectory = True
            If dialogo.ShowDialog = DialogResult.OK Then
                ' Como en proveedores, la imagen no puede pasar de 500 KB.
                If FileLen(dialogo.FileName) > 500000 Then
                    MsgBox("Se ha superado el tamaño máximo para la imagen, hay que reducirla sin modificar la proporción.", MsgBoxStyle.Information, "ATENCION")
                    Exit Sub
                End If
                ' The full path stays in the tag until saving, when GuardarImagen copies the file
                ' and keeps only its name.
                picImagenTPV.Tag = dialogo.FileName
                picImagenTPV.Load(dialogo.FileName)
                If _initialized Then MostrarOkCancel(True)
            End If
        End Using
    End Sub

    Private Sub cmdQuitarImagen_Click(sender As Object, e As EventArgs) Handles cmdQuitarImagen.Click
        picImagenTPV.Image = Nothing
        ' An empty tag makes GuardarImagen return "", which clears the imagen column on save.
        picImagenTPV.Tag = ""
        If _initialized Then MostrarOkCancel(True)
    End Sub

#End Region
End Class
