Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdGuardar As System.Windows.Forms.Button
    Friend WithEvents cmdNuevo As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents cmdEliminar As System.Windows.Forms.Button
    Friend WithEvents frEliminar As System.Windows.Forms.Panel
    Friend WithEvents cmdEliminarServicio As System.Windows.Forms.Button
    Friend WithEvents cmdCancelarEliminar As System.Windows.Forms.Button
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lblDescripcion As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label

    Private _utilities As Utilidades.Utilidades1

    ''' <summary>
    ''' The fields are set before InitializeComponent. The colour scheme must exist before Load,
    ''' because OnFormLoad reads its bar colour.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _vieneCaja As Boolean)
        _database = _bd
        _utilities = _ut
        _servicesBinding = New BindingSource
        InitializeComponent()
        Dim _redimensionar As New Redimensionar.Redimensionar
        ' Scales the form and its controls from the designed size to the primary screen's working
        ' area.
        _redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        _colorScheme = New Redimensionar.Colorear(_database.conexion, _ut.disco_num, _ut.proc)
        _colorScheme.ColorearFormulario(Me)
    End Sub

    Private Sub OnFormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Clearing the shared instance lets the Instance property build a new form next time,
        ' rather than activating this closed one.
        _instance = Nothing
    End Sub

    ''' <summary>
    ''' Sections of FYA_SECCIONES for the service's section and for the search list, whose first
    ''' entry stands for every section.
    ''' </summary>
    Private Sub LoadSections()
        Dim consulta As String = "Select codigo_secc, nombre from FYA_SECCIONES order by nombre"
        cbSeccion.DataSource = _database.ConsultaBD_DataTable(consulta)
        cbSeccion.ValueMember = "codigo_secc"
        cbSeccion.DisplayMember = "nombre"
        ' The query runs a second time so that the search list gets its own table. The "all
        ' sections" row added below never appears in cbSeccion.
        Dim todas As DataTable = _database.ConsultaBD_DataTable(consulta)
        Dim fila As DataRow = todas.NewRow()
        ' -1 is the value for the "all sections" entry.
        fila("codigo_secc") = -1
        fila("nombre") = "<Todas las secciones>"
        todas.Rows.InsertAt(fila, 0)
        cbSeccionBusca.DataSource = todas
        cbSeccionBusca.ValueMember = "codigo_secc"
        cbSeccionBusca.DisplayMember = "nombre"
    End Sub

    ''' <summary>A change to the service's data shows the Save/Cancel buttons.</summary>
    Private Sub cargarInfoTPV(ByVal modificando As Boolean)
        frOkCancel.Visible = modificando
    End Sub

    Private Sub OnFieldChanged(sender As Object, e As EventArgs) Handles txtCodigo.TextChanged, txtDescripcion.TextChanged, txtPrecio.TextChanged, txtCoste.TextChanged, txtImpuesto.TextChanged, txtObservaciones.TextChanged, cbSeccion.SelectionChangeCommitted, cbSubSeccion.SelectionChangeCommitted
        ' While ShowSelectedRow fills the controls, _isRefreshing is True, so those changes do not
        ' show the Save/Cancel buttons.
        If Not _isRefreshing Then cargarInfoTPV(True)
    End Sub

    Private Sub OnSectionCommitted(sender As Object, e As EventArgs) Handles cbSeccion.SelectionChangeCommitted
        ' If nothing is selected, CInt(Nothing) is 0 and subsections are loaded for section 0.
        LoadSubSections(CInt(cbSeccion.SelectedValue))
    End Sub

    ''' <summary>
    ''' ClearFields sets codigo to 0, so the next Save inserts a new row instead of updating the one
    ''' shown before.
    ''' </summary>
    Private Sub OnNewClick(sender As Object, e As EventArgs) Handles cmdNuevo.Click
        ClearFields()
        cargarInfoTPV(True)
        txtDescripcion.Focus()
    End Sub

    Private Sub OnSaveClick(sender As Object, e As EventArgs) Handles cmdGuardar.Click
        If txtDescripcion.Text.Trim.Length = 0 Then
            MsgBox("Falta la descripción del servicio", MsgBoxStyle.Information, "Atención")
            txtDescripcion.Focus()
            Exit Sub
        End If
        ' Text that IsNumeric rejects is saved as 0. For example, "abc" in Precio stores 0.
        Dim precio As Double = If(IsNumeric(txtPrecio.Text), CDbl(txtPrecio.Text), 0)
        Dim coste As Double = If(IsNumeric(txtCoste.Text), CDbl(txtCoste.Text), 0)
        Dim impuesto As Double = If(IsNumeric(txtImpuesto.Text), CDbl(txtImpuesto.Text), 0)
        ' Tag holds the chosen image path, or "" when there is none. If() turns a Nothing Tag into
        ' "".
        Dim ruta As String = If(picImagenTPV.Tag, "").ToString()
        ' Only the file name is stored, and ShowSelectedRow loads the image from Img next to the
        ' executable. A picked file outside Img is therefore copied there first. An IOException is
        ' swallowed, and the file name is still saved.
        If ruta.Length > 0 AndAlso IO.File.Exists(ruta) AndAlso IO.Path.GetDirectoryName(ruta) <> Application.StartupPath & "\Img" Then
            Try
                IO.Directory.CreateDirectory(Application.StartupPath & "\Img")
                IO.File.Copy(ruta, Application.StartupPath & "\Img\" & IO.Path.GetFileName(ruta), True)
            Catch ex As IO.IOException
            End Try
        End If
        ' These ten values fill the first ten placeholders of both INSERT and UPDATE, in that
        ' order. OleDb binds ? parameters by position, so the names given to them do not matter.
        Dim valores As Object() = {txtCodigo.Text, txtDescripcion.Text, precio, coste, impuesto, txtObservaciones.Text,
                                   If(cbSeccion.SelectedValue, 0), If(cbSubSeccion.SelectedValue, 0), If(picColorTPV.Tag, "").ToString(), IO.Path.GetFileName(ruta)}
        Dim cmd As New OleDb.OleDbCommand("", _database.conexion)
        ' codigo <= 0 means no stored service is shown, so a new code is taken from GetNextCode.
        ' For example, a maximum of 41 gives 42.
        If codigo <= 0 Then
            codigo = GetNextCode()
            cmd.CommandText = "INSERT INTO Tienda_serv (idTPV, Descripcion, Precio, Coste, Tipo_IVA, Observaciones, idSeccion, idSubSeccion, Color, ImagenTPV, Codigo, idCliente, tienda) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        Else
            cmd.CommandText = "UPDATE Tienda_serv SET idTPV = ?, Descripcion = ?, Precio = ?, Coste = ?, Tipo_IVA = ?, Observaciones = ?, idSeccion = ?, idSubSeccion = ?, Color = ?, ImagenTPV = ? WHERE Codigo = ?"
        End If
        For i As Integer = 0 To valores.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, valores(i))
        Next
        ' As the eleventh parameter, codigo fills Codigo in the INSERT and the WHERE clause in the
        ' UPDATE.
        cmd.Parameters.AddWithValue("@codigo", codigo)
        If cmd.CommandText.StartsWith("INSERT") Then
            ' Only the INSERT has a twelfth and thirteenth placeholder, for client and shop.
            cmd.Parameters.AddWithValue("@idCliente", _database.idCliente)
            cmd.Parameters.AddWithValue("@tienda", _database.tienda)
        End If
        cmd.ExecuteNonQuery()
        ' After the grid is rebound, ShowSelectedRow shows its current row, or the first row if
        ' there is none, and hides Save/Cancel.
        LoadServices()
        ShowSelectedRow()
        cargarInfoTPV(False)
    End Sub

    Private Sub OnCancelClick(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        ' Cancel throws edits away by copying the grid's current row back into the fields. This
        ' also discards a new service that was never saved.
        ShowSelectedRow()
        cargarInfoTPV(False)
    End Sub

    Private Sub OnDeleteClick(sender As Object, e As EventArgs) Handles cmdEliminar.Click
        ' Only a stored service, one with codigo > 0, can be deleted. The panel asks for
        ' confirmation and shows the service's description.
        If codigo > 0 Then
            lblInfo.Text = txtDescripcion.Text
            frEliminar.Visible = True
        End If
    End Sub

    Private Sub OnCancelDeleteClick(sender As Object, e As EventArgs) Handles cmdCancelarEliminar.Click
        frEliminar.Visible = False
    End Sub

    Private Sub OnConfirmDeleteClick(sender As Object, e As EventArgs) Handles cmdEliminarServicio.Click
        frEliminar.Visible = False
        ' The row deleted is the one whose code is in codigo, which is the service last shown or
        ' saved.
        Dim cmd As New OleDb.OleDbCommand("DELETE FROM Tienda_serv WHERE Codigo = ?", _database.conexion)
        cmd.Parameters.AddWithValue("@codigo", codigo)
        cmd.ExecuteNonQuery()
        LoadServices()
        ShowSelectedRow()
        cargarInfoTPV(False)
    End Sub

    Private Sub OpenSections(sender As Object, e As EventArgs) Handles PictureBox3.Click
        Dim f As Secciones.frmPrincipal = Secciones.frmPrincipal.Instance(_database, _utilities)
        ' The sections form is modal. Once it closes, the list is reloaded so that sections added
        ' or renamed there appear, and the previous choice is restored if it still exists.
        f.ShowDialog()
        Dim seccion = cbSeccion.SelectedValue
        LoadSections()
        ' If nothing was selected before, -1 is set.
        cbSeccion.SelectedValue = If(seccion, -1)
    End Sub

    Private Sub OpenSubSections(sender As Object, e As EventArgs) Handles PictureBox5.Click
        Dim f As SubSecciones.frmPrincipal = SubSecciones.frmPrincipal.Instance(_database, _utilities)
        f.ShowDialog()
        Dim subseccion = cbSubSeccion.SelectedValue
        ' Subsections are reloaded for the section currently selected, and the previous subsection
        ' is put back afterwards.
        LoadSubSections(CInt(cbSeccion.SelectedValue))
        cbSubSeccion.SelectedValue = If(subseccion, -1)
    End Sub

End Class
