' Handles the editing side of the supplier screen: starting, saving and deleting a supplier,
' filtering the grid, and opening help, web links and the mail panel. New and cancel clear the
' fields and switch the panels, while save builds a parameterised INSERT or UPDATE from two
' parallel arrays, then reloads the list and the selected record. The shared field codigo decides
' between insert and update, and it names the row that delete removes. SetEditingState toggles the
' editing panels, and text changes call it only while _canShowOptions is True.
Imports System.Data.OleDb
Imports ConexionBD
Imports System.IO

Imports Utilidades.Utilidades1

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

#Region "Botones form"

    ' AÑADIR PROVEEDOR
    Private Sub NewItemClicked(sender As Object, e As EventArgs) Handles cmdNuevo.Click

        ' When the table has reached its item limit, a modal warning is shown and no new record is
        ' started.
        If _utilities.ComprobarLimiteItems(Strings.nombre_tabla) Then
            ' Mostramos formulario de aviso de que hemos llegado al máximo
            Dim frmAviso As New Avisos.frmAvisoLimite(Strings.nombre_tabla)
            frmAviso.ShowDialog()
            Exit Sub
        End If

        ClearFields()
        SetEditingState(True)
        txtNombre.Focus()

    End Sub

    ' GUARDAR PROVEEDOR
    Private Sub SaveClicked(sender As Object, e As EventArgs) Handles cmdGuardar.Click

        If Not ValidateForm() Then Exit Sub

        ' campos and valores are parallel arrays: entry i of one is the column for entry i of the
        ' other. Both hold 25 items in the same order, because the parameter loops pair them by
        ' index.
        Dim campos As String() = {NOMBRE_COMERCIAL, CIF, TELEFONO, WEB, DIRECCION, POBLACION, PROVINCIA, CP, PAIS, OBSERVACIONES,
                                  NOMBRE_CONTACTO, MOVIL, EMAIL, BANCO, IBAN, CUENTA_BANCO, SWIFT,
                                  EMAIL2, FACEBOOK, TWITTER, WHATSAPP, LINE, YOUTUBE, IMAGENTPV, IMAGEN}
        ' An absent Tag becomes "", which skips the copy below. Only the file name is stored, so
        ' C:\fotos\logo.png is saved as logo.png. The IMAGENTPV column receives picColorTPV.Tag as
        ' text.
        Dim ruta As String = If(picImagenTPV.Tag, "").ToString()
        Dim valores As Object() = {txtNombre.Text, txtCIF.Text, txtTelefono.Text, txtWeb.Text, txtDireccion.Text, txtPoblacion.Text, txtProvincia.Text, txtCP.Text, txtPais.Text, txtObservaciones.Text,
                                   txtContacto.Text, txtMovil.Text, txtEmail.Text, txtNomBanco.Text, txtIBAN.Text, txtCuenta.Text, txtSwift.Text,
                                   txtEmail2.Text, txtFacebook.Text, txtTwitter.Text, txtWhatsapp.Text, txtLine.Text, txtYoutube.Text, If(picColorTPV.Tag, "").ToString(), Path.GetFileName(ruta)}

        ' The chosen picture is kept in the Imagenes folder, where LoadSelectedProvider looks for it.
        If ruta.Length > 0 AndAlso File.Exists(ruta) Then
            ' CreateDirectory leaves an existing folder alone, and Copy with True overwrites a
            ' file of the same name. IO errors are swallowed, so the record is still saved with
            ' the file name.
            Try
                Directory.CreateDirectory(Application.StartupPath & "\Imagenes")
                File.Copy(ruta, Application.StartupPath & "\Imagenes\" & Path.GetFileName(ruta), True)
            Catch ex As IOException
            End Try
        End If

        Dim cmd As New OleDbCommand("", _database.conexion)
        ' A codigo of zero or less means the record is not stored yet, so an INSERT is built.
        ' Otherwise the row whose codigo_prov equals codigo is updated.
        If codigo <= 0 Then
            ' A new supplier takes the next code; the three key columns other screens read hold it.
            Dim siguiente As Object = New OleDbCommand("SELECT MAX(codigo_prov) FROM " & nombre_tabla, _database.conexion).ExecuteScalar()
            ' MAX gives DBNull on an empty table, which yields 0 + 1 = 1; a maximum of 41 yields
            ' 42. codigo is assigned here, so after the save the form refers to the new row.
            codigo = If(IsDBNull(siguiente) OrElse siguiente Is Nothing, 0, CLng(siguiente)) + 1
            ' The placeholder count is campos.Length + 5 = 30: the 25 fields plus idcliente,
            ' tienda and the code three times.
            cmd.CommandText = "INSERT INTO " & nombre_tabla & " (" & String.Join(", ", campos) & ", idcliente, tienda, codigo_prov, id_proveedor, idproveedor) VALUES (" &
                              String.Join(", ", Enumerable.Repeat("?", campos.Length + 5)) & ")"
            ' OleDb binds ? placeholders by position, not by parameter name, so the AddWithValue
            ' calls must follow the column list exactly.
            For i As Integer = 0 To campos.Length - 1
                cmd.Parameters.AddWithValue("@" & campos(i), valores(i))
            Next
            cmd.Parameters.AddWithValue("@idcliente", _database.idCliente)
            cmd.Parameters.AddWithValue("@tienda", _database.tienda)
            ' The same codigo fills codigo_prov, id_proveedor and idproveedor. The names only need
            ' to be distinct.
            For i As Integer = 1 To 3
                cmd.Parameters.AddWithValue("@codigo" & i, codigo)
            Next
        Else
            ' The join produces "A = ?, B = ?, … Z = ?", one placeholder per column. The WHERE
            ' placeholder comes 26th, so codigo is added last.
            cmd.CommandText = "UPDATE " & nombre_tabla & " SET " & String.Join(" = ?, ", campos) & " = ? WHERE codigo_prov = ?"
            For i As Integer = 0 To campos.Length - 1
                cmd.Parameters.AddWithValue("@" & campos(i), valores(i))
            Next
            cmd.Parameters.AddWithValue("@codigo", codigo)
        End If
        cmd.ExecuteNonQuery()

        LoadProviders()
        LoadSelectedProvider()
        SetEditingState(False)

    End Sub

    ''' <summary>
    ''' Under the temporary licence type an expiry dialog blocks deletion. With a pending payment
    ''' only a message is shown. Otherwise the confirmation panel is placed at a fixed point, sized
    ''' like Panel3, and labelled with the supplier name.
    ''' </summary>
    Private Sub ShowDeletePanel(sender As Object, e As EventArgs) Handles cmdEliminar.Click

        If _utilities.ObtenerTipoLic = Strings.licModTemporal Then
            Dim frmCaducado As New Avisos.frmModCaducado()
            frmCaducado.ShowDialog()
            Exit Sub
        End If

        If HasPendingPayment() Then
            MsgBox(Strings.aviso_borrado, MsgBoxStyle.Information, Strings.aviso)
        Else
            frEliminar.Location = New Point(61, 64)
            frEliminar.Size = Panel3.Size
            frEliminar.Visible = True
            lblDescripcion.Text = txtNombre.Text
        End If

    End Sub

    Private Sub CancelDeleteClicked(sender As Object, e As EventArgs) Handles cmdCancelarEliminar.Click
        frEliminar.Visible = False
    End Sub

    Private Sub ConfirmDelete(sender As Object, e As EventArgs) Handles cmdEliminarProveedor.Click

        frEliminar.Visible = False

        ' The delete matches id_proveedor, which an insert fills with the same value as
        ' codigo_prov.
        _database.Delete_BD_Local(nombre_tabla, "id_proveedor=" & codigo)

        ' The incident text still names the deleted supplier, because ClearFields runs only
        ' afterwards.
        Dim siguiente As Long = GetNextCode()
        _database.GenerarIncidencia(nombre_tabla, "", "", "", "0", siguiente, "Borrado registro " & txtNombre.Text)

        ' SetEditingState(True) hides Panel2, and the next line shows it again. The result is both
        ' the list panel and the OK/Cancel frame visible.
        ClearFields()
        LoadProviders()
        LoadSelectedProvider()
        SetEditingState(True)
        Panel2.Visible = True

    End Sub

    ''' <summary>
    ''' Reads the smallest num_incidencia among incidencias rows whose num_disco equals disco_num
    ''' followed by proc. A DBNull result gives 1, and the result stays 0 if the reader returns no
    ''' row.
    ''' </summary>
    Private Function GetNextCode() As Long

        GetNextCode = 0
        Dim c_anyadir As OleDbDataReader = _database.ConsultaBD("SELECT MIN(DISTINCT(num_incidencia)) as num_incidencia FROM incidencias WHERE num_disco='" & _utilities.disco_num & _utilities.proc & "'")
        If c_anyadir.Read Then
            GetNextCode = CLng(IIf(IsDBNull(c_anyadir("num_incidencia")), 1, c_anyadir("num_incidencia")))
        End If
        c_anyadir.Close()

    End Function

    Private Sub OpenHelpFile(sender As Object, e As EventArgs) Handles cmdAyuda.Click

        ' The document path is the startup folder, then carpeta_documentos, then the title
        ' lowercased with Strings.espacio removed, then the extension. The same name is rebuilt in
        ' the message when the file is missing.
        If File.Exists(Application.StartupPath & Strings.carpeta_documentos & LCase(Replace(lblTitulo.Text, Strings.espacio, "")) & Strings.extension_documento) Then

            System.Diagnostics.Process.Start(Application.StartupPath & Strings.carpeta_documentos & LCase(Replace(lblTitulo.Text, Strings.espacio, "")) & Strings.extension_documento)

        Else
            MsgBox(Strings.aviso_documento_no_existe & LCase(Replace(lblTitulo.Text, Strings.espacio, "")) & Strings.extension_documento & vbNewLine & vbNewLine & Strings.aviso_documento_busque & vbNewLine & vbNewLine & Application.StartupPath & Strings.carpeta_documentos, MsgBoxStyle.Exclamation, Strings.aviso)
        End If

    End Sub

    Private Sub FilterTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBuscaCIF.TextChanged, txtBuscaNombre.TextChanged

        ' One handler serves both search boxes. The sender's name picks whether the name column or
        ' the CIF column is filtered.
        With CType(sender, TextBox)
            If .Name = Strings.campo_buscanombre Then
                Call Filtrar_DataGridView(sender.Text, campo_nombre, gridProveedores)
            Else
                Call Filtrar_DataGridView(sender.Text, campo_cif, gridProveedores)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Returns the number of rows left after filtering. It returns 0 when there is no data source
    ''' or when any exception occurs while filtering.
    ''' </summary>
    Public Function Filtrar_DataGridView(ByVal texto As String, ByVal campo As String, ByVal DataGridView As System.Windows.Forms.DataGridView) As Integer

        Dim Resultado As Integer

        If _bindingSource.DataSource Is Nothing Then
            Return 0
        End If

        Try
            Dim ff As String = String.Empty
            '
            ' para filtrar por el campo pasado usamos Like para que
            ' también funcione con el texto con búsqueda vacia
            '
            If texto.Length > 0 Then
                ' Single quotes are doubled for the filter expression, so O'Neil becomes campo
                ' like '*O''Neil*'. Empty text leaves ff empty, which clears the filter and shows
                ' every row.
                ff = campo & " like '*" & texto.Replace("'", "''") & "*'"
            End If
            '
            ' Aplicar el filtro al BindingSource
            '
            _bindingSource.Filter = ff
            '
            ' Cargar el gridview con los datos del BindingSource
            '
            DataGridView.DataSource = _bindingSource.DataSource

            Resultado = _bindingSource.Count

        Catch ex As Exception
            Resultado = 0
        End Try

        Return Resultado

    End Function

    ''' <summary>
    ''' Edits are discarded by clearing the fields and reloading the selected record. The two lines
    ''' after SetEditingState override it, leaving the list shown and OK/Cancel hidden.
    ''' </summary>
    Private Sub ShowListView(sender As Object, e As EventArgs) Handles cmdCancelar.Click

        ClearFields()
        LoadSelectedProvider()
        SetEditingState(True)
        Panel2.Visible = True
        frOkCancel.Visible = False

    End Sub

    ''' <summary>
    ''' "bvalor = False" is a comparison, equivalent to Not bvalor. True shows OK/Cancel and hides
    ''' both mail icons and Panel2; False does the reverse.
    ''' </summary>
    Private Sub SetEditingState(bvalor As Boolean)

        frOkCancel.Visible = bvalor

        picEnviarCorreo1.Visible = bvalor = False
        picEnviarCorreo2.Visible = bvalor = False

        Panel2.Visible = bvalor = False

    End Sub

    ' ACTIVAR BOTONES CUANDO HAYAN CAMBIOS
    Private Sub RefreshEditingState(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtObservaciones.TextChanged, txtNombre.TextChanged, txtWeb.TextChanged, txtEmail.TextChanged, txtMovil.TextChanged, txtTelefono.TextChanged, txtCIF.TextChanged, txtPais.TextChanged, txtCP.TextChanged, txtProvincia.TextChanged, txtPoblacion.TextChanged, txtDireccion.TextChanged, txtIBAN.TextChanged, txtNomBanco.TextChanged, txtContacto.TextChanged, txtSwift.TextChanged, txtCuenta.TextChanged, txtYoutube.TextChanged, txtLine.TextChanged, txtWhatsapp.TextChanged, txtTwitter.TextChanged, txtFacebook.TextChanged, txtEmail2.TextChanged

        ' Typing in any listed box enters editing only while _canShowOptions is True. While it is
        ' False, the panels stay as they are.
        If _canShowOptions Then SetEditingState(True)

    End Sub

    ''' <summary>
    ''' Label12 defaults to fichaCliente. Only the first row returned is read: when its forpago is
    ''' non-empty, the label becomes that row's primer_contacto column plus a newline.
    ''' </summary>
    Private Sub LoadNoteText()

        Label12.Text = fichaCliente
        Dim c_forpago As OleDbDataReader
        c_forpago = _database.ConsultaBD("SELECT forpago FROM " & nombre_tabla)
        If c_forpago.Read Then
            If IsDBNull(c_forpago("forpago")) = False Then
                If c_forpago("forpago").ToString().Length > 0 Then
                    Label12.Text = c_forpago(primer_contacto) & vbNewLine
                End If

            End If

        End If
        c_forpago.Close()
    End Sub

    ''' <summary>
    ''' An empty box falls back to web_facebook, and the Twitter and YouTube handlers below follow
    ''' the same pattern.
    ''' </summary>
    Private Sub OpenFacebook(sender As Object, e As EventArgs) Handles picFacebook.Click
        If txtFacebook.Text.Length > 0 Then
            OpenUrl(txtFacebook.Text)
        Else
            OpenUrl(web_facebook)
        End If
    End Sub

    Private Sub OpenTwitter(sender As Object, e As EventArgs) Handles picTwitter.Click
        If txtTwitter.Text.Length > 0 Then
            OpenUrl(txtTwitter.Text)
        Else
            OpenUrl(web_twitter)
        End If
    End Sub

    Private Sub OpenYoutube(sender As Object, e As EventArgs) Handles picYoutube.Click
        If txtYoutube.Text.Length > 0 Then
            OpenUrl(txtYoutube.Text)
        Else
            OpenUrl(web_youtube)
        End If
    End Sub

    ''' <summary>
    ''' Empty text does nothing. The check is case-insensitive, so any address beginning with
    ''' "http", including https, is opened by the shell. Anything shorter than four characters or
    ''' with another prefix gets a warning.
    ''' </summary>
    Private Sub OpenUrl(url As String)
        If url.Length > 0 Then
            If url.Length < 4 OrElse LCase(url).Substring(0, 4) <> "http" Then
                MsgBox(aviso_direccion, MsgBoxStyle.Exclamation)
            Else
                System.Diagnostics.Process.Start(url)
            End If
        End If
    End Sub

    Private Sub SendEmailClicked(sender As Object, e As EventArgs) Handles picEnviarCorreo2.Click, picEnviarCorreo1.Click

        Dim direccion As String = txtEmail.Text
        Dim campo As TextBox = txtEmail

        ' The second mail icon uses txtEmail2; any other sender keeps txtEmail. An empty address
        ' shows a message and focuses that box.
        If sender Is picEnviarCorreo2 Then
            direccion = txtEmail2.Text
            campo = txtEmail2
        End If

        If direccion.Length > 0 Then
            ' The mail panel opens with the address filled in and with the subject and body
            ' cleared. This is why cancelling below only hides the panel.
            txtDirEnvio.Text = direccion
            txtAsunto.Text = ""
            txtMensajeCorreo.Text = ""
            frEnviarEmail.Visible = True
            txtAsunto.Focus()
        Else
            MsgBox(aviso_direccion_correo, MsgBoxStyle.OkOnly)
            campo.Focus()
        End If

    End Sub

    Private Sub CancelEmailClicked(sender As Object, e As EventArgs) Handles cmdCancelarEmail.Click
        frEnviarEmail.Visible = False
    End Sub

#End Region

End Class
