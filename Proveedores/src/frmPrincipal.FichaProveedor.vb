' Fills the supplier detail panel from the chosen row of gridProveedores, switches between the
' contact, bank and social-network panels, and highlights the text box that has focus. A grid
' click selects a row and calls LoadSelectedProvider, which copies every cell into the edit fields
' and sets the shared codigo field. GetNextProviderId asks the database for the next supplier
' number, and ValidateForm checks that name and CIF are filled in before saving.
Imports Avisos
Partial Public Class frmPrincipal
    Inherits Form

    Private Sub LoadSelectedProvider()
        ' _canShowOptions stays True only while this method runs, so other handlers can tell that
        ' the fields are being filled by code and not by the user.
        _canShowOptions = True
        If Me.gridProveedores.Rows.Count > 0 Then
            Dim I As Long
            ' If there is no current row, the first row is loaded, so a non-empty grid always
            ' shows a supplier.
            If Me.gridProveedores.CurrentRow Is Nothing Then
                I = 0
            Else
                I = Me.gridProveedores.CurrentRow.Index
            End If
            Dim Fila As DataGridViewRow = Me.gridProveedores.Rows(I)
            codigo = CLng(Fila.Cells(COD_PROVEEDOR).Value)
            ' Each cell is read through the column constants; a DBNull cell becomes an empty
            ' string, so the text boxes never receive DBNull.
            txtNombre.Text = IIf(IsDBNull(Fila.Cells(NOMBRE_COMERCIAL).Value), "", Fila.Cells(NOMBRE_COMERCIAL).Value)
            txtCIF.Text = IIf(IsDBNull(Fila.Cells(CIF).Value), "", Fila.Cells(CIF).Value)
            txtTelefono.Text = IIf(IsDBNull(Fila.Cells(TELEFONO).Value), "", Fila.Cells(TELEFONO).Value)
            txtContacto.Text = IIf(IsDBNull(Fila.Cells(NOMBRE_CONTACTO).Value), "", Fila.Cells(NOMBRE_CONTACTO).Value)
            txtMovil.Text = IIf(IsDBNull(Fila.Cells(MOVIL).Value), "", Fila.Cells(MOVIL).Value)
            txtEmail.Text = IIf(IsDBNull(Fila.Cells(EMAIL).Value), "", Fila.Cells(EMAIL).Value)
            txtWeb.Text = IIf(IsDBNull(Fila.Cells(WEB).Value), "", Fila.Cells(WEB).Value)
            txtDireccion.Text = IIf(IsDBNull(Fila.Cells(DIRECCION).Value), "", Fila.Cells(DIRECCION).Value)
            txtPoblacion.Text = IIf(IsDBNull(Fila.Cells(POBLACION).Value), "", Fila.Cells(POBLACION).Value)
            txtProvincia.Text = IIf(IsDBNull(Fila.Cells(PROVINCIA).Value), "", Fila.Cells(PROVINCIA).Value)
            txtCP.Text = IIf(IsDBNull(Fila.Cells(CP).Value), "", Fila.Cells(CP).Value)
            txtPais.Text = IIf(IsDBNull(Fila.Cells(PAIS).Value), "", Fila.Cells(PAIS).Value)
            txtNomBanco.Text = IIf(IsDBNull(Fila.Cells(BANCO).Value), "", Fila.Cells(BANCO).Value)
            txtIBAN.Text = IIf(IsDBNull(Fila.Cells(IBAN).Value), "", Fila.Cells(IBAN).Value)
            txtCuenta.Text = IIf(IsDBNull(Fila.Cells(CUENTA_BANCO).Value), "", Fila.Cells(CUENTA_BANCO).Value)
            txtSwift.Text = IIf(IsDBNull(Fila.Cells(SWIFT).Value), "", Fila.Cells(SWIFT).Value)
            txtObservaciones.Text = IIf(IsDBNull(Fila.Cells(OBSERVACIONES).Value), "", Fila.Cells(OBSERVACIONES).Value)
            'REDES
            txtEmail2.Text = IIf(IsDBNull(Fila.Cells(EMAIL2).Value), "", Fila.Cells(EMAIL2).Value)
            txtFacebook.Text = IIf(IsDBNull(Fila.Cells(FACEBOOK).Value), "", Fila.Cells(FACEBOOK).Value)
            txtTwitter.Text = IIf(IsDBNull(Fila.Cells(TWITTER).Value), "", Fila.Cells(TWITTER).Value)
            txtWhatsapp.Text = IIf(IsDBNull(Fila.Cells(WHATSAPP).Value), "", Fila.Cells(WHATSAPP).Value)
            txtLine.Text = IIf(IsDBNull(Fila.Cells(LINE).Value), "", Fila.Cells(LINE).Value)
            txtYoutube.Text = IIf(IsDBNull(Fila.Cells(YOUTUBE).Value), "", Fila.Cells(YOUTUBE).Value)

            ' The Tag starts empty and the back color starts at the default, so a supplier with no
            ' stored value does not keep the previous supplier's color.
            picColorTPV.Tag = "" 'ponemos color por defecto para cuando no tenga imagen
            picColorTPV.BackColor = Color.FromArgb(65280)
            If Not IsDBNull(Fila.Cells(IMAGENTPV).Value) Then
                ' The cell must hold more than three characters to count as a color. It is stored
                ' in the Tag and turned into an ARGB integer with CInt.
                If Fila.Cells(IMAGENTPV).Value.ToString.Length > 3 Then
                    picColorTPV.Tag = Fila.Cells(IMAGENTPV).Value
                    picColorTPV.BackColor = Color.FromArgb(CInt(Fila.Cells(IMAGENTPV).Value))
                End If
            End If
            Dim Imagen As String = ""
            ' The old picture is cleared first. The file name is joined to the Imagenes folder
            ' under the program's startup folder, and the path is dropped if the file does not
            ' exist.
            picImagenTPV.Image = Nothing
            If Not IsDBNull(Fila.Cells(IMAGEN).Value) Then
                If Fila.Cells(IMAGEN).Value.ToString.Length > 3 Then
                    Imagen = Application.StartupPath & "\Imagenes\" & Fila.Cells(IMAGEN).Value
                    If IO.File.Exists(Imagen) = False Then Imagen = ""
                End If
            End If
            'ponemos imagen o no
            If Imagen.Length > 3 Then
                picImagenTPV.Load(Imagen)
            End If
            ' The Tag holds the full path that was loaded, or an empty string when there is no
            ' picture.
            picImagenTPV.Tag = Imagen
            ' The search boxes are emptied after a load.
            Me.txtBuscaNombre.Text = ""
            Me.txtBuscaCIF.Text = ""
            Fila = Nothing
        Else

            ' With an empty grid, ClearFields blanks the panel instead of reading a row.
            ClearFields()
        End If
        _canShowOptions = False
    End Sub

    Private Sub ShowContactTab(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDatosContacto.Click
        ' The button of the visible panel sits one button height above the frame. The other
        ' buttons sit two heights above, which sets the chosen tab apart.
        cmdDatosContacto.Top = frContacto.Top - cmdDatosContacto.Height
        cmdDatosBanco.Top = frContacto.Top - cmdDatosBanco.Height * 2
        cmdRedes.Top = frContacto.Top - cmdDatosBanco.Height * 2
        frBanco.Visible = False
        frContacto.Visible = True
        frRedesSociales.Visible = False
    End Sub

    Private Sub ShowBankTab(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDatosBanco.Click
        cmdDatosBanco.Top = frContacto.Top - cmdDatosContacto.Height
        cmdDatosContacto.Top = frContacto.Top - cmdDatosBanco.Height * 2
        cmdRedes.Top = frContacto.Top - cmdDatosBanco.Height * 2
        frBanco.Visible = True
        frContacto.Visible = False
        frRedesSociales.Visible = False
    End Sub

    Private Sub ShowSocialTab(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRedes.Click
        ' Same layout as the other two tab handlers: only the social-network button sits one
        ' height above the frame, and only its panel is visible.
        cmdDatosBanco.Top = frContacto.Top - cmdDatosBanco.Height * 2
        cmdDatosContacto.Top = frContacto.Top - cmdDatosBanco.Height * 2
        cmdRedes.Top = frContacto.Top - cmdDatosContacto.Height
        frBanco.Visible = False
        frContacto.Visible = False
        frRedesSociales.Visible = True
    End Sub


    Private Sub SetYellowColor(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtNombre.GotFocus, txtWeb.GotFocus, txtBuscaCIF.GotFocus, txtBuscaNombre.GotFocus, txtEmail.GotFocus, txtMovil.GotFocus, _
    txtTelefono.GotFocus, txtCIF.GotFocus, txtPais.GotFocus, txtCP.GotFocus, txtProvincia.GotFocus, txtPoblacion.GotFocus, _
    txtDireccion.GotFocus, txtIBAN.GotFocus, txtNomBanco.GotFocus, txtContacto.GotFocus, txtSwift.GotFocus, txtCuenta.GotFocus, _
    txtYoutube.GotFocus, txtLine.GotFocus, txtWhatsapp.GotFocus, txtTwitter.GotFocus, txtFacebook.GotFocus, txtEmail2.GotFocus, _
    txtMensajeCorreo.GotFocus, txtAsunto.GotFocus
        ' The handler reads sender late-bound, so one method serves every listed text box;
        ' SetWhiteColor below undoes the highlight when focus leaves.
        sender.BackColor = Color.Yellow

    End Sub
    Private Sub SetWhiteColor(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtNombre.LostFocus, txtWeb.LostFocus, txtBuscaCIF.LostFocus, txtBuscaNombre.LostFocus, txtEmail.LostFocus, txtMovil.LostFocus, _
    txtTelefono.LostFocus, txtCIF.LostFocus, txtPais.LostFocus, txtCP.LostFocus, txtProvincia.LostFocus, txtPoblacion.LostFocus, _
    txtDireccion.LostFocus, txtIBAN.LostFocus, txtNomBanco.LostFocus, txtContacto.LostFocus, txtSwift.LostFocus, txtCuenta.LostFocus, _
    txtYoutube.LostFocus, txtLine.LostFocus, txtWhatsapp.LostFocus, txtTwitter.LostFocus, txtFacebook.LostFocus, txtEmail2.LostFocus, _
    txtMensajeCorreo.LostFocus, txtAsunto.LostFocus
        sender.BackColor = Color.White

    End Sub
    Private Sub OnGridCellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles _
    gridProveedores.CellClick
        ' A click on a header gives RowIndex -1 and is mapped to row 0. For example, -1 becomes 0,
        ' so the first supplier is loaded.
        Dim fila As Long = e.RowIndex

        If (fila < 0) Or (fila >= gridProveedores.Rows.Count) Then
            fila = 0
        End If
        ' After the clamp, this check fails only when the grid has no rows, because then 0 is not
        ' less than Rows.Count.
        If fila > -1 AndAlso fila < gridProveedores.Rows.Count Then
            Me.gridProveedores.ClearSelection()
            ' Moving CurrentCell to the CIF column of the row makes that row current, which
            ' LoadSelectedProvider then reads.
            Me.gridProveedores.CurrentCell = Me.gridProveedores.Rows(fila).Cells(CIF)
            Me.gridProveedores.Refresh()
            LoadSelectedProvider()
        End If
    End Sub
    Private Function GetNextProviderId() As Long
        Dim siguienteId As Long = 1
        Dim sql As String = "SELECT MAX(idProveedor) AS N FROM tbProveedores"
        ' When idCliente is positive, the maximum is taken only over that company's suppliers.
        If _database.idCliente > 0 Then
            sql = sql & " WHERE idEmpresa=" & _database.idCliente
        End If
        Dim reg As OleDb.OleDbDataReader = _database.ConsultaBD(sql)
        If reg.Read Then
            ' An empty table or company returns NULL, which is read as 0, so the first id is 1; a
            ' maximum of 41 gives 42.
            siguienteId = IIf(IsDBNull(reg("N")), 0, reg("N"))
            siguienteId = siguienteId + 1
        End If
        reg.Close()
        Return (siguienteId)
    End Function
    Private Function ValidateForm() As Boolean
        ValidateForm = False
        ' The name is checked before the CIF. The first missing field shows a message and receives
        ' focus, and True is returned only when both have text.
        If txtNombre.Text.Length > 0 Then
            If txtCIF.Text.Length = 0 Then
                MsgBox("El proveedor debe tener un C.I.F. ó N.I.F.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "C.I.F.")
                txtCIF.Focus()
            Else
                ValidateForm = True
            End If
        Else
            MsgBox("Se debe indicar el nombre del Proveedor", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "C.I.F.")
            txtNombre.Focus()
        End If

        Return ValidateForm
    End Function
End Class
