' Runs a WinForms screen for the Tienda_serv services table: it fills a grid with services
' filtered by client and store, and copies the current grid row into the edit fields and section
' lists. The database wrapper in _database supplies the queries and the idCliente/tienda filters
' used by LoadServices, LoadSubSections and GetNextCode. ShowSelectedRow is the one path from grid
' to fields, and it reloads subsections for the row's section before selecting the row's
' subsection. Option Compare Text makes string comparisons case-insensitive, so a role of "LUN"
' matches "lun" in colocarPaneles.
Option Compare Text

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays True while ShowSelectedRow fills the fields and is set back to False when it finishes.
    ''' </summary>
    Private _isRefreshing As Boolean
    Private _database As ConexionBD.ConexionBD
    Private _decimalPlaces As Integer
    ''' <summary>
    ''' Codigo of the row shown in the fields: 0 after ClearFields and -1 after the accept button,
    ''' so neither can equal a code from GetNextCode, which starts at 1.
    ''' </summary>
    Public codigo As Long
    ''' <summary>
    ''' Bound to the same DataTable as the grid in LoadServices, so both work on one set of rows.
    ''' </summary>
    Private _servicesBinding As BindingSource
    Private _userRole As String
    Private _colorScheme As Redimensionar.Colorear

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtObservaciones As System.Windows.Forms.TextBox
    Friend WithEvents txtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents txtDescripcion As System.Windows.Forms.TextBox
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents gridServicios As System.Windows.Forms.DataGridView
    Friend WithEvents txtImpuesto As System.Windows.Forms.TextBox
    Friend WithEvents txtPrecio As System.Windows.Forms.TextBox
    Friend WithEvents txtBuscaCodigo As System.Windows.Forms.TextBox
    Friend WithEvents txtBuscaNombre As System.Windows.Forms.TextBox
    Friend WithEvents cbSeccion As System.Windows.Forms.ComboBox
    Friend WithEvents cbSeccionBusca As System.Windows.Forms.ComboBox
    Friend WithEvents frOkCancel As System.Windows.Forms.Panel
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents cbSubSeccion As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents picImagenTPV As System.Windows.Forms.PictureBox
    Friend WithEvents picColorTPV As System.Windows.Forms.Button
    Friend WithEvents txtCoste As System.Windows.Forms.TextBox

    Private Sub OnAcceptClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        ' The OK result and codigo = -1 are set before Close, so both are in place when the form
        ' closes.
        DialogResult = Windows.Forms.DialogResult.OK
        codigo = -1
        Me.Close()
    End Sub

    ''' <summary>
    ''' Order matters: sections load first, because ClearFields selects the first entry of the
    ''' section search list, and before subsections because the subsection query uses
    ''' cbSeccion.SelectedValue. ShowSelectedRow runs last because it needs both the grid rows and
    ''' the section lists.
    ''' </summary>
    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = _colorScheme.ObtenerColor_Barras
        colocarPaneles()
        LoadSections()
        ClearFields()
        LoadDecimalPlaces()
        LoadServices()
        ' CInt turns a Nothing SelectedValue into 0, so an empty section list still gives a valid
        ' query that returns no subsections.
        LoadSubSections(CInt(cbSeccion.SelectedValue))
        If cbSubSeccion.Items.Count < 1 = True Then
            cbSubSeccion.Visible = True
            Label33.Visible = True
        Else
            cbSubSeccion.Visible = True
            Label33.Visible = True
        End If
        ShowSelectedRow()
        cbSeccionBusca.SelectedIndex = 0
        ' Stacks the panels: with Panel1 100 high and Panel3 50 high, Panel3.Top is 105 and
        ' Panel2.Top is 155, right under Panel3.
        Panel3.Top = Panel1.Height + 5
        Panel2.Top = Panel3.Height + Panel1.Height + 5
    End Sub

    Sub colocarPaneles()
        ' The OK/Cancel panel takes the help button's row and spans the full client width, and the
        ' video button goes exactly where the help button is.
        frOkCancel.Top = cmdAyuda.Top
        frOkCancel.Left = 0
        frOkCancel.Width = ClientSize.Width
        cmdYoutube.Location = cmdAyuda.Location
        ' Because of Option Compare Text these role checks ignore case.
        If _userRole = "lun" Then
            cmdAyuda.Visible = True
            cmdYoutube.Visible = True
        End If
        If _userRole = "mie" Then
            cmdAyuda.Visible = True
            cmdYoutube.Visible = True
        End If
    End Sub

    Private Sub LoadDecimalPlaces()
        Dim consulta As String
        Dim CodigoRegistro As OleDb.OleDbDataReader
        consulta = "Select max(Codigo) As Maximo from Tienda_serv"
        CodigoRegistro = _database.ConsultaBD(consulta)
        If CodigoRegistro.Read = True Then
            ' MAX over an empty table returns NULL, and then _decimalPlaces keeps its earlier
            ' value.
            If IsDBNull(CodigoRegistro.Item("Maximo")) = False Then
                _decimalPlaces = CodigoRegistro.Item("Maximo")
            End If
        End If
    End Sub

    Private Sub ClearFields()
        txtCodigo.Text = ""
        txtDescripcion.Text = ""
        txtPrecio.Text = ""
        txtCoste.Text = ""
        txtImpuesto.Text = ""
        txtObservaciones.Text = ""
        txtBuscaNombre.Text = ""
        txtBuscaCodigo.Text = ""
        cbSeccionBusca.SelectedIndex = 0
        ' cbSeccionBusca.SelectedIndex = 0 needs at least one item, which is why OnFormLoad loads
        ' the sections first.
        cbSubSeccion.SelectedValue = 0
        codigo = 0
        ' FromArgb(0) is black with alpha 0, which is the "no colour" state that ShowSelectedRow
        ' also starts from.
        picColorTPV.BackColor = System.Drawing.Color.FromArgb(0)
        picImagenTPV.Image = Nothing
        picImagenTPV.Tag = ""
    End Sub

    Private Sub LoadSubSections(ByVal idSeccion As Integer)
        Dim dt As DataTable
        ' The DataSource is cleared first so the old section's items are gone before the new table
        ' is bound.
        cbSubSeccion.DataSource = Nothing
        Dim consulta = "Select idSubSeccion,SubSeccion from Tienda_subsecciones where idSeccion = " & idSeccion
        ' The store filter is added only inside the client check. For idSeccion 3, idCliente 7 and
        ' tienda 0 the query ends "where idSeccion = 3 AND idCliente = 7".
        If _database.idCliente > 0 Then
            consulta = consulta & " AND idCliente = " & _database.idCliente
            If _database.tienda > 0 Then
                consulta = consulta & " AND tienda = " & _database.tienda
            End If
        End If
        dt = _database.ConsultaBD_DataTable(consulta)
        cbSubSeccion.DataSource = dt
        cbSubSeccion.ValueMember = "idSubSeccion"
        cbSubSeccion.DisplayMember = "SubSeccion"
    End Sub

    Private Sub LoadServices()
        Dim dt As DataTable
        Dim consulta = "Select * from Tienda_serv"
        ' Filters build up the same way as in LoadSubSections, but the client condition opens the
        ' WHERE clause, because the base query has none.
        If _database.idCliente > 0 Then
            consulta = consulta & " where idCliente = " & _database.idCliente
            If _database.tienda > 0 Then
                consulta = consulta & " AND tienda = " & _database.tienda
            End If
        End If
        dt = _database.ConsultaBD_DataTable(consulta)
        gridServicios.DataSource = dt
        _servicesBinding.DataSource = dt
    End Sub

    Private Sub ShowSelectedRow()
        _isRefreshing = True
        If gridServicios.Rows.Count > 0 Then
            Dim CurrenRowIndex As Long
            ' When the grid has no current row, row 0 is shown.
            If gridServicios.CurrentRow Is Nothing Then
                CurrenRowIndex = 0
            Else
                CurrenRowIndex = gridServicios.CurrentRow.Index
            End If
            Dim row As DataGridViewRow
            row = gridServicios.Rows(CurrenRowIndex)
            ' codigo takes the table's Codigo column, while the visible code box shows idTPV.
            codigo = row.Cells("Codigo").Value
            txtCodigo.Text = IIf(IsDBNull(row.Cells("idTPV").Value) = True, "", row.Cells("idTPV").Value)
            txtDescripcion.Text = IIf(IsDBNull(row.Cells("Descripcion").Value) = True, "", row.Cells("Descripcion").Value)
            ' A NULL price or cost shows as "0,00", written with a comma as the decimal separator.
            txtPrecio.Text = IIf(IsDBNull(row.Cells("Precio").Value) = True, "0,00", row.Cells("Precio").Value)
            txtCoste.Text = IIf(IsDBNull(row.Cells("Coste").Value) = True, "0,00", row.Cells("Coste").Value)
            txtImpuesto.Text = IIf(IsDBNull(row.Cells("Tipo_IVA").Value) = True, "", row.Cells("Tipo_IVA").Value)
            txtObservaciones.Text = IIf(IsDBNull(row.Cells("Observaciones").Value) = True, "", row.Cells("Observaciones").Value)
            ' The section is set first so that LoadSubSections, called next, fills the list for
            ' this row's section before the row's subsection is selected.
            cbSeccion.SelectedValue = IIf(IsDBNull((row.Cells("idSeccion").Value)) = True, 0, row.Cells("idSeccion").Value)
            LoadSubSections(CInt(cbSeccion.SelectedValue))
            cbSubSeccion.SelectedValue = IIf(IsDBNull((row.Cells("idSubSeccion").Value)) = True, 0, row.Cells("idSubSeccion").Value)
            txtBuscaCodigo.Text = ""
            txtBuscaNombre.Text = ""
            cbSeccionBusca.SelectedIndex = 0
            picColorTPV.Tag = ""
            picColorTPV.BackColor = System.Drawing.Color.FromArgb(0)
            ' Color holds an ARGB integer. Null or empty values leave the transparent default, and
            ' a value that is set is also kept in Tag.
            If IsDBNull(row.Cells("Color").Value) = False Then
                If row.Cells("Color").Value.ToString.Length > 0 Then
                    picColorTPV.Tag = row.Cells("Color").Value
                    picColorTPV.BackColor = System.Drawing.Color.FromArgb(row.Cells("Color").Value)
                End If
            End If

            Dim rutaImagen = ""
            picImagenTPV.Image = Nothing
            If IsDBNull(row.Cells("ImagenTPV").Value) = False Then
                If row.Cells("ImagenTPV").Value.ToString.Length > 0 Then
                    ' Images are looked up by file name in the Img folder under the application's
                    ' startup path. A missing file gives an empty path and no image.
                    rutaImagen = Application.StartupPath & "\Img\" & row.Cells("ImagenTPV").Value
                    If IO.File.Exists(rutaImagen) = False Then
                        rutaImagen = ""
                    End If
                End If
            End If
            If rutaImagen.Length > 0 Then
                picImagenTPV.Load(rutaImagen)
            End If
            ' Tag holds the full path of the loaded image, or "" when there is none.
            picImagenTPV.Tag = rutaImagen
            row = Nothing
            If cbSubSeccion.Text = "" Then
                cbSubSeccion.Visible = True
                Label33.Visible = True
                PictureBox5.Visible = True
            Else
                cbSubSeccion.Visible = True
                Label33.Visible = True
                PictureBox5.Visible = True
            End If
        Else
            ' With no rows, the fields are reset and nothing is read from the grid.
            ClearFields()
        End If
        _isRefreshing = False
    End Sub

    Private Sub PaintYellow(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtObservaciones.GotFocus, txtCodigo.GotFocus, txtDescripcion.GotFocus, txtImpuesto.GotFocus, txtPrecio.GotFocus, txtBuscaCodigo.GotFocus, txtBuscaNombre.GotFocus, cbSeccion.GotFocus, txtCoste.GotFocus
        ' Late-bound access to BackColor works for both the TextBox and ComboBox senders.
        ' PaintWhite undoes this on LostFocus.
        sender.BackColor = System.Drawing.Color.Yellow
    End Sub

    Private Sub OnNumericKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImpuesto.KeyPress, txtPrecio.KeyPress, txtCoste.KeyPress
        ' A new checker is made on every key press. Its returned character replaces the typed one,
        ' and _decimalPlaces is passed along.
        Dim comprobar As New Comprobaciones.Comprobaciones
        e.KeyChar = comprobar.textoNumerico(e.KeyChar, sender, _decimalPlaces)
    End Sub

    Private Sub PaintWhite(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtObservaciones.LostFocus, txtCodigo.LostFocus, txtDescripcion.LostFocus, txtImpuesto.LostFocus, txtPrecio.LostFocus, txtBuscaCodigo.LostFocus, txtBuscaNombre.LostFocus, cbSeccion.LostFocus, txtCoste.LostFocus
        sender.BackColor = System.Drawing.Color.White
    End Sub

    Private Sub OnGridCellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridServicios.CellClick
        Dim fila As Long
        fila = e.RowIndex
        ' A header click gives RowIndex -1. That and out-of-range indexes fall back to row 0.
        If fila < 0 Or fila < gridServicios.Rows.Count = False Then fila = 0
        If fila > -1 Then
            gridServicios.ClearSelection()
            ' Setting CurrentCell on the clicked row's Descripcion cell moves CurrentRow, and
            ' ShowSelectedRow then reads CurrentRow.
            gridServicios.CurrentCell = gridServicios.Rows(fila).Cells("Descripcion")
            gridServicios.Refresh()
            ShowSelectedRow()
        End If
    End Sub

    Private Function GetNextCode() As Long
        Dim consulta As String
        Dim reg As OleDb.OleDbDataReader
        GetNextCode = 0
        ' Returns one more than the highest Codigo in the same client/store scope: a maximum of 41
        ' gives 42, and an empty scope (NULL) gives 1. If no record can be read, it returns 0.
        consulta = "Select max(Codigo) As Maximo from Tienda_serv"
        If _database.idCliente > 0 Then
            consulta = consulta & " where idCliente = " & _database.idCliente
            If _database.tienda > 0 Then
                consulta = consulta & " AND tienda = " & _database.tienda
            End If
        End If
        reg = _database.ConsultaBD(consulta)
        If reg.Read = True Then
            GetNextCode = IIf(IsDBNull(reg.Item("Maximo")) = True, 0, reg.Item("Maximo"))
            GetNextCode = GetNextCode + 1
        End If
        Return GetNextCode
    End Function

End Class
