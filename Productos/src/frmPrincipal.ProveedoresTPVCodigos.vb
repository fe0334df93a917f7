Imports System.Drawing.Printing
Imports System.Data.DataRowCollection
Imports System.Data.SqlClient

Partial Public Class frmPrincipal
    Inherits Form

    ''' <summary>
    ''' Saves the cost of an extra supplier for the current product codigo. Nothing happens when no
    ''' supplier is picked. The product's main supplier (cbProveedor) is refused with a message,
    ''' because its cost is already defined as the main supplier.
    ''' </summary>
    Private Sub AddSupplierCostClick(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAddProveedor.Click
        If cbProveedorAux.SelectedValue IsNot Nothing Then
            If cbProveedorAux.SelectedValue = cbProveedor.SelectedValue Then
                MsgBox("Ya existe un coste definido para el proveedor " + cbProveedorAux.Text + " como proveedor principal del producto.", MsgBoxStyle.Information, "Información")
            Else
                If txtCosteAux.Text.Length > 0 Then
                    ' def is built as "field@value;" pairs for Insert_BD_Local. For example,
                    ' codigo 42, supplier 7 and cost "3,50" give
                    ' "Codigo@42;IdProveedor@7;Coste@3,50;".
                    Dim def As String = "Codigo@" & codigo & ";"
                    def = def & "IdProveedor@" & cbProveedorAux.SelectedValue & ";"
                    def = def & "Coste@" + txtCosteAux.Text + ";"
                    ' The existing row for this product and supplier is deleted first, so adding
                    ' the same supplier again replaces its cost instead of leaving two rows.
                    _dbConnection.Delete_BD_Local("TCostesProveedor", "Codigo=" & codigo & " And IdProveedor=" & cbProveedorAux.SelectedValue)
                    _dbConnection.Insert_BD_Local("TCostesProveedor", def, "")
                    ' After saving, the grid is reloaded and the entry line is reset, with the
                    ' cost shown as zero in the shop's decimal places.
                    Me.RefreshSupplierGrid()
                    cbProveedorAux.SelectedIndex = -1
                    txtCosteAux.Text = FormatNumber(0, _decimalPlaces)
                Else
                    MsgBox("Para dar de alta un proveedor es necesario indicar el Coste", MsgBoxStyle.Information, "Costes de proveedor")
                    txtCosteAux.Focus()
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Lists the extra suppliers' costs for codigo with each supplier's name. The inner join leaves
    ''' out any cost whose IdProveedor has no TProveedores row. The IdProveedor column is the one
    ''' DeleteSupplierFromGrid reads back.
    ''' </summary>
    Private Sub RefreshSupplierGrid()
        Dim Instruccion As String = "SELECT CP.IdProveedor, P.Nombre AS Proveedor, CP.Coste " &
                                    "FROM TCostesProveedor AS CP INNER JOIN " &
                                    "     TProveedores AS P ON CP.IdProveedor = P.IdProveedor " &
                                    "WHERE CP.Codigo = " & codigo

        Dim dt As DataTable = _dbConnection.ConsultaBD_DataTable(Instruccion)
        gridProveedores.DataSource = dt
    End Sub

    ''' <summary>
    ''' A click on any data row removes that supplier's cost for the product as soon as it is
    ''' clicked. Header clicks give RowIndex -1 and are skipped. The row is taken from CurrentRow,
    ''' which the click has already moved.
    ''' </summary>
    Private Sub DeleteSupplierFromGrid(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles gridProveedores.CellClick
        If e.RowIndex > -1 Then
            _dbConnection.Delete_BD_Local("TCostesProveedor", "Codigo=" & codigo & " And IdProveedor=" & gridProveedores.CurrentRow.Cells("IdProveedor").Value)
            Me.RefreshSupplierGrid()
        End If
    End Sub

    Private Sub OpenPriceChangeForm(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCambioPrecios.Click
        ' An empty _appMode together with a devel licence shows the frmModCaducado notice and
        ' stops before any permission check.
        If _appMode = "" And _utilities.ObtenerTipoLic() = TipoLicencia.devel Then
            Dim frm As New Avisos.frmModCaducado
            frm.Show()
            Exit Sub
        End If


        ' borrar stays True, and the price-change form opens, unless the employee's restriction
        ' list contains the Productos/Gestion_Productos/ModificarPVP permission. With no employee
        ' or no list there is no restriction.
        Dim borrar As Boolean = True
        If _employeePermissions IsNot Nothing Then
            If _employeePermissions.ListaRestricciones IsNot Nothing Then
                Dim perm As New PermisosEmpleado.Permisos("Productos", "Gestion_Productos", "ModificarPVP")
                If _employeePermissions.ListaRestricciones.Contains(perm) Then
                    borrar = False
                    Dim frm As New Avisos.frmPermisoDenegado
                    frm.ShowDialog
                End If
            End If
        End If

        If borrar Then
            Dim frm As CambioPrecios.frmCambioPrecios = CambioPrecios.frmCambioPrecios.Instance(_dbConnection, _utilities)
            frm.Show()
        End If
    End Sub


    ''' <summary>
    ''' The chosen colour is kept in the picture's Tag as its ARGB integer in text form. For
    ''' example, opaque red gives "-65536", which ReloadCurrentProduct turns back into a colour with
    ''' Color.FromArgb.
    ''' </summary>
    Private Sub PickColor(ByVal sender As Object, ByVal e As EventArgs) Handles picColorTPV.Click
        Dim frm As New ColorDialog
        Dim resp As DialogResult = frm.ShowDialog()
        If resp = DialogResult.OK Then
            Dim txt As String = frm.Color.ToArgb
            If txt.Length > 0 Then
                sender.Tag = txt
                sender.BackColor = frm.Color
                ' _isLoaded is False while the form fills its fields, so only a real user change
                ' switches on edit mode.
                If _isLoaded Then
                    SetEditMode(True)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The picture's Tag holds the full path of the chosen file and the picture box loads it. Files
    ''' over 500 KB are refused by IsFileSizeAllowed.
    ''' </summary>
    Private Sub SelectImageFile(ByVal sender As Object, ByVal e As EventArgs) Handles picImagenTPV.Click
        Dim frm As New OpenFileDialog
        frm.Title = "Imagen de producto: " & txtDescripcion.Text
        ' The dialog opens in the Fotos folder beside the program. RestoreDirectory puts the
        ' process's current folder back after the dialog closes.
        frm.InitialDirectory = Application.StartupPath + "\Fotos"
        frm.Filter = "Archivos de imagen (*.bmp, *.jpg, *.jpeg)|*.bmp;*.jpg;*.jpeg"
        frm.FilterIndex = 1
        frm.RestoreDirectory = True
        Dim resp As DialogResult = frm.ShowDialog()
        If resp = DialogResult.OK Then
            Dim archivo As String
            archivo = frm.FileName
            If archivo.Length > 0 Then
                If IsFileSizeAllowed(archivo) Then
                    sender.Tag = archivo
                    sender.Load(archivo)
                    If _isLoaded Then
                        SetEditMode(True)
                    End If
                Else
                    MsgBox("El tamaño de la imagen supera los 500 KB y no se permite guardar.", MsgBoxStyle.Information, "Aviso")
                End If
            End If
        End If
    End Sub

    Private Function IsFileSizeAllowed(archivo As String) As Boolean
        Dim ok As Boolean = False

        ' The size is in KB rounded to two decimals. A 512,000-byte file gives 500 and passes,
        ' while 512,100 bytes gives 500.1 and is refused.
        Dim tamKB As Double = getTamFile(archivo)

        If tamKB <= 500 Then
            ok = True
        End If

        Return ok
    End Function

    Public Function getTamFile(path As String) As Double

        Dim file As System.IO.FileInfo
        file = New System.IO.FileInfo(path)
        ' A path that does not exist gives 0, which passes the 500 KB test.
        If file.Exists Then
            Return Math.Round(file.Length / 1024, 2)
        Else
            Return 0
        End If
    End Function

    Private Function IsFileWithinLimit(archivo As String) As Boolean
        Dim length As Long = FileLen(archivo)
        If length > 75000 Then
            Return (False)

        Else
            Return (True)
        End If

    End Function


    Private Sub OpenHelp(ByVal sender As Object, ByVal e As EventArgs) Handles cmdYoutube.Click

        System.Diagnostics.Process.Start("https://www.youtube.com/playlist?list=YOUR_PLAYLIST_ID")

    End Sub

    ''' <summary>
    ''' Handles both check boxes, but only chkElaborado decides the result. When it is checked, the
    ''' components button appears and the timer starts blinking it through ToggleButtonColor. Both
    ''' branches reset the colour to cmdSalir's, so the blink always starts from, and stops on, the
    ''' off state.
    ''' </summary>
    Private Sub ToggleComponentsButton(ByVal sender As Object, ByVal e As EventArgs) Handles chkActivo.CheckedChanged, chkElaborado.CheckedChanged
        If Me.chkElaborado.Checked Then
            Me.cmdComponentes.Visible = True
            Me.tmrResaltoBoton.Enabled = True
            Me.cmdComponentes.BackColor = Me.cmdSalir.BackColor
        Else
            Me.cmdComponentes.Visible = False
            Me.tmrResaltoBoton.Enabled = False
            Me.cmdComponentes.BackColor = Me.cmdSalir.BackColor
        End If

        If _isLoaded Then
            SetEditMode(True)
        End If
    End Sub

    ''' <summary>
    ''' Puts a free code derived from the current one in txtCodigo and sets codigo to -1, so the
    ''' fields keep the source product's data but no longer point at its id.
    ''' </summary>
    Private Sub PrepareClone(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCopiarProducto.Click
        Me.txtCodigo.Text = GenerateUniqueCode(Me.txtCodigo.Text)
        codigo = -1
        Me.lblDescClonar.Text = "Se clonará el producto: " & Me.txtDescripcion.Text
        Me.lblDescClonar.Visible = True
    End Sub

    ''' <summary>
    ''' The base is cut to 18 characters and then suffixed "-1", "-2" and so on until CodeExists
    ''' finds no product with it. For example, "ABC" with "ABC-1" taken returns "ABC-2". Suffixes up
    ''' to 9 keep the result at 20 characters.
    ''' </summary>
    Private Function GenerateUniqueCode(cod As String) As String
        If cod.Length > 18 Then
            cod = cod.Substring(0, 18)
        End If
        Dim nuevoCodigo As String = cod & "-1"

        If Not CodeExists(nuevoCodigo) Then
            Return nuevoCodigo

        Else
            Dim encontrado As Boolean = False
            Dim num As Integer = 2
            While Not encontrado
                nuevoCodigo = cod & "-" & CStr(num)
                If Not CodeExists(nuevoCodigo) Then
                    encontrado = True
                Else
                    num = num + 1
                End If
            End While
            Return nuevoCodigo
        End If
    End Function

    ''' <summary>
    ''' Matches CodigoPrincipal, with quotes doubled. The search is narrowed to the connection's
    ''' client and, only when there is a client, to its shop; -1 means no filter. One returned row
    ''' is enough for True.
    ''' </summary>
    Private Function CodeExists(ByVal codprin As String) As Boolean
        Dim existe As Boolean = False
        Dim cod2 = codprin
        cod2 = cod2.Replace("'", "''")

        Dim strSQL As String = "SELECT Codigo FROM TProductos where CodigoPrincipal='" & cod2 & "'"

        If _dbConnection.idCliente > -1 Then
            strSQL = strSQL & " AND idCliente=" & _dbConnection.idCliente
            If _dbConnection.tienda > -1 Then
                strSQL = strSQL & " AND Tienda=" & _dbConnection.tienda
            End If
        End If

        Dim dt As DataTableReader = _dbConnection.ConsultaBD_DataTableReader(strSQL)
        If dt.Read() Then
            existe = True
        End If

        Return existe

    End Function


    Private Sub optPeso_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optPeso.CheckedChanged
        If _isLoaded Then
            SetEditMode(True)
        End If
    End Sub

    Private Sub optUnidades_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optUnidades.CheckedChanged
        If _isLoaded Then
            SetEditMode(True)
        End If
    End Sub

    Private Sub AddBarcodeClick(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNuevoCodigo.Click
        ShowNewBarcodePanel()

    End Sub

    ''' <summary>
    ''' fr_NuevoCodigo is laid over Panel4 with the same top and height, and stretches to Panel3's
    ''' right edge. Panel4 is disabled, so the product cannot change while its barcodes are being
    ''' edited.
    ''' </summary>
    Private Sub ShowNewBarcodePanel()
        CargarCodigosBarras(Me.grid_Codigos, codigo)
        Me.fr_NuevoCodigo.Top = Me.Panel4.Top
        Me.fr_NuevoCodigo.Left = Me.Panel4.Left + Me.gridProductos.Left - 2
        Me.fr_NuevoCodigo.Height = Me.Panel4.Height
        Me.fr_NuevoCodigo.Width = Me.Panel3.Width - Me.fr_NuevoCodigo.Left
        Me.fr_NuevoCodigo.Visible = True
        Me.Panel4.Enabled = False
        SetEditMode(True)
        Me.txtNuevoCodigo.Text = ""
        Me.lblProducto.Text = Me.txtDescripcion.Text
        Me.txtNuevoCodigo.Focus()

    End Sub

    ''' <summary>
    ''' Hides the panel, re-enables Panel4 and leaves edit mode, then reloads the product so the
    ''' fields match the grid's current row again.
    ''' </summary>
    Private Sub CancelNewBarcode(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancelarCod.Click
        fr_NuevoCodigo.Visible = False
        Me.Panel4.Enabled = True
        SetEditMode(False)

        Me.ReloadCurrentProduct()
    End Sub

    ''' <summary>
    ''' Enter adds the typed code unless CodeExists2 rejects it. The box is cleared only after a
    ''' code is added, so a rejected code stays there to be corrected.
    ''' </summary>
    Private Sub NewBarcodeKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtNuevoCodigo.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            If Not CodeExists2(txtNuevoCodigo.Text) Then
                AñadirCodigoBarras(txtNuevoCodigo.Text, codigo, grid_Codigos)
                txtNuevoCodigo.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same "field@value;" format as the supplier costs. FechaCreacion is the current date
    ''' and time as text in the current culture. An empty code adds nothing.
    ''' </summary>
    Public Sub AñadirCodigoBarras(nuevocodigo As String, codigo As Long, ByRef grid As DataGridView)
        If nuevocodigo <> "" Then
            Dim defBytes As String = ""

            defBytes = defBytes & "CodigoBarras@" + nuevocodigo + ";"
            defBytes = defBytes & "FechaCreacion@" + CStr(Date.Now) + ";"
            defBytes = defBytes & "Codigo@" + CStr(codigo) + ";"
            _dbConnection.Insert_BD_Local("TCodigosProducto", defBytes, "")
            CargarCodigosBarras(grid, codigo)
        End If
    End Sub

    Public Sub CargarCodigosBarras(ByRef grid As DataGridView, codigo As Long)
        ' Ordering by FechaCreacion shows the codes in the order they were added, so a new one
        ' appears last.
        Dim Instruccion As String = "SELECT CodigoBarras, FechaCreacion FROM TCodigosProducto WHERE Codigo =" & CStr(codigo) & " ORDER BY FechaCreacion"
        Dim dt As DataTable = _dbConnection.ConsultaBD_DataTable(Instruccion)
        grid.DataSource = dt
    End Sub


    Private Sub DeleteBarcodeClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grid_Codigos.CellClick
        If Me.grid_Codigos.RowCount > 0 Then
            Dim Point As Point
            ' The confirmation dialog is placed at a screen point built from the form and panel
            ' offsets, 25 pixels lower, and is sized like fr_NuevoCodigo_2. After OK, the code to
            ' delete is read again from CurrentRow.
            Point.Y = Me.Top + Panel3.Top + fr_NuevoCodigo.Top + fr_NuevoCodigo_2.Top + 25
            Point.X = Me.Left + fr_NuevoCodigo.Left + fr_NuevoCodigo_2.Left
            Dim grid = Me.grid_Codigos
            Dim Dialogo As New frmEliminarCBarras(Point, fr_NuevoCodigo_2.Size, _resizer, _colorScheme, CStr(grid.CurrentRow.Cells("CodigoBarras").Value))
            If Dialogo.ShowDialog() = DialogResult.OK Then
                EliminarCodigoBarras(CStr(grid.CurrentRow.Cells("CodigoBarras").Value), codigo, grid_Codigos)
            End If
        End If
    End Sub

    Public Sub EliminarCodigoBarras(nuevocodigo As String, codigo As Long, ByRef grid As DataGridView)
        If nuevocodigo <> "" Then
            ' Quotes in the barcode are doubled so that a code containing one still matches its
            ' row.
            _dbConnection.Delete_BD_Local("TCodigosProducto", "Codigo=" + CStr(codigo) & " And CodigoBarras='" & nuevocodigo.Replace("'", "''") & "'")
            CargarCodigosBarras(grid, codigo)
        End If
    End Sub

    Private Sub ApplyEditStateOnSelect(ByVal sender As Object, ByVal e As EventArgs) Handles cmbCodImpCR.TextChanged, cmbTipoProdCR.TextChanged, cmbCodTarifaImpuesto.TextChanged, txtCodCabys.TextChanged
        If _isLoaded Then
            SetEditMode(True)
        End If
    End Sub


    ''' <summary>
    ''' Reloads the subsections for the chosen section. While ReloadCurrentProduct runs, _isLoaded
    ''' is False and this handler does nothing; that method calls LoadSubSections itself.
    ''' </summary>
    Private Sub SectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbSeccion.SelectedIndexChanged
        If _isLoaded Then
            LoadSubSections(CInt(cbSeccion.SelectedValue))
            SetEditMode(True)
        End If
    End Sub

    ''' <summary>
    ''' After the modal subsection editor closes, the list is rebuilt for the current section and
    ''' the previous subsection is selected again, or -1 when none was selected. Edit mode is
    ''' switched on even if nothing changed.
    ''' </summary>
    Private Sub OpenSubsectionDialog(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox5.Click
        Dim frm As SubSecciones.frmPrincipal = SubSecciones.frmPrincipal.Instance(_dbConnection, _utilities)
        frm.ShowDialog
        Dim IdSubSeccion = Me.cbSubSeccion.SelectedValue
        If Not IsNothing(Me.cbSeccion.SelectedValue) Then
            LoadSubSections(CInt(cbSeccion.SelectedValue))
        End If
        Me.cbSubSeccion.SelectedValue = IIf(IdSubSeccion = Nothing, -1, IdSubSeccion)
        SetEditMode(True)
    End Sub

    Private Sub ClearTpvColor(ByVal sender As Object, ByVal e As EventArgs) Handles cmdQuitarColor.Click
        If _isLoaded Then
            ' ARGB 0 is fully transparent black, and the empty Tag marks that the product has no
            ' colour.
            Me.picColorTPV.BackColor = System.Drawing.Color.FromArgb(0)
            Me.picColorTPV.Tag = ""
            SetEditMode(True)
        End If

    End Sub

    Private Sub ClearTpvImage(ByVal sender As Object, ByVal e As EventArgs) Handles cmdQuitarImagen.Click
        If _isLoaded Then
            Me.picImagenTPV.Image = Nothing
            Me.picImagenTPV.Tag = ""
            SetEditMode(True)
        End If
    End Sub

    ''' <summary>
    ''' The three search boxes filter gridProductos on the IdSubSeccion, IdSeccion and Precio
    ''' columns respectively.
    ''' </summary>
    Private Sub FilterProducts(ByVal sender As Object, ByVal e As EventArgs) Handles txtBuscaPasillo.TextChanged
        Filtrar_DataGridView(sender.Text, "IdSubSeccion", Me.gridProductos)
    End Sub

    Private Sub FilterProductsSecond(ByVal sender As Object, ByVal e As EventArgs) Handles txtBuscaFila.TextChanged
        Filtrar_DataGridView(sender.Text, "IdSeccion", Me.gridProductos)
    End Sub

    Private Sub FilterProductsThird(ByVal sender As Object, ByVal e As EventArgs) Handles txtBuscaColumna.TextChanged
        Filtrar_DataGridView(sender.Text, "Precio", Me.gridProductos)
    End Sub

    Private Sub OpenComponentsForm(ByVal sender As Object, ByVal e As EventArgs) Handles cmdComponentes.Click
        ' The components form opens modally for the current codigo and description.
        Dim frm As New frmComponentes(_dbConnection, _utilities, _employeePermissions, codigo, txtDescripcion.Text)
        frm.ShowDialog
    End Sub

End Class
